''' <summary>
''' Starts the program as its exe does, My.Application's Main on a thread of its own, and works its
''' main form as a user does: each step runs on the form's thread, between its timer ticks.
''' </summary>
Public NotInheritable Class Program
    Implements IDisposable

    Public ReadOnly Form As Form1
    Private ReadOnly UiThread As New Thread(Sub() Global.WindowsApplication1.My.MyApplication.Main(New String() {})) With {.IsBackground = True}

    Public Sub New()
        UiThread.Start()
        For tries = 1 To 500
            If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired Then Exit For
            Thread.Sleep(20)
        Next
        Form = CType(Application.OpenForms(0), Form1)
    End Sub

    Public Function Run(Of T)(stepOnForm As Func(Of Form1, T)) As T
        Return CType(Form.Invoke(stepOnForm, Form), T)
    End Function

    Public Sub Act(stepOnForm As Action(Of Form1))
        Form.Invoke(stepOnForm, Form)
    End Sub

    ''' <summary>Waits up to five seconds for the condition and returns it.</summary>
    Public Function WaitFor(condition As Func(Of Form1, Boolean)) As Boolean
        For tries = 1 To 250
            If Run(condition) Then Return True
            Thread.Sleep(20)
        Next
        Return False
    End Function

    ''' <summary>A key goes down or up in the port name box, as X delivers it.</summary>
    Public Shared Sub Key(form As Form1, windowsMessage As Integer, pressed As Keys)
        Dim keyMessage = Message.Create(form.tb_CommPortNumber.Handle, windowsMessage, New IntPtr(pressed), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.tb_CommPortNumber, New Object() {keyMessage})
    End Sub

    Public Shared Sub Press(form As Form1, pressed As Keys)
        Key(form, &H100, pressed)
    End Sub

    Public Shared Sub Release(form As Form1, pressed As Keys)
        Key(form, &H101, pressed)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Act(Sub(f) f.Close())
        UiThread.Join()
    End Sub
End Class
