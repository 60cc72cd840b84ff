Public Class Form1
    Friend Pid As New Pid
    Friend Pulse As New Pulse
    Friend Predictor As New Predictor
    Friend Temperature As Double = 20
    Dim Curve As Double() = GetGaussCurve(20)
    ''' <summary>
    ''' This is initialized after Curve because field initializers run in order. As the curve's sum
    ''' it makes the weights add up to 1, so each tick's power arrives in full over the 20 slots.
    ''' </summary>
    Dim CurveFactor As Double = GetGaussCurveFactor(Curve)
    Dim HeatQueue(19) As Double
    Dim PreviousError As Double

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The interval is in milliseconds, so an interval of 100 gives a dt of 0.1 s. This runs on
        ' Load, so the form must be shown before it ticks.
        Pid.dt = TimerSimulation.Interval / 1000
    End Sub

    Sub TimerSimulation_Tick(sender As Object, e As EventArgs) Handles TimerSimulation.Tick
        Dim target As Double = Val(TextBoxTarget.Text)

        If RadioButtonPid.Checked Then
            Dim output As Double = Pid.PidControl(Temperature, target, Val(TextBoxKp.Text), Val(TextBoxKi.Text), Val(TextBoxKd.Text))
            ' PID output has no bounds, so it is clamped to 0–100 before it becomes the power.
            TrackBarPower.Value = CInt(Math.Max(0, Math.Min(100, output)))
        Else
            TrackBarPower.Value = If(Pulse.PulseControl(Temperature, target), 100, 0)
        End If

        'Heat reaches the sensor spread over the next 20 ticks
        For k As Integer = 0 To HeatQueue.Length - 1
            HeatQueue(k) += TrackBarPower.Value * Curve(k) / CurveFactor
        Next
        ' Heat gain and loss toward 20 °C share the 0.005 rate, so the temperature settles at 20 +
        ' power. Holding 60 °C needs 40 %, and 100 % levels off at 120 °C.
        Temperature += HeatQueue(0) * 0.005 - (Temperature - 20) * 0.005
        ' Every slot moves one tick closer and the last is emptied, so slot 0 is always the heat
        ' due now.
        Array.Copy(HeatQueue, 1, HeatQueue, 0, HeatQueue.Length - 1)
        HeatQueue(HeatQueue.Length - 1) = 0

        Dim [Error] As Double = target - Temperature
        ' This is read before GetSlope overwrites CurrentSlope, so the decrease compares this
        ' tick's slope with the previous one.
        Dim previousSlope As Double = Predictor.CurrentSlope
        ' The slope is PreviousError divided by Error, so 4 and 2 give 2. On the first tick
        ' PreviousError is 0, so the slope is 0.
        Predictor.GetSlope([Error], PreviousError)
        Predictor.GetSlopeDecrease(Predictor.CurrentSlope, previousSlope)
        Predictor.TotalRunningTime += 1
        Dim slopeEnd As Integer = Predictor.PredictSlopeEndMoment(Predictor.SlopeDecrease, Predictor.TotalRunningTime)
        PreviousError = [Error]

        LabelStatus.Text = $"Temperature {Temperature:0.00} °C   Power {TrackBarPower.Value} %" & vbCrLf &
            $"P {Pid.P:0.00}   I {Pid.I:0.00}   D {Pid.D:0.00}" & vbCrLf &
            $"Slope {Predictor.CurrentSlope:0.000}   Decrease {Predictor.SlopeDecrease:0.000}   Slope end {slopeEnd}"
    End Sub

    Private Sub ButtonStart_Click(sender As Object, e As EventArgs) Handles ButtonStart.Click
        TimerSimulation.Enabled = Not TimerSimulation.Enabled
        ButtonStart.Text = If(TimerSimulation.Enabled, "Stop", "Start")
    End Sub

    Private Sub ButtonReset_Click(sender As Object, e As EventArgs) Handles ButtonReset.Click
        ' ResetPid takes the power by reference, so passing the track bar value sets the slider
        ' itself back to 0.
        Pid.ResetPid(TrackBarPower.Value)
        Pid.ResetI = CheckBoxResetI.Checked
        Pulse.TotalRunningTime = 0
        Predictor.TotalRunningTime = 0
        Temperature = 20
        Array.Clear(HeatQueue, 0, HeatQueue.Length)
    End Sub
End Class
