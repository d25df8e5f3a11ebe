''' <summary>
''' Returns the frictional resistance coefficient solving the Schoenherr relation 0.242/√Cf =
''' log10(Re·Cf) by Newton iteration from 0.001 until steps fall below 1e-9, with Re =
''' Vm·Lppm/FOC.Visc.
''' </summary>
Public Class Cfk


    Function Cfk(ByVal Vm, ByVal Lppm) As Single
        Dim Re As Single
        Dim i As Integer
        Re = Vm * Lppm / FOC.Visc
        i = 0
        Dim X0, A, fnx, fdx, Dif As Single
        X0 = 0.001
        Dif = 1
        Do While Dif > 0.000000001
            fnx = (0.242 / X0 ^ 0.5) - System.Math.Log(X0 * Re) / System.Math.Log(10)
            fdx = (-0.121 * X0 ^ (-1.5) - 1 / System.Math.Log(10) / X0)
            A = -fnx / fdx + X0
            Dif = System.Math.Abs(A - X0)
            X0 = A
            i = i + 1
        Loop
        Cfk = A
    End Function

End Class
