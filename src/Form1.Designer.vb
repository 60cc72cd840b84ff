<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LabelInputs = New Label()
        Me.TextBoxTarget = New TextBox()
        Me.TextBoxKp = New TextBox()
        Me.TextBoxKi = New TextBox()
        Me.TextBoxKd = New TextBox()
        Me.RadioButtonPid = New RadioButton()
        Me.RadioButtonPulse = New RadioButton()
        Me.CheckBoxResetI = New CheckBox()
        Me.TrackBarPower = New TrackBar()
        Me.ButtonStart = New Button()
        Me.ButtonReset = New Button()
        Me.LabelStatus = New Label()
        Me.TimerSimulation = New Timer(Me.components)
        CType(Me.TrackBarPower, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.LabelInputs.AutoSize = True
        Me.LabelInputs.Location = New Point(12, 9)
        Me.LabelInputs.Text = "Target °C          Kp                    Ki                     Kd"
        Me.TextBoxTarget.Location = New Point(12, 28)
        Me.TextBoxTarget.Size = New Size(70, 20)
        Me.TextBoxTarget.Text = "60"
        Me.TextBoxKp.Location = New Point(88, 28)
        Me.TextBoxKp.Size = New Size(70, 20)
        Me.TextBoxKp.Text = "5"
        Me.TextBoxKi.Location = New Point(164, 28)
        Me.TextBoxKi.Size = New Size(70, 20)
        Me.TextBoxKi.Text = "0.5"
        Me.TextBoxKd.Location = New Point(240, 28)
        Me.TextBoxKd.Size = New Size(70, 20)
        Me.TextBoxKd.Text = "1"
        Me.RadioButtonPid.Checked = True
        Me.RadioButtonPid.Location = New Point(12, 56)
        Me.RadioButtonPid.Size = New Size(70, 20)
        Me.RadioButtonPid.Text = "PID"
        Me.RadioButtonPulse.Location = New Point(88, 56)
        Me.RadioButtonPulse.Size = New Size(70, 20)
        Me.RadioButtonPulse.Text = "Pulse"
        Me.CheckBoxResetI.Location = New Point(164, 56)
        Me.CheckBoxResetI.Size = New Size(150, 20)
        Me.CheckBoxResetI.Text = "Reset I at overshoot"
        Me.TrackBarPower.Location = New Point(12, 84)
        Me.TrackBarPower.Maximum = 100
        Me.TrackBarPower.Size = New Size(298, 45)
        Me.ButtonStart.Location = New Point(12, 132)
        Me.ButtonStart.Size = New Size(75, 23)
        Me.ButtonStart.Text = "Start"
        Me.ButtonReset.Location = New Point(93, 132)
        Me.ButtonReset.Size = New Size(75, 23)
        Me.ButtonReset.Text = "Reset"
        Me.LabelStatus.Location = New Point(12, 164)
        Me.LabelStatus.Size = New Size(298, 60)
        Me.TimerSimulation.Interval = 100
        Me.ClientSize = New Size(322, 233)
        Me.Controls.Add(Me.LabelInputs)
        Me.Controls.Add(Me.TextBoxTarget)
        Me.Controls.Add(Me.TextBoxKp)
        Me.Controls.Add(Me.TextBoxKi)
        Me.Controls.Add(Me.TextBoxKd)
        Me.Controls.Add(Me.RadioButtonPid)
        Me.Controls.Add(Me.RadioButtonPulse)
        Me.Controls.Add(Me.CheckBoxResetI)
        Me.Controls.Add(Me.TrackBarPower)
        Me.Controls.Add(Me.ButtonStart)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.LabelStatus)
        Me.Text = "PID simulator"
        CType(Me.TrackBarPower, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents LabelInputs As Label
    Friend WithEvents TextBoxTarget As TextBox
    Friend WithEvents TextBoxKp As TextBox
    Friend WithEvents TextBoxKi As TextBox
    Friend WithEvents TextBoxKd As TextBox
    Friend WithEvents RadioButtonPid As RadioButton
    Friend WithEvents RadioButtonPulse As RadioButton
    Friend WithEvents CheckBoxResetI As CheckBox
    Friend WithEvents TrackBarPower As TrackBar
    Friend WithEvents ButtonStart As Button
    Friend WithEvents ButtonReset As Button
    Friend WithEvents LabelStatus As Label
    Friend WithEvents TimerSimulation As Timer
End Class
