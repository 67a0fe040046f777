''' <summary>
''' Runs Form1 against a Robot whose port file sits in the working folder, so each command written
''' to SerialPort1 comes back through NextCommand. NextCommand waits up to five seconds and returns
''' Nothing if no command arrives. Tests open the port by typing its name and clicking
''' btnOpenClosePort, then check the name box colour, the SerialPort1 state and the exact sequence
''' of letters the robot receives.
''' </summary>
Public Class SerialPortTests

    Private Shared Sub OpenPort(form As Form1)
        form.tb_CommPortNumber.Text = Robot.PortName
        form.btnOpenClosePort.PerformClick()
    End Sub

    <Fact>
    Public Sub OpenUsesTheTypedNameTurnsItGreenReopensAnOpenPortAndTurnsAnUnopenedNameRed()
        Using program As New Program(), robot As New Robot()
            program.Act(AddressOf OpenPort)
            Assert.Equal(Color.Green, program.Run(Function(f) f.tb_CommPortNumber.ForeColor))
            program.Act(Sub(f)
                            ' A second click on an open port leaves it open on the same name, and
                            ' commands still reach the robot.
                            f.btnOpenClosePort.PerformClick()
                            Program.Press(f, Keys.Down)
                        End Sub)
            Assert.True(program.Run(Function(f) f.SerialPort1.IsOpen AndAlso f.SerialPort1.PortName = Robot.PortName))
            Assert.Equal("b", robot.NextCommand())
            ' The first pass runs while the port is open, so IsOpen being False shows that a
            ' failed open leaves the port closed.
            For Each missingOrInvalid In {"no-such-port", ""}
                program.Act(Sub(f)
                                f.tb_CommPortNumber.Text = missingOrInvalid
                                f.btnOpenClosePort.PerformClick()
                            End Sub)
                Assert.Equal(Color.Red, program.Run(Function(f) f.tb_CommPortNumber.ForeColor))
                Assert.False(program.Run(Function(f) f.SerialPort1.IsOpen))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub EachChangedCommandIsSentOnce()
        Using program As New Program(), robot As New Robot()
            program.Act(Sub(f)
                            OpenPort(f)
                            Program.Press(f, Keys.Up)
                            Program.Press(f, Keys.Up)
                            ' The repeated Up does not change the command, so the robot receives u
                            ' once and then s on release.
                            Program.Release(f, Keys.Up)
                        End Sub)
            Assert.Equal("u", robot.NextCommand())
            Assert.Equal("s", robot.NextCommand())
        End Using
    End Sub

    <Fact>
    Public Sub CloseTurnsTheNameRedAndNothingIsSentWhileClosed()
        Using program As New Program(), robot As New Robot()
            ' Closing with no port open still turns the name red.
            program.Act(Sub(f) f.btnClosePort.PerformClick())
            Assert.Equal(Color.Red, program.Run(Function(f) f.tb_CommPortNumber.ForeColor))
            program.Act(Sub(f)
                            OpenPort(f)
                            f.btnClosePort.PerformClick()
                        End Sub)
            Assert.Equal(Color.Red, program.Run(Function(f) f.tb_CommPortNumber.ForeColor))
            program.Act(Sub(f)
                            ' Left is pressed while the port is closed, so the robot's first
                            ' command being r shows that l was never sent.
                            Program.Press(f, Keys.Left)
                            f.btnOpenClosePort.PerformClick()
                            Program.Press(f, Keys.Right)
                        End Sub)
            Assert.Equal("r", robot.NextCommand())
        End Using
    End Sub
End Class
