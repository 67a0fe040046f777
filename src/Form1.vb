''' <summary>
''' Drives a serial-connected device from the arrow keys by sending one-letter commands, and records
''' and replays those commands with their timing. Key events only set tb_Command's text, and its
''' TextChanged handler is the single place that writes to the port and, while recording, logs
''' entries shaped as count then a comma then the letter. Timer1 advances a shared tick count that
''' both recording and replay read. Timer2 walks the recorded list in order and issues each command
''' once the count reaches its stamp.
''' </summary>
Public Class Form1

    ' globals
    Dim g_Timer_100mS As Long = 0
    Dim g_IsRecordMode As Boolean = False
    Dim g_IsRePlayMode As Boolean = False
    ''' <summary>
    ''' Index of the next recorded entry replay will send; it advances only when that entry's stamp
    ''' is matched.
    ''' </summary>
    Dim g_CurrentItemForPlay As Integer = 0

    ''' <summary>
    ''' TextChanged fires only when the text actually changes, so a held key's auto-repeat sends its
    ''' letter once, not on every repeat.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Down
                tb_Command.Text = "b"

            Case Keys.Up
                tb_Command.Text = "u"

            Case Keys.Left
                tb_Command.Text = "l"

            Case Keys.Right
                tb_Command.Text = "r"

            Case Else
                tb_Command.Text = "s"

        End Select
    End Sub

    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Releasing any key sends "s", so a direction command lasts only while its key is held.
        tb_Command.Text = "s"
    End Sub

    Private Sub tb_Command_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_Command.TextChanged

        If g_IsRecordMode Then
            ' An entry such as "25,l" is parsed by replay: the last character is the command and
            ' everything before the final two characters is the tick count.
            list_ActionRecord.Items.Add(CStr(g_Timer_100mS) + "," + tb_Command.Text)
        End If

        If SerialPort1.IsOpen Then
            SerialPort1.Write(tb_Command.Text)
        End If
    End Sub

    Private Sub btnOpenClosePort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenClosePort.Click
        ' The port is closed first because PortName cannot be changed while the port is open.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
        ' A name that does not exist, is busy or is invalid leaves the port closed, and the name turns red.
        Try
            SerialPort1.PortName = tb_CommPortNumber.Text

            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
            End If
        Catch ex As IO.IOException
        Catch ex As UnauthorizedAccessException
        Catch ex As ArgumentException
        End Try

        If SerialPort1.IsOpen Then
            tb_CommPortNumber.ForeColor = Color.Green
        Else
            tb_CommPortNumber.ForeColor = Color.Red
        End If

    End Sub

    Private Sub btnClosePort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosePort.Click
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        If SerialPort1.IsOpen Then
            tb_CommPortNumber.ForeColor = Color.Green
        Else
            tb_CommPortNumber.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        g_Timer_100mS = g_Timer_100mS + 1
        lab_Timer.Text = CStr(g_Timer_100mS)

    End Sub

    Private Sub btn_StartRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StartRecord.Click

        If Not g_IsRecordMode Then
            list_ActionRecord.Items.Clear()
            ' Zeroing the count makes every stamp relative to the start of this recording.
            g_Timer_100mS = 0
            Timer1.Start()
            g_IsRecordMode = True
            btn_StartRecord.Text = "Stop Record"
        Else
            g_IsRecordMode = False
            btn_StartRecord.Text = "Start Record"
            Timer1.Stop()

        End If

    End Sub


    Private Sub btn_StartPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_StartPlay.Click
        If Not g_IsRePlayMode Then
            ' Replay restarts the count at zero so it lines up with the recorded stamps.
            g_Timer_100mS = 0
            g_CurrentItemForPlay = 0

            list_Play.Items.Clear()

            Timer1.Start()
            g_IsRePlayMode = True
            btn_StartPlay.Text = "Play"
            Timer2.Start()
        Else
            g_IsRePlayMode = False
            btn_StartPlay.Text = "Start Play"
            Timer1.Stop()
            Timer2.Stop()
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim iTime As Integer = 0
        Dim sCommand As String = ""

        If g_IsRePlayMode Then
            If (g_CurrentItemForPlay < list_ActionRecord.Items.Count) Then
                tb_play.Text = CStr(list_ActionRecord.Items.Item(g_CurrentItemForPlay))
                sCommand = Microsoft.VisualBasic.Right(tb_play.Text, 1)
                ' For "25,l" the length is 4, so Left takes 2 characters, "25", which is
                ' implicitly converted to an Integer.
                iTime = Microsoft.VisualBasic.Left(tb_play.Text, Len(tb_play.Text) - 2)

                ' At most one entry is sent per Timer2 tick, and only on a tick where the count
                ' equals its stamp.
                If g_Timer_100mS = iTime Then
                    ' Setting the text box instead of writing directly reuses TextChanged, which
                    ' sends the command and also logs it again if recording is on.
                    tb_Command.Text = sCommand
                    list_Play.Items.Add(tb_play.Text)
                    g_CurrentItemForPlay = g_CurrentItemForPlay + 1
                End If
            Else
                ' After the last entry, replay ends itself and resets the button exactly as a
                ' second click would.
                g_IsRePlayMode = False
                btn_StartPlay.Text = "Start Play"
                Timer1.Stop()
                Timer2.Stop()
            End If
        End If

    End Sub
End Class
