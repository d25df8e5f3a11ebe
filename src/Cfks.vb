Public Class Cfks

    Function Cfks(ByVal Rn, ByVal K_Form) As Single
        Dim fnx, X0, fdx, Xn1, Dif As Single

        Dim i As Integer
        i = 0
        X0 = 0.001
        Dif = 1
        Do While Dif > 0.000000001
            ' Same Newton iteration as Cfk.Cfk, except Rn is passed in directly rather than computed
            ' from speed and length.
            fnx = (0.242 / X0 ^ 0.5) - System.Math.Log(X0 * Rn) / System.Math.Log(10)
            fdx = (-0.121 * X0 ^ (-1.5) - 1 / System.Math.Log(10) / X0)
            Xn1 = -fnx / fdx + X0
            Dif = System.Math.Abs(Xn1 - X0)
            X0 = Xn1
            i = i + 1
        Loop
        ' Scales by the form factor. Example: K_Form = 0.2 and Cf = 0.002 give 0.0024.
        Cfks = (1.0 + K_Form) * X0
    End Function


End Class
