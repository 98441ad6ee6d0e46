Imports System.Diagnostics
Imports System.IO

''' <summary>
''' A module stand-in (stubs/ModuleStandIn) on its own socat pseudo-terminal pair; Port is the
''' program's side. Received lists the frames the stand-in printed.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Port As String
    Public ReadOnly Received As New List(Of String)
    Private ReadOnly processes As New List(Of Process)
    Private standIn As Process

    ''' <summary>
    ''' kind Nothing leaves the line without a module: nothing answers.
    ''' </summary>
    Public Sub New(ByVal kind As String, Optional ByVal version As Integer = 33)
        Dim name = Path.Combine(Path.GetTempPath(), "standin-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Port = name & "-app"
        start("socat", $"pty,raw,echo=0,link={Port} pty,raw,echo=0,link={name}-dev")
        Screen.PumpUntil(Function() File.Exists(Port) AndAlso File.Exists(name & "-dev"), "socat's pair")
        If kind IsNot Nothing Then
            Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ModuleStandIn.exe")
            standIn = start("mono", $"{exe} --port {name}-dev --kind {kind} --version {version}")
            AddHandler standIn.OutputDataReceived, Sub(s, e)
                                                       If e.Data IsNot Nothing Then
                                                           SyncLock Received
                                                               Received.Add(e.Data)
                                                           End SyncLock
                                                       End If
                                                   End Sub
            standIn.BeginOutputReadLine()
            Screen.PumpUntil(Function() Frames("module stand-in").Any(), "the stand-in")
        End If
    End Sub

    Private Function start(ByVal program As String, ByVal arguments As String) As Process
        Dim info As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim started = Process.Start(info)
        processes.Add(started)
        Return started
    End Function

    ''' <summary>
    ''' Takes the module off the line; the port stays, and nothing answers any more.
    ''' </summary>
    Public Sub StopModule()
        standIn.Kill()
        standIn.WaitForExit()
    End Sub

    Public Function Frames(ByVal prefix As String) As List(Of String)
        SyncLock Received
            Return Received.Where(Function(line) line.StartsWith(prefix)).ToList()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each running In processes
            Try
                running.Kill()
            Catch ex As Exception When running.HasExited
                ' socat ends by itself once the program has closed its side.
            End Try
            running.WaitForExit()
        Next
    End Sub
End Class
