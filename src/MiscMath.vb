''' <summary>
''' Builds a bell-shaped array whose values peak at 1 in the middle and fall off towards both ends,
''' and sums any array's values, so a curve from the first function can be totalled by the second.
''' </summary>
Module MiscMath
    Public Function GetGaussCurve(ByVal curveArrayLength As Integer) As Double()
        Dim result(curveArrayLength - 1) As Double
        Dim a, b, c As Double

        a = 1               'the maximum of the Gauss curve
        ' The centre lies midway between the first and last index, so the curve is symmetric.
        b = curveArrayLength / 2 - 0.5    'expectation
        c = b           'variance

        'Gauss function
        For x As Integer = 0 To result.Length - 1
            ' With a = 1 this is e^-((x - b)^2 / (2c^2)); for length 4, b = c = 1.5, so indices 0
            ' and 3 give about 0.61 and indices 1 and 2 about 0.95.
            result(x) = (a * Math.E) ^ -(((x - b) ^ 2) / (2 * c ^ 2))
        Next

        Return result
    End Function
    Public Function GetGaussCurveFactor(ByVal curve As Double()) As Double
        Dim sum As Double = 0

        For I As Integer = 0 To curve.Length - 1
            sum += curve(I)
        Next

        ' An empty array gives 0.
        Return sum
    End Function


End Module
