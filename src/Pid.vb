Public Class Pid
    Public BeforePreviousError As Double = 0
    Public PreviousError As Double = 0
    Public P As Double = 0
    Public I As Double = 0
    Public D As Double = 0
    Public dt As Double

    Public ResetI As Boolean = False

    Public PidOutput As Double

    Public Function PidControl(ByVal actualTemperature As Double, ByVal targetTemperature As Double, ByVal Kp As Double, ByVal Ki As Double, ByVal Kd As Double) As Double
        Dim [Error] As Double

        '計算誤差
        [Error] = targetTemperature - actualTemperature

        '套入PID公式
        P = Kp * [Error]
        I += Ki * [Error] * dt
        ' On the first call, or after ResetPid, PreviousError is 0, so the whole error counts as
        ' change; e.g. error 2, Kd 1, dt 0.5 gives D = 4.
        D = (Kd / dt) * ([Error] - PreviousError)

        ' This is a one-shot reset: once the actual value overshoots the target, the integral is
        ' zeroed after this call's term was added.
        If [Error] < 0 AndAlso ResetI = True Then
            I = 0
            ResetI = False
        End If


        PidOutput = P + I + D


        '儲存上次計算結果
        BeforePreviousError = PreviousError
        PreviousError = [Error]

        'Return 計算的結果
        PidControl = PidOutput
    End Function

    ''' <summary>
    ''' Also zeroes the caller's trackbar value through ByRef.
    ''' </summary>
    Sub ResetPid(ByRef trackBarPowerValue As Integer)
        I = 0
        PreviousError = 0
        trackBarPowerValue = 0
    End Sub
End Class
