''' <summary>
''' Tracks how fast an error shrinks: GetSlope turns two successive errors into a ratio, and
''' GetSlopeDecrease compares two such ratios. Each caches its latest result for the read-only
''' properties. The caller must keep the previous slope and pass it back in, then hand the decrease
''' to PredictSlopeEndMoment.
''' </summary>
Public Class Predictor
    Private _CurrentSlope As Double
    Private _PreviousSlope As Double
    Private _SlopeDecrease As Double
    Private _TotalRunningTime As Integer

    Function GetSlope(ByVal currentError As Double, ByVal previousError As Double) As Double
        ' A ratio above 1 means the error shrank, e.g. previous 4 and current 2 give 2; a zero
        ' current error gives Infinity or NaN rather than an exception.
        _CurrentSlope = previousError / currentError
        Return _CurrentSlope
    End Function

    Function GetSlopeDecrease(ByVal currentSlope As Double, ByVal previousSlope As Double) As Double
        ' Positive when the ratio fell since the last step, e.g. slopes 2 then 1.5 give 0.5.
        _SlopeDecrease = previousSlope - currentSlope
        Return _SlopeDecrease
    End Function

    Function PredictSlopeEndMoment(ByVal slopeDecrease As Double, ByVal time As Integer) As Integer
        Dim EndMoment As Double

        ' A positive decrease and a zero decrease both return the time passed in unchanged.
        If slopeDecrease > 0 Then
            EndMoment = time
        End If

        If slopeDecrease < 0 Then
        End If

        If slopeDecrease = 0 Then
            EndMoment = time
        End If

        Return EndMoment
    End Function

    Function PredictOvershootMoment(ByVal slopeDecrease As Double) As Integer
        Dim OvershootMoment As Integer


        Return OvershootMoment
    End Function

    ''' <summary>
    ''' Returns the result of the last GetSlope call, or 0 before any call.
    ''' </summary>
    ReadOnly Property CurrentSlope
        Get
            Return _CurrentSlope
        End Get
    End Property

    ReadOnly Property SlopeDecrease
        Get
            Return _SlopeDecrease
        End Get
    End Property

    ''' <summary>
    ''' Only this setter changes it; no method in the class advances it.
    ''' </summary>
    Property TotalRunningTime
        Get
            Return _TotalRunningTime
        End Get
        Set(ByVal value)
            _TotalRunningTime = value
        End Set
    End Property
End Class
