' Lists the processes of one Terminal Services session on the server named in frmMain.txtServer,
' using the Cassia library, and lets the user kill the selected ones. LoadTheForm stores the
' session ID, builds the columns, fills the list and then shows the form modally. mSessionID is
' the state shared by every later refresh. The kill handler opens its own connection to the same
' server and kills each selected row by the ID in its first column. It then waits and reloads the
' list.
Imports Cassia

Public Class frmTasks

#Region " Constants "

#End Region
 
#Region " Private Data "
    Private msModuleName As String = "frmTasks"
    ''' <summary>
    ''' Read by LoadList each time it runs, so it must be set before the first load; it stays 0
    ''' until LoadTheForm sets it.
    ''' </summary>
    Private mSessionID As Integer = 0
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Column 0 holds the process ID text that the kill handler converts back with CInt, and column
    ''' 1 holds the name that LoadList sorts on.
    ''' </summary>
    Private Sub SetList()
        Try
            With ListView1
                .View = View.Details
                ' Multiple selection lets one kill command end several processes in a single pass.
                .MultiSelect = True
                .FullRowSelect = True
                .Columns.Clear()
                .Columns.Add("ID", 50)
                .Columns.Add("ProcessName", 200)
            End With
        Catch ex As System.Exception
            WriteToErrorLog(msModuleName, "SetList", ex.Message, Erl())
        End Try
    End Sub

#End Region

#Region " Public Methods "
    ''' <summary>
    ''' The order is required: the session ID must be stored before LoadList filters on it, and the
    ''' list must be filled before ShowDialog, which blocks until the form closes.
    ''' </summary>
    Public Function LoadTheForm(ByVal iSessionID As Integer, _
                                ByVal CallingForm As System.Windows.Forms.Form) As Boolean
        Dim bResult As Boolean = False

        Try

            mSessionID = iSessionID

            Call SetList()

            Call LoadList()

            'display as modal
            Me.ShowDialog(CallingForm)

            ' Reached only after the dialog has closed, so True means it was shown and closed
            ' without an exception.
            bResult = True
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl)
        End Try

        LoadTheForm = bResult

    End Function

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Walks every session on the server but adds processes only for the one matching mSessionID,
    ''' so an unknown session gives an empty list. On an exception the items added so far remain.
    ''' </summary>
    Private Function LoadList() As Boolean
        Dim bResult As Boolean = False
        Dim tsm As TerminalServicesManager
        Dim ts As ITerminalServer
        Dim s As ITerminalServicesSession
        Dim p As ITerminalServicesProcess
        Dim lvi As ListViewItem

10:     tsm = New TerminalServicesManager
        Try
            ListView1.Items.Clear()
            ' Sorting is turned off so the ListView does not reorder rows as they are added; the
            ' final order comes from the sort call after the loop.
            ListView1.Sorting = SortOrder.None

            'get terminal server object for this remote server
20:         ts = tsm.GetRemoteServer(frmMain.txtServer.Text)
            ' Disposing through Using closes the server connection even when enumeration throws.
            Using ts
30:             ts.Open()

40:             For Each s In ts.GetSessions()
50:                 If s.SessionId = mSessionID Then
60:                     For Each p In s.GetProcesses()
70:                         'get process info
75:                         'add subitems to the lvitem
                            ' The process ID becomes the item's main text, which the kill handler
                            ' parses back into the ID it kills.
                            lvi = ListView1.Items.Add(ReturnString(p.ProcessId))
80:                         lvi.SubItems.Add(ReturnString(p.ProcessName))
                        Next
                    End If
                Next
            End Using

            'sort the list by process name
            Call SortMyListViewByColumn(ListView1, 1, False)

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl())
        Finally
            tsm = Nothing
        End Try

        LoadList = bResult
    End Function

#End Region

#Region " Control Events "
    Private Sub RefreshListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshListToolStripMenuItem.Click
        Call LoadList()
    End Sub

    ''' <summary>
    ''' Nothing happens unless the user confirms and at least one row is selected.
    ''' </summary>
    Private Sub KillProcessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KillProcessToolStripMenuItem.Click
        Dim LVI As ListViewItem
        Dim p As ITerminalServicesProcess

        Try
            If ConfirmYesOrNo("") Then
                If ListView1.SelectedItems.Count > 0 Then
                    'get process id and kill it on the server that the list was read from
                    Using ts As ITerminalServer = New TerminalServicesManager().GetRemoteServer(frmMain.txtServer.Text)
                        ts.Open()
                        For Each LVI In ListView1.SelectedItems
                            'kill this process
                            p = ts.GetProcess(CInt(LVI.Text))
                            ' An exception here leaves the loop, so the remaining selected
                            ' processes, the wait and the reload are all skipped.
                            p.Kill()
                        Next
                    End Using

                    'pause one second
                    Wait(1)

                    'refresh list
                    LoadList()
                End If
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "KillProcessToolStripMenuItem_Click", ex.Message, Erl())
        End Try
    End Sub

#End Region

End Class
