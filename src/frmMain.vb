Imports Cassia

''' <summary>
''' The main window: lists the sessions of the server named in txtServer, and opens Running Processes
''' or Send Message on the selected sessions from the list's context menu.
''' </summary>
Public Class frmMain

#Region " Private Data "
    Private msModuleName As String = "frmMain"
#End Region

#Region " Control Events "

    ''' <summary>
    ''' Clears the list first, so a server that fails to open leaves it empty; each row's text is a
    ''' session id that the context-menu handlers parse back with CInt.
    ''' </summary>
    Private Sub cmdSessions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSessions.Click
        Dim tsm As New TerminalServicesManager
        Dim s As ITerminalServicesSession

        Try
            ListView1.Items.Clear()

            ' Using disposes the server even when Open or GetSessions throws, and the exception
            ' then reaches the Catch and is logged.
            Using ts As ITerminalServer = tsm.GetRemoteServer(txtServer.Text)
                ts.Open()
                For Each s In ts.GetSessions()
                    ListView1.Items.Add(ReturnString(s.SessionId))
                Next
            End Using
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSessions_Click", ex.Message, Erl())
        End Try
    End Sub

    Private Sub RunningProcessesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunningProcessesToolStripMenuItem.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                ' Only the first selected row is opened, even when several are selected.
                frmTasks.LoadTheForm(CInt(ListView1.SelectedItems(0).Text), Me)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunningProcessesToolStripMenuItem_Click", ex.Message, Erl())
        End Try
    End Sub

    Private Sub SendMessageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendMessageToolStripMenuItem.Click
        Dim tsm As New TerminalServicesManager
        Dim s As ITerminalServicesSession
        Dim LVI As ListViewItem
        Dim sText As String = ""

        Try
            ' AndAlso keeps the dialog from opening when nothing is selected; LoadTheForm returns
            ' True after Send and hands the typed text back through sText.
            If ListView1.SelectedItems.Count > 0 AndAlso frmTextToSend.LoadTheForm(sText, Me) Then
                ' The server is opened again from the current txtServer text, which may differ
                ' from the name that filled the list.
                Using ts As ITerminalServer = tsm.GetRemoteServer(txtServer.Text)
                    ts.Open()
                    ' Each session is matched against every selected row: with rows 3 and 7
                    ' selected and sessions 1, 3 and 7 on the server, two boxes go out, and a
                    ' selected id that the server no longer has gets none.
                    For Each s In ts.GetSessions()
                        For Each LVI In ListView1.SelectedItems
                            If s.SessionId = CInt(LVI.Text) Then s.MessageBox(sText, "Message")
                        Next
                    Next
                End Using
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SendMessageToolStripMenuItem_Click", ex.Message, Erl())
        End Try
    End Sub

#End Region

End Class
