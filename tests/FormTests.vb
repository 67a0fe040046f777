''' <summary>
''' Drives Form1 through Program, running each step on the form's own thread, and checks four
''' behaviours: its tenths-of-a-second counter, the letters that keys put in tb_Command, the
''' recording of changed commands into list_ActionRecord, and their timed replay through list_Play.
''' Records are strings of the form time,command, where the time is the lab_Timer count. Tests sleep
''' the test thread between steps so the timer keeps ticking, then read results back through Run or
''' poll for them with WaitFor.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub StartOpensForm1AsMainFormAndCountsTenthsOfASecond()
        Using program As New Program()
            Assert.True(program.Run(Function(f) f.Visible))
            Dim before = CInt(program.Run(Function(f) f.lab_Timer.Text))
            Thread.Sleep(1000)
            Dim counted = CInt(program.Run(Function(f) f.lab_Timer.Text)) - before
            ' One second at one count per tenth adds about ten, so the range 3 to 11 accepts a
            ' lagging timer but rejects one counting faster than tenths.
            Assert.InRange(counted, 3, 11)
        End Using
    End Sub

    <Fact>
    Public Sub ArrowKeysSetTheirLettersAndAnyOtherKeyOrReleaseSetsStop()
        Using program As New Program()
            ' Down gives b, not d, and any other key, here A, gives s.
            For Each pair In New Dictionary(Of Keys, String) From {{Keys.Up, "u"}, {Keys.Down, "b"}, {Keys.Left, "l"}, {Keys.Right, "r"}, {Keys.A, "s"}}
                program.Act(Sub(f)
                                ' Seeding x proves that the press itself wrote the letter.
                                f.tb_Command.Text = "x"
                                Program.Press(f, pair.Key)
                            End Sub)
                Assert.Equal(pair.Value, program.Run(Function(f) f.tb_Command.Text))
                program.Act(Sub(f) Program.Release(f, pair.Key))
                Assert.Equal("s", program.Run(Function(f) f.tb_Command.Text))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RecordListsTimeAndCommandFromZeroUntilStopped()
        Using program As New Program()
            program.Act(Sub(f)
                            ' Starting a recording must clear this entry, because exactly three
                            ' records are expected below.
                            f.list_ActionRecord.Items.Add("9,x")
                            f.btn_StartRecord.PerformClick()
                            Program.Press(f, Keys.Up)
                            ' The repeated Up does not change the command, so it adds no record.
                            Program.Press(f, Keys.Up)
                            Program.Release(f, Keys.Up)
                        End Sub)
            Assert.Equal("Stop Record", program.Run(Function(f) f.btn_StartRecord.Text))
            ' Half a second at tenths puts the Left record near 5, inside the matched range 1 to
            ' 6.
            Thread.Sleep(500)
            program.Act(Sub(f)
                            Program.Press(f, Keys.Left)
                            f.btn_StartRecord.PerformClick()
                            ' This release comes after recording stopped, so it adds no fourth
                            ' record.
                            Program.Release(f, Keys.Left)
                        End Sub)
            Dim records = program.Run(Function(f) f.list_ActionRecord.Items.Cast(Of String).ToArray())
            Assert.Equal({"0,u", "0,s"}, records.Take(2))
            Assert.Equal(3, records.Length)
            Assert.Matches("^[1-6],l$", records(2))
            Assert.Equal("Start Record", program.Run(Function(f) f.btn_StartRecord.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ReplayPlaysEachRecordAtItsTimeAndStopsAfterTheLast()
        Using program As New Program()
            Dim playedAt As New List(Of String)
            program.Act(Sub(f)
                            f.list_ActionRecord.Items.AddRange({"2,u", "2,s", "4,l"})
                            f.list_Play.Items.Add("9,x")
                            ' Logging the timer on each command change shows the count at which
                            ' replay applied each record.
                            AddHandler f.tb_Command.TextChanged, Sub() playedAt.Add(f.lab_Timer.Text + "," + f.tb_Command.Text)
                            f.btn_StartPlay.PerformClick()
                        End Sub)
            Assert.True(program.WaitFor(Function(f) f.btn_StartPlay.Text = "Start Play"))
            ' Both records at time 2 play on the same count, in list order.
            Assert.Equal({"2,u", "2,s", "4,l"}, playedAt)
            ' list_Play ends as a copy of the records, without its earlier 9,x entry.
            Assert.Equal({"2,u", "2,s", "4,l"}, program.Run(Function(f) f.list_Play.Items.Cast(Of String).ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub ReplayStopsAtOnceOnAnEmptyListAndOnASecondClick()
        Using program As New Program()
            program.Act(Sub(f) f.btn_StartPlay.PerformClick())
            Assert.True(program.WaitFor(Function(f) f.btn_StartPlay.Text = "Start Play"))
            program.Act(Sub(f)
                            f.list_ActionRecord.Items.Add("5,u")
                            f.btn_StartPlay.PerformClick()
                        End Sub)
            Assert.Equal("Play", program.Run(Function(f) f.btn_StartPlay.Text))
            ' This second click stops replay midway. After waiting past time 5, the u record has
            ' never been applied, the command reads s and list_Play is empty.
            program.Act(Sub(f) f.btn_StartPlay.PerformClick())
            Thread.Sleep(1000)
            Assert.Equal("Start Play", program.Run(Function(f) f.btn_StartPlay.Text))
            Assert.Equal("s", program.Run(Function(f) f.tb_Command.Text))
            Assert.Empty(program.Run(Function(f) f.list_Play.Items))
        End Using
    End Sub
End Class
