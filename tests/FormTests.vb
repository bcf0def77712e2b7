''' <summary>
''' The jobs of the three windows, run as the program joins them, on this machine's processes.
''' </summary>
Public Class FormTests

    ''' <summary>Runs act from the message loop of the dialog that opens next.</summary>
    Private Shared Sub WhenShown(ByVal act As Action)
        ' The timer ticks on the UI thread, so act runs inside the modal loop of the dialog that
        ' the next call opens; 300 ms gives that dialog time to appear.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               ' Stopping first makes act run once, even though act itself may
                               ' open another dialog and keep the tick's call waiting.
                               t.Stop()
                               act()
                           End Sub
        t.Start()
    End Sub

    Private Shared Sub AnswerYes()
        ' Closes the most recently opened form with Yes, so it must be armed before the click that
        ' asks for confirmation.
        WhenShown(Sub() Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.Yes)
    End Sub

    ''' <summary>A process in a session of its own: its session id is its process id.</summary>
    Private Shared Function StartInOwnSession(Optional ByVal sCommand As String = "sleep 300") As Process
        ' Because setsid runs the command in place, p.Id is also the id of the command itself, and
        ' its session holds that one process.
        Return Process.Start(New ProcessStartInfo("setsid", sCommand) With {.UseShellExecute = False})
    End Function

    Private Shared Function Rows(ByVal lv As ListView) As List(Of String)
        ' Each row becomes "id name", which throws for a row without a second column.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToList()
    End Function

    ''' <summary>Lists the sessions of localhost in the main window and selects the process's one.</summary>
    Private Shared Function MainWithSessionOf(ByVal p As Process) As frmMain
        ' The default instance is used because the tests set the server name on
        ' TsManager.My.Forms.frmMain.txtServer for the other windows too.
        Dim main As frmMain = TsManager.My.Forms.frmMain
        main.Show()
        main.txtServer.Text = "localhost"
        main.cmdSessions.PerformClick()
        ' Single throws unless exactly one listed session has the process's id.
        main.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = CStr(p.Id)).Selected = True
        Return main
    End Function

    <Fact>
    Public Sub InsertPutsTheChosenTemplateAndSendHandsTheTextBack()
        Dim frm As frmTextToSend = TsManager.My.Forms.frmTextToSend
        Dim sText As String = "draft"
        Dim sEnglish As String = ""

        WhenShown(Sub()
                      ' Index 0 holds the English template and index 1 the French one, going by
                      ' the assertions below.
                      frm.cboMessage.SelectedIndex = 0
                      frm.cmdInsert.PerformClick()
                      sEnglish = frm.txtText.Text
                      frm.cboMessage.SelectedIndex = 1
                      frm.cmdInsert.PerformClick()
                      frm.cmdSend.PerformClick()
                  End Sub)

        ' LoadTheForm blocks until the dialog closes, and the timer's act runs meanwhile; Send
        ' makes it return True and replace sText.
        Assert.True(frm.LoadTheForm(sText, Nothing))
        Assert.StartsWith("The server must be restarted.", sEnglish)
        Assert.StartsWith("Le serveur doit être redémarré.", sText)
    End Sub

    <Fact>
    Public Sub ClosingWithoutSendKeepsTheTextEvenAfterAnEarlierSend()
        Dim frm As frmTextToSend = TsManager.My.Forms.frmTextToSend
        Dim sText As String = "draft"
        Dim sAfterInsert As String = ""

        ' A first dialog ends with Send, so the second run checks that closing without Send does
        ' not hand back text from that earlier call.
        WhenShown(Sub() frm.cmdSend.PerformClick())
        frm.LoadTheForm(sText, Nothing)
        ' With no template chosen, Insert leaves the text alone.
        WhenShown(Sub()
                      frm.cboMessage.SelectedIndex = -1
                      frm.txtText.Text = "typed"
                      frm.cmdInsert.PerformClick()
                      sAfterInsert = frm.txtText.Text
                      frm.Close()
                  End Sub)
        ' Reset because the earlier Send may have replaced sText; the assertion then shows that
        ' the second call left it alone.
        sText = "draft"

        Assert.False(frm.LoadTheForm(sText, Nothing))
        Assert.Equal("draft", sText)
        Assert.Equal("typed", sAfterInsert)
    End Sub

    <Fact>
    Public Sub KillProcessEndsTheSelectedProcessAndRefreshesTheList()
        Dim p As Process = StartInOwnSession()
        Dim frm As frmTasks = TsManager.My.Forms.frmTasks
        Dim before As List(Of String) = Nothing
        Dim after As List(Of String) = Nothing
        Dim bRunningAfterKillOnOtherServer As Boolean

        ' The tasks window reads the server name from the main window's txtServer.
        TsManager.My.Forms.frmMain.txtServer.Text = "localhost"
        WhenShown(Sub()
                      before = Rows(frm.ListView1)
                      ' The session holds only the sleep process, so row 0 is its row.
                      frm.ListView1.Items(0).Selected = True
                      ' The process is killed on the named server, not looked up on this machine.
                      TsManager.My.Forms.frmMain.txtServer.Text = "elsewhere"
                      AnswerYes()
                      ' Opening "elsewhere" throws, so this kill reaches no process and the sleep
                      ' keeps running.
                      frm.KillProcessToolStripMenuItem.PerformClick()
                      bRunningAfterKillOnOtherServer = Not p.HasExited
                      TsManager.My.Forms.frmMain.txtServer.Text = "localhost"
                      AnswerYes()
                      frm.KillProcessToolStripMenuItem.PerformClick()
                      ' The list is read right after the second kill; the stub skips zombie (Z)
                      ' processes, so the killed sleep is gone even before it is reaped.
                      after = Rows(frm.ListView1)
                      frm.Close()
                  End Sub)
        ' The process id doubles as the session id.
        frm.LoadTheForm(p.Id, Nothing)

        Assert.Equal({p.Id & " sleep"}, before)
        Assert.True(bRunningAfterKillOnOtherServer)
        Assert.Empty(after)
        Assert.True(p.HasExited)
    End Sub

    <Fact>
    Public Sub RefreshListReloadsEveryProcessOfTheSessionSortedByName()
        ' The shell starts tail before sleep, so their ids run against their names.
        Dim p As Process = StartInOwnSession("sh -c ""tail -f /dev/null & sleep 300""")
        Dim frm As frmTasks = TsManager.My.Forms.frmTasks
        Dim names As List(Of String) = Nothing

        TsManager.My.Forms.frmMain.txtServer.Text = "localhost"
        WhenShown(Sub()
                      ' The tick comes after the window has loaded, so this reload replaces the
                      ' list it showed on opening.
                      frm.RefreshListToolStripMenuItem.PerformClick()
                      names = frm.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToList()
                      frm.Close()
                  End Sub)
        frm.LoadTheForm(p.Id, Nothing)
        ' pkill -s ends every process of the session, so the shell, tail and sleep all stop.
        Process.Start("pkill", "-s " & p.Id).WaitForExit()

        ' Three processes share the session: sh, sleep and tail. Sorting by name gives sh, sleep,
        ' tail, and Skip(1) drops sh; tail started first and has the lower id, so this order shows
        ' that the sort follows the names and not the ids.
        Assert.Equal(3, names.Count)
        Assert.Equal({"sleep", "tail"}, names.Skip(1))
    End Sub

    <Fact>
    Public Sub KillProcessWithNothingSelectedKillsNothing()
        Dim p As Process = StartInOwnSession()
        Dim frm As frmTasks = TsManager.My.Forms.frmTasks

        TsManager.My.Forms.frmMain.txtServer.Text = "localhost"
        WhenShown(Sub()
                      ' The Yes answer is armed, yet no row is selected, so the process must
                      ' survive.
                      AnswerYes()
                      frm.KillProcessToolStripMenuItem.PerformClick()
                      frm.Close()
                  End Sub)
        frm.LoadTheForm(p.Id, Nothing)

        Assert.False(p.HasExited)
        p.Kill()
    End Sub

    <Fact>
    Public Sub AServerOtherThanThisMachineIsLoggedAndListsNothing()
        Dim frm As frmTasks = TsManager.My.Forms.frmTasks
        Dim sLog As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog.txt")
        Dim listed As List(Of String) = Nothing

        ' File.Delete ignores a missing file; removing the log means that the Contains check sees
        ' only this run's entry.
        IO.File.Delete(sLog)
        TsManager.My.Forms.frmMain.txtServer.Text = "elsewhere"
        WhenShown(Sub()
                      listed = Rows(frm.ListView1)
                      frm.Close()
                  End Sub)
        ' Session 0 on "elsewhere": Open throws, the window logs under frmTasks and lists nothing.
        frm.LoadTheForm(0, Nothing)

        Assert.Empty(listed)
        Assert.Contains("frmTasks", IO.File.ReadAllText(sLog))
    End Sub

    <Fact>
    Public Sub RunningProcessesOpensTheSelectedSessionOfTheListedServer()
        Dim p As Process = StartInOwnSession()
        Dim main As frmMain = MainWithSessionOf(p)
        Dim listed As List(Of String) = Nothing

        WhenShown(Sub()
                      listed = Rows(TsManager.My.Forms.frmTasks.ListView1)
                      TsManager.My.Forms.frmTasks.Close()
                  End Sub)
        ' The click opens the tasks window for the selected session, and the timer's act reads its
        ' rows and closes it.
        main.RunningProcessesToolStripMenuItem.PerformClick()
        main.Close()
        p.Kill()

        Assert.Equal({p.Id & " sleep"}, listed)
    End Sub

    <Fact>
    Public Sub SendMessageDeliversTheComposedTextToTheSelectedSession()
        Dim p As Process = StartInOwnSession()
        Dim main As frmMain = MainWithSessionOf(p)
        Dim out As New IO.StringWriter
        Dim stdout As IO.TextWriter = Console.Out

        WhenShown(Sub()
                      TsManager.My.Forms.frmTextToSend.txtText.Text = "Back in five"
                      TsManager.My.Forms.frmTextToSend.cmdSend.PerformClick()
                  End Sub)
        ' The stub's MessageBox writes to standard output, so output is captured around the click
        ' and restored before any assertion can fail.
        Console.SetOut(out)
        main.SendMessageToolStripMenuItem.PerformClick()
        Console.SetOut(stdout)
        main.Close()
        p.Kill()

        Assert.Contains("Session " & p.Id & ": Message: Back in five", out.ToString())
    End Sub

End Class
