''' <summary>
''' Checks each helper on its own with hand-computed numbers: the Gauss curve and its factor, the
''' PID's three terms and its clearing of I, the pulse switch and its restart, and the predictor's
''' slope arithmetic. Each object is new, so state such as the PID's previous error starts at 0.
''' </summary>
Public Class RuleTests
    <Fact>
    Sub GaussCurvePeaksMidArrayAndFactorIsItsSum()
        Dim curve = GetGaussCurve(5)
        Assert.Equal(1, curve(2), 9)
        Assert.Equal(curve(0), curve(4), 9)
        Assert.Equal(curve(1), curve(3), 9)
        ' With five points the centre is 1, the edges are about 0.61, and the factor is the plain
        ' sum. An empty curve sums to 0.
        Assert.Equal(0.61, curve(0), 2)
        Assert.Equal(1 + 2 * curve(0) + 2 * curve(1), GetGaussCurveFactor(curve), 9)
        Assert.Equal(0, GetGaussCurveFactor(New Double() {}))
    End Sub

    <Fact>
    Sub PidAddsItsThreeTerms()
        Dim pid As New Pid With {.dt = 0.1}
        ' Error 4 with dt 0.1 gives P = 5·4 = 20 and I = 0.5·4·0.1 = 0.2. D = 1·(4 − 0)/0.1 = 40,
        ' because the previous error starts at 0.
        Assert.Equal(20 + 0.2 + 40, pid.PidControl(6, 10, 5, 0.5, 1), 9)
        pid.PidControl(8, 10, 5, 0.5, 1)
        Assert.Equal(10, pid.P, 9)
        Assert.Equal(0.3, pid.I, 9)
        Assert.Equal(-20, pid.D, 9)
    End Sub

    <Fact>
    Sub PidClearsIAtFirstOvershootAndOnReset()
        Dim pid As New Pid With {.dt = 1, .ResetI = True}
        pid.PidControl(8, 10, 0, 1, 0)
        Assert.Equal(2, pid.I, 9)
        Assert.True(pid.ResetI)
        pid.PidControl(11, 10, 0, 1, 0)
        Assert.Equal(0, pid.I, 9)
        Assert.False(pid.ResetI)
        pid.PidControl(12, 10, 0, 1, 0)
        Assert.Equal(-2, pid.I, 9)

        Dim power As Integer = 70
        pid.ResetPid(power)
        ' ResetPid writes the power back through its argument.
        Assert.Equal(0, power)
        Assert.Equal(0, pid.I, 9)
        Assert.Equal(0, pid.PreviousError, 9)
    End Sub

    <Fact>
    Sub PulseHeatsBelowTargetOnlyAndRestartsAtZero()
        Dim pulse As New Pulse
        Assert.True(pulse.PulseControl(59, 60))
        Assert.False(pulse.PulseControl(60, 60))

        pulse.ErrorDecreaseDelay = 3
        pulse.ErrorDecreaseFactor = 2
        pulse.PulseControl(61, 60)
        ' Above the target, the delay set above is kept.
        Assert.Equal(3, pulse.ErrorDecreaseDelay)
        pulse.TotalRunningTime = 0
        ' With the running time back at 0 the call restarts its state. Delay and factor go to 0,
        ' and PreviousError becomes this call's error, 60 − 58 = 2.
        pulse.PulseControl(58, 60)
        Assert.Equal(0, pulse.ErrorDecreaseDelay)
        Assert.Equal(0, pulse.ErrorDecreaseFactor, 9)
        Assert.Equal(2, pulse.PreviousError, 9)
    End Sub

    <Fact>
    Sub PredictorKeepsSlopeAndItsDecrease()
        Dim predictor As New Predictor
        ' The slope is the second argument divided by the first, 4 / 2 = 2. The decrease is
        ' previous minus current, 2 − 1.5 = 0.5.
        Assert.Equal(2, predictor.GetSlope(2, 4), 9)
        Assert.Equal(2, CDbl(predictor.CurrentSlope), 9)
        Assert.Equal(0.5, predictor.GetSlopeDecrease(1.5, 2), 9)
        Assert.Equal(0.5, CDbl(predictor.SlopeDecrease), 9)
        Assert.Equal(7, predictor.PredictSlopeEndMoment(0, 7))
        Assert.Equal(7, predictor.PredictSlopeEndMoment(0.5, 7))
    End Sub
End Class
