Public Class Interpolation

    ''' <summary>
    ''' Fits the second-order curve through (AEAGraph(i), AEAReqGraph(i)), i = 1 to 3, and returns
    ''' the area ratio at which the required ratio equals the ratio itself.
    ''' </summary>
    Public Function InterpolationAE(ByVal AEAGraph, ByVal AEAReqGraph) As Single
        Dim E, F, J As Double
        Fit(AEAGraph, AEAReqGraph, E, F, J)
        ' Roots of E*X^2 + (F - 1)*X + J = 0; the one nearest the middle point is taken.
        If Math.Abs(E) < 0.000000001 Then Return -J / (F - 1)
        Dim root As Double = Math.Sqrt(Math.Max(0, (F - 1) ^ 2 - 4 * E * J))
        Dim x1 As Double = (-(F - 1) + root) / (2 * E)
        Dim x2 As Double = (-(F - 1) - root) / (2 * E)
        If Math.Abs(x1 - AEAGraph(2)) <= Math.Abs(x2 - AEAGraph(2)) Then Return x1 Else Return x2
    End Function

    ''' <summary>
    ''' Returns y at AE on the second-order curve through (AEAGraph(i), yGraph(i)), i = 1 to 3.
    ''' </summary>
    Public Function InterpolationABCDF(ByVal AEAGraph, ByVal yGraph, ByVal AE) As Single
        Dim E, F, J As Double
        Fit(AEAGraph, yGraph, E, F, J)
        Return E * AE * AE + F * AE + J
    End Function

    ''' <summary>
    ''' The coefficients of Y = E*X*X + F*X + J, as Prop_Design.PARA works them out.
    ''' </summary>
    Private Sub Fit(ByVal A As Object, ByVal B As Object, ByRef E As Double, ByRef F As Double, ByRef J As Double)
        Dim C As Double = A(2) - A(1)
        Dim D As Double = A(3) - A(1)
        E = ((B(2) - B(1)) * D - (B(3) - B(1)) * C) / ((A(2) - A(3)) * C * D)
        F = (B(2) - B(1)) / C - (A(1) + A(2)) * E
        J = B(1) - ((E * A(1) + F) * A(1))
    End Sub
End Class
