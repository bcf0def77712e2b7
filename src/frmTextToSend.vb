''' <summary>
''' A modal dialog that gathers message text, which the user can prefill with a reboot notice in
''' English or French. LoadTheForm clears mOK, shows the dialog, and after it closes copies the text
''' into sText only if the Send button set mOK. Closing the dialog any other way returns False and
''' leaves the caller's string as it was.
''' </summary>
Public Class frmTextToSend

#Region " Constants "
    ''' <summary>
    ''' Inserted when the combo's second entry (index 1) is chosen; the empty segment produces a
    ''' blank line before the closing line.
    ''' </summary>
    Private Const RebootFrench As String = _
            "Le serveur doit être redémarré." & vbNewLine & _
            "SVP, fermez votre session." & vbNewLine & _
            "Vous pouvez vous reconnecter dans quelques minutes." & vbNewLine & _
            "Désole de l’inconvenance et merci pour votre compréhension." & vbNewLine & _
            "" & vbNewLine & _
            "Merci."

    Private Const RebootEnglish As String = _
            "The server must be restarted." & vbNewLine & _
            "Please log off." & vbNewLine & _
            "You will be able to reconnect in a few minutes." & vbNewLine & _
            "Sorry for the inconvenience and thank you for your understanding." & vbNewLine & _
            "" & vbNewLine & _
            "Thank you."

#End Region
 
#Region " Private Data "
  Private msModuleName As String = "frmTextToSend"
  ''' <summary>
  ''' Set only by cmdSend_Click; after ShowDialog returns it tells LoadTheForm whether the user sent
  ''' the text.
  ''' </summary>
  Private mOK As Boolean = False
#End Region

#Region " Public Functions "

  Public Function LoadTheForm(ByRef sText As String, ByVal CallingForm As System.Windows.Forms.Form) As Boolean
    Dim bResult As Boolean = False

    Try

      ' Cleared so that a Send from an earlier showing of a reused instance does not count.
      mOK = False

      'display as modal
      Me.ShowDialog(CallingForm)

      If mOK Then
        sText = Me.txtText.Text
        bResult = True
      End If

    Catch ex As Exception
      Call WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl)
    End Try

    LoadTheForm = bResult

  End Function

#End Region

#Region " Private Methods "

  Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
    Try

      ' Index 0 gives English and index 1 gives French; any other index, including -1 when nothing
      ' is selected, leaves the text unchanged.
      Select Case Me.cboMessage.SelectedIndex
        Case 0
          Me.txtText.Text = RebootEnglish
        Case 1
          Me.txtText.Text = RebootFrench
      End Select

    Catch ex As Exception
      Call WriteToErrorLog(msModuleName, "cmdInsert_Click", ex.Message, Erl)
    End Try
  End Sub

  Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
    mOK = True
    Me.Close()
  End Sub

#End Region

End Class
