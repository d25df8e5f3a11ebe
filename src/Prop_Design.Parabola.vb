Option Strict Off
Option Explicit On
Partial Public Class Prop_Design

    Sub PARA(ByVal A1 As Object, ByVal A2 As Object, ByVal A3 As Object, ByVal B1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByRef X As Object, ByRef Y As Object, ByVal k As Object)
        '========================================================================================================================================
        ' Purpose:          CURVE FITTING
        '    A SECOND ORDER CURVE IS FITTED THROUGH THE THREE POINTS
        '    (A1, B1), (A2, B2) AND (A3, B3).
        '
        ' Dictionary of Local Variables
        ' ----------------------------------------------------------------------------
        Dim C As Single
        Dim D As Single
        Dim E As Single
        Dim f As Single
        Dim m As Single
        Dim N As Single
        Dim I As Single
        Dim J As Single
        '-------------------------------------------------------------------------------

        ' COEFFICIENTS OF THE CURVE ARE CALCULATED.
        ' THE EQUATION IS Y = E*X*X + F*X + J.
        C = A2 - A1
        D = A3 - A1
        ' Repeated A values make C, D or M zero, so the divisions below give infinity or NaN, not
        ' an error.
        m = (A2 - A3) * C * D
        N = (b3 - B1) * C
        I = (b2 - B1) * D
        ' Example: (0,0), (1,1), (2,4) give E = 1, F = 0, J = 0, so Y = X*X.
        E = (I - N) / m
        f = (b2 - B1) / C - (A1 + A2) * E
        J = B1 - ((E * A1 + f) * A1)

        ' K = 1 evaluates Y; any other K solves for X.
        If (k = 1) Then
            GoTo Label_77
        ElseIf (k < 1) Or (k > 1) Then
            GoTo Label_78
        End If

Label_77:
        ' THE EQUATION IS SOLVED FOR Y WHEN X IS GIVEN.
        Y = E * X * X + f * X + J
        Exit Sub

Label_78:
        ' THE EQUATION IS SOLVED FOR X WHEN Y IS GIVEN.
        X = (-f - ((f * f - 4.0 * E * (J - Y)) ^ 0.5)) / (2.0 * E)
    End Sub
End Class
