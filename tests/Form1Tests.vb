''' <summary>
''' Drives a shown Form1 by calling its tick handler directly and checks behaviour of the whole
''' loop. The assertions assume TextBoxTarget holds a target of 60 °C. Show must come first so that
''' Load sets the PID's dt. Run also returns the highest temperature seen, which is used to compare
''' overshoot.
''' </summary>
Public Class Form1Tests
    Private Shared Function Run(form As Form1, ticks As Integer) As Double
        Dim highest As Double = form.Temperature
        For n As Integer = 1 To ticks
            form.TimerSimulation_Tick(Nothing, EventArgs.Empty)
            highest = Math.Max(highest, form.Temperature)
        Next
        Return highest
    End Function

    ''' <summary>
    ''' Runs the same 600-tick heat-up from a reset, with or without ResetI, and returns its peak.
    ''' </summary>
    Private Shared Function HighestTemperature(resetI As Boolean) As Double
        Using form As New Form1
            form.Show()
            form.CheckBoxResetI.Checked = resetI
            ' Reset reads the checkbox, so it is clicked only after the checkbox is set.
            form.ButtonReset.PerformClick()
            Return Run(form, 600)
        End Using
    End Function

    <Fact>
    Sub PidModeSettlesAtTarget()
        Using form As New Form1
            form.Show()
            Run(form, 1500)
            Assert.InRange(form.Temperature, 59.5, 60.5)
        End Using
    End Sub

    <Fact>
    Sub PulseModeHeatsBelowTargetOnly()
        Using form As New Form1
            form.Show()
            form.RadioButtonPulse.PerformClick()
            For n As Integer = 1 To 1500
                Dim before As Double = form.Temperature
                Run(form, 1)
                ' Pulse heats only while strictly below the target: 59.9 gives 100, and 60 gives
                ' 0.
                Assert.Equal(If(before < 60, 100, 0), form.TrackBarPower.Value)
            Next
            ' Delayed heat keeps the on/off loop swinging around 60, so the band is wider than in
            ' the PID test.
            Assert.InRange(form.Temperature, 57, 63)
        End Using
    End Sub

    <Fact>
    Sub ResetIAtOvershootLowersThePeak()
        Assert.True(HighestTemperature(True) < HighestTemperature(False))
    End Sub

    <Fact>
    Sub ResetBringsBackTheStart()
        Using form As New Form1
            form.Show()
            Run(form, 50)
            form.ButtonReset.PerformClick()
            ' ResetPid's by-reference argument zeroes the slider even after 50 ticks of heating.
            Assert.Equal(0, form.TrackBarPower.Value)
            Assert.Equal(0, form.Pid.I, 9)
            Assert.Equal(20, form.Temperature, 9)
        End Using
    End Sub

    <Fact>
    Sub PredictorFollowsTheControlError()
        Using form As New Form1
            form.Show()
            Run(form, 9)
            Dim previousError As Double = 60 - form.Temperature
            Run(form, 1)
            ' The counter starts at 0 after Show and rises once per tick, so ten ticks read 10.
            Assert.Equal(10, CInt(form.Predictor.TotalRunningTime))
            ' The slope is the previous error divided by the current one.
            Assert.Equal(previousError / (60 - form.Temperature), CDbl(form.Predictor.CurrentSlope), 9)
        End Using
    End Sub
End Class
