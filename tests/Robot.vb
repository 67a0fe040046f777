''' <summary>
''' The robot stand-in of stubs/, copied beside the tests, on a port of its own in the working
''' folder; hands on each command it prints.
''' </summary>
Public NotInheritable Class Robot
    Implements IDisposable

    Public Const PortName As String = "robot-test-port"
    Private ReadOnly StandIn As Process
    Private ReadOnly Commands As New BlockingCollection(Of String)

    Public Sub New()
        File.Delete(PortName)
        StandIn = Process.Start(New ProcessStartInfo("bash", "robot " & PortName) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        AddHandler StandIn.OutputDataReceived, Sub(sender, e) If e.Data IsNot Nothing Then Commands.Add(e.Data.Replace("robot: ", ""))
        StandIn.BeginOutputReadLine()
        Do Until File.Exists(PortName) OrElse StandIn.HasExited
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>The next command the robot received within five seconds, or Nothing.</summary>
    Public Function NextCommand() As String
        Dim command As String = Nothing
        Commands.TryTake(command, 5000)
        Return command
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        StandIn.Kill()
        StandIn.WaitForExit()
    End Sub
End Class
