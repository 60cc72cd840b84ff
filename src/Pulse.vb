''' <summary>
''' Makes an on/off decision on each call: the result is True only while the actual temperature is
''' below the target. It keeps the last error and a call counter in public fields, and clears its
''' stored error state on any call where the counter is 0.
''' </summary>
Public Class Pulse
    Public PreviousError As Double
    Public ErrorDecreaseDelay As Integer
    Public ErrorDecreaseFactor As Double
    Public TotalRunningTime As Integer
    Public Result As Boolean

    Function PulseControl(ByVal actualTemperature As Double, ByVal targetTemperature As Double) As Boolean

        ' Setting TotalRunningTime back to 0 from outside makes the next call start fresh.
        If TotalRunningTime = 0 Then
            PreviousError = 0
            ErrorDecreaseDelay = 0
            ErrorDecreaseFactor = 0
        End If

        Dim [Error] As Double
        [Error] = targetTemperature - actualTemperature

        ' An error of exactly 0 counts as off; target 20 and actual 19.5 give 0.5, so True.
        If [Error] > 0 Then
            Result = True
        Else
            Result = False
        End If


        PreviousError = [Error]
        TotalRunningTime += 1

        Return Result
    End Function
End Class
