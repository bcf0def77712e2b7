<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextToSend
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextToSend))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.cboMessage = New System.Windows.Forms.ComboBox()
        Me.cmdInsert = New System.Windows.Forms.Button()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtText)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboMessage)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdInsert)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdSend)
        Me.SplitContainer1.Size = New System.Drawing.Size(395, 263)
        Me.SplitContainer1.SplitterDistance = 215
        Me.SplitContainer1.TabIndex = 0
        '
        'txtText
        '
        Me.txtText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtText.Location = New System.Drawing.Point(0, 0)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtText.Size = New System.Drawing.Size(395, 215)
        Me.txtText.TabIndex = 0
        Me.txtText.WordWrap = False
        '
        'cboMessage
        '
        Me.cboMessage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMessage.FormattingEnabled = True
        Me.cboMessage.Items.AddRange(New Object() {"Reboot English", "Reboot French"})
        Me.cboMessage.Location = New System.Drawing.Point(12, 12)
        Me.cboMessage.Name = "cboMessage"
        Me.cboMessage.Size = New System.Drawing.Size(154, 21)
        Me.cboMessage.TabIndex = 2
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(172, 10)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(45, 23)
        Me.cmdInsert.TabIndex = 1
        Me.cmdInsert.Text = "Insert"
        Me.cmdInsert.UseVisualStyleBackColor = True
        '
        'cmdSend
        '
        Me.cmdSend.Location = New System.Drawing.Point(267, 10)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(113, 23)
        Me.cmdSend.TabIndex = 0
        Me.cmdSend.Text = "Send"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'frmTextToSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 263)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTextToSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Message to Send"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents txtText As System.Windows.Forms.TextBox
  Friend WithEvents cmdSend As System.Windows.Forms.Button
  Friend WithEvents cboMessage As System.Windows.Forms.ComboBox
  Friend WithEvents cmdInsert As System.Windows.Forms.Button
End Class
