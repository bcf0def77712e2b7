' Stand-in for the Cassia library and the Windows terminal server that it talks to. It serves this
' machine alone: its sessions are the Linux session ids of its processes, read from /proc, and a
' message to a session is written to standard output instead of being shown on a desktop.

Public Class TerminalServicesManager
    Public Function GetRemoteServer(ByVal serverName As String) As ITerminalServer
        Return New TerminalServer(serverName)
    End Function
End Class

Public Interface ITerminalServer
    Inherits IDisposable
    Sub Open()
    Function GetSessions() As IList(Of ITerminalServicesSession)
    Function GetProcess(ByVal processId As Integer) As ITerminalServicesProcess
End Interface

Public Interface ITerminalServicesSession
    ReadOnly Property SessionId As Integer
    Function GetProcesses() As IList(Of ITerminalServicesProcess)
    Sub MessageBox(ByVal text As String, ByVal caption As String)
End Interface

Public Interface ITerminalServicesProcess
    ReadOnly Property ProcessId As Integer
    ReadOnly Property ProcessName As String
    Sub Kill()
End Interface

Friend Class TerminalServer
    Implements ITerminalServer

    Private ReadOnly mServerName As String

    Public Sub New(ByVal serverName As String)
        mServerName = serverName
    End Sub

    ''' <summary>Succeeds only for a name of this machine; any other is an unreachable server.</summary>
    Public Sub Open() Implements ITerminalServer.Open
        If Not (String.Equals(mServerName, "localhost", StringComparison.OrdinalIgnoreCase) OrElse _
                String.Equals(mServerName, Environment.MachineName, StringComparison.OrdinalIgnoreCase)) Then
            Throw New System.ComponentModel.Win32Exception(53, "The server " & mServerName & " cannot be reached.")
        End If
    End Sub

    ''' <summary>One session for each session id (the sixth field of /proc/[pid]/stat) among the processes.</summary>
    Public Function GetSessions() As IList(Of ITerminalServicesSession) Implements ITerminalServer.GetSessions
        Dim sessions As New SortedDictionary(Of Integer, TerminalServicesSession)
        Dim sStat As String
        Dim sFields() As String
        Dim iSessionId As Integer

        For Each p As Process In Process.GetProcesses()
            Try
                ' The name field may hold spaces and brackets, so the fields are counted after its last ')':
                ' the state, then the parent, the group and the session. A zombie (Z) has ended already.
                ' Mono names the processes that it started by their path, so the path is left out.
                sStat = IO.File.ReadAllText("/proc/" & p.Id & "/stat")
                sFields = sStat.Substring(sStat.LastIndexOf(")"c) + 2).Split(" "c)
                iSessionId = CInt(sFields(3))
                If sFields(0) <> "Z" Then
                    If Not sessions.ContainsKey(iSessionId) Then sessions(iSessionId) = New TerminalServicesSession(iSessionId)
                    sessions(iSessionId).Processes.Add(New TerminalServicesProcess(p.Id, IO.Path.GetFileName(p.ProcessName)))
                End If
            Catch ex As Exception
                ' The process ended while the list was read.
            End Try
        Next
        Return New List(Of ITerminalServicesSession)(sessions.Values)
    End Function

    ''' <summary>The process with this id on this machine; an id that no process has throws.</summary>
    Public Function GetProcess(ByVal processId As Integer) As ITerminalServicesProcess Implements ITerminalServer.GetProcess
        Return New TerminalServicesProcess(processId, IO.Path.GetFileName(Process.GetProcessById(processId).ProcessName))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Friend Class TerminalServicesSession
    Implements ITerminalServicesSession

    Public ReadOnly Property SessionId As Integer Implements ITerminalServicesSession.SessionId
    Public ReadOnly Processes As New List(Of ITerminalServicesProcess)

    Public Sub New(ByVal id As Integer)
        SessionId = id
    End Sub

    Public Function GetProcesses() As IList(Of ITerminalServicesProcess) Implements ITerminalServicesSession.GetProcesses
        Return Processes
    End Function

    ''' <summary>Stands for the box that the server shows in the session.</summary>
    Public Sub MessageBox(ByVal text As String, ByVal caption As String) Implements ITerminalServicesSession.MessageBox
        Console.WriteLine("Session " & SessionId & ": " & caption & ": " & text)
    End Sub
End Class

Friend Class TerminalServicesProcess
    Implements ITerminalServicesProcess

    Public ReadOnly Property ProcessId As Integer Implements ITerminalServicesProcess.ProcessId
    Public ReadOnly Property ProcessName As String Implements ITerminalServicesProcess.ProcessName

    Public Sub New(ByVal id As Integer, ByVal name As String)
        ProcessId = id
        ProcessName = name
    End Sub

    Public Sub Kill() Implements ITerminalServicesProcess.Kill
        Process.GetProcessById(ProcessId).Kill()
    End Sub
End Class
