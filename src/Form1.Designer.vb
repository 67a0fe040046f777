<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnOpenClosePort = New System.Windows.Forms.Button()
        Me.tb_CommPortNumber = New System.Windows.Forms.TextBox()
        Me.tb_Command = New System.Windows.Forms.TextBox()
        Me.btnClosePort = New System.Windows.Forms.Button()
        Me.list_ActionRecord = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lab_Timer = New System.Windows.Forms.Label()
        Me.btn_StartRecord = New System.Windows.Forms.Button()
        Me.btn_StartPlay = New System.Windows.Forms.Button()
        Me.list_Play = New System.Windows.Forms.ListBox()
        Me.tb_play = New System.Windows.Forms.TextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        Me.SerialPort1.DtrEnable = True
        '
        'btnOpenClosePort
        '
        Me.btnOpenClosePort.Location = New System.Drawing.Point(177, 12)
        Me.btnOpenClosePort.Name = "btnOpenClosePort"
        Me.btnOpenClosePort.Size = New System.Drawing.Size(129, 38)
        Me.btnOpenClosePort.TabIndex = 0
        Me.btnOpenClosePort.Text = "Open"
        Me.btnOpenClosePort.UseVisualStyleBackColor = True
        '
        'tb_CommPortNumber
        '
        Me.tb_CommPortNumber.Font = New System.Drawing.Font("宋体", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_CommPortNumber.Location = New System.Drawing.Point(7, 12)
        Me.tb_CommPortNumber.Name = "tb_CommPortNumber"
        Me.tb_CommPortNumber.Size = New System.Drawing.Size(92, 38)
        Me.tb_CommPortNumber.TabIndex = 1
        Me.tb_CommPortNumber.Text = "COM9"
        Me.tb_CommPortNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_Command
        '
        Me.tb_Command.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tb_Command.Font = New System.Drawing.Font("宋体", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_Command.ForeColor = System.Drawing.Color.Green
        Me.tb_Command.Location = New System.Drawing.Point(312, 12)
        Me.tb_Command.Name = "tb_Command"
        Me.tb_Command.Size = New System.Drawing.Size(158, 117)
        Me.tb_Command.TabIndex = 3
        Me.tb_Command.Text = "s"
        Me.tb_Command.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnClosePort
        '
        Me.btnClosePort.Location = New System.Drawing.Point(105, 12)
        Me.btnClosePort.Name = "btnClosePort"
        Me.btnClosePort.Size = New System.Drawing.Size(66, 38)
        Me.btnClosePort.TabIndex = 4
        Me.btnClosePort.Text = "Close"
        Me.btnClosePort.UseVisualStyleBackColor = True
        '
        'list_ActionRecord
        '
        Me.list_ActionRecord.FormattingEnabled = True
        Me.list_ActionRecord.ItemHeight = 12
        Me.list_ActionRecord.Location = New System.Drawing.Point(7, 56)
        Me.list_ActionRecord.Name = "list_ActionRecord"
        Me.list_ActionRecord.Size = New System.Drawing.Size(136, 484)
        Me.list_ActionRecord.TabIndex = 5
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'lab_Timer
        '
        Me.lab_Timer.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lab_Timer.Location = New System.Drawing.Point(312, 132)
        Me.lab_Timer.Name = "lab_Timer"
        Me.lab_Timer.Size = New System.Drawing.Size(158, 36)
        Me.lab_Timer.TabIndex = 6
        Me.lab_Timer.Text = "0"
        Me.lab_Timer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_StartRecord
        '
        Me.btn_StartRecord.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_StartRecord.Location = New System.Drawing.Point(312, 306)
        Me.btn_StartRecord.Name = "btn_StartRecord"
        Me.btn_StartRecord.Size = New System.Drawing.Size(158, 41)
        Me.btn_StartRecord.TabIndex = 7
        Me.btn_StartRecord.Text = "Start Record"
        Me.btn_StartRecord.UseVisualStyleBackColor = True
        '
        'btn_StartPlay
        '
        Me.btn_StartPlay.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_StartPlay.Location = New System.Drawing.Point(312, 365)
        Me.btn_StartPlay.Name = "btn_StartPlay"
        Me.btn_StartPlay.Size = New System.Drawing.Size(157, 41)
        Me.btn_StartPlay.TabIndex = 8
        Me.btn_StartPlay.Text = "Play"
        Me.btn_StartPlay.UseVisualStyleBackColor = True
        '
        'list_Play
        '
        Me.list_Play.FormattingEnabled = True
        Me.list_Play.ItemHeight = 12
        Me.list_Play.Location = New System.Drawing.Point(149, 56)
        Me.list_Play.Name = "list_Play"
        Me.list_Play.Size = New System.Drawing.Size(157, 484)
        Me.list_Play.TabIndex = 9
        '
        'tb_play
        '
        Me.tb_play.Location = New System.Drawing.Point(312, 412)
        Me.tb_play.Name = "tb_play"
        Me.tb_play.Size = New System.Drawing.Size(157, 21)
        Me.tb_play.TabIndex = 10
        '
        'Timer2
        '
        Me.Timer2.Interval = 10
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 545)
        Me.Controls.Add(Me.tb_play)
        Me.Controls.Add(Me.list_Play)
        Me.Controls.Add(Me.btn_StartPlay)
        Me.Controls.Add(Me.btn_StartRecord)
        Me.Controls.Add(Me.lab_Timer)
        Me.Controls.Add(Me.list_ActionRecord)
        Me.Controls.Add(Me.btnClosePort)
        Me.Controls.Add(Me.tb_Command)
        Me.Controls.Add(Me.tb_CommPortNumber)
        Me.Controls.Add(Me.btnOpenClosePort)
        Me.KeyPreview = True
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents btnOpenClosePort As System.Windows.Forms.Button
    Friend WithEvents tb_CommPortNumber As System.Windows.Forms.TextBox
    Friend WithEvents tb_Command As System.Windows.Forms.TextBox
    Friend WithEvents btnClosePort As System.Windows.Forms.Button
    Friend WithEvents list_ActionRecord As System.Windows.Forms.ListBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lab_Timer As Label
    Friend WithEvents btn_StartRecord As Button
    Friend WithEvents btn_StartPlay As Button
    Friend WithEvents list_Play As ListBox
    Friend WithEvents tb_play As TextBox
    Friend WithEvents Timer2 As Timer
End Class
