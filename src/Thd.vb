''' <summary>
''' Computes a factor from hull dimensions, propeller diameter and Fn. Thd forms par from Bm, Dm and
''' Cb and passes it with Fn to the private TdCal, which returns its term through a ByRef argument.
''' Thd then adds one minus a ratio of power-law terms built from Bm/LWL, the root of Bm*Dm over
''' Dia, and Cp with LCB. TdCal rebuilds a 46-point table on every call, interpolates it linearly at
''' par and scales the result by Fn. No state is kept between calls.
''' </summary>
Public Class Thd

    ''This function calculates the Thrust Deduction Factor thd
    ''Input variables:
    ''Bm=maximum cross-sectional area of ship breadthe
    ''Dm=average shipt draught
    ''Cb=block coefficient
    ''LWL=length of ship
    ''Cp=length of block coefficient
    ''LCB=percentage of the longitudinal center of buoyancy of the length of ship
    ''Dia=propeller diameter
    ''Fn= froud number
    ''Output variable 1
    ''thd= thrust deduction factor
    Function Thd(ByVal Bm, ByVal Dm, ByVal Cb, ByVal LWL, ByVal Cp, ByVal LCB, ByVal Dia, ByVal Fn) As Single
        Dim par, K, Td, B, Ct, Ten As Single

        ' Division and multiplication run left to right, so this is (Bm/Dm)*Cb; e.g. Bm=20, Dm=10,
        ' Cb=0.7 gives par=1.4.
        par = Bm / Dm * Cb      ''average cross-seccional area
        ' TdCal writes Td through its ByRef argument, so this call must come before Td is read on
        ' the last line.
        TdCal(par, Fn, Td)      '''''''Td must be calculated with TDCal sub for the specific average cross-sectional area

        If LWL / Bm > 5.2 Then      ''dimensionless coefficient B K
            K = Bm / LWL
        Else
            K = 0.25 - 0.003328402 / (Bm / LWL - 0.134615385)
        End If

        ' Fractional power of Bm/LWL; e.g. Bm/LWL=0.1 gives 0.1^0.28956≈0.5134, so B≈0.1284.
        B = 0.25014 * (Bm / LWL) ^ 0.28956
        Ct = ((Bm * Dm) ^ 0.5 / Dia) ^ 0.192
        ' The base must be positive: a negative base with this fractional exponent gives NaN, and
        ' a zero base makes Ten zero, so the division below yields infinity.
        Ten = (1 - Cp + 0.0225 * LCB) ^ 0.01762
        ' Td is added on top of 1 - B*Ct/Ten, so TdCal's term shifts the result directly.
        Thd = Td + (1 - B * Ct / Ten)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub TdCal(ByVal Par, ByVal Fn, ByRef TdFact)
        Dim Final, We As Single

        ReDim Tempo(3, 70)

        Tempo(1, 1) = 1.47348
        Tempo(2, 1) = 1.15
        Tempo(3, 1) = 0
        Tempo(1, 2) = 1.71672
        Tempo(2, 2) = 1.45
        Tempo(3, 2) = 0
        Tempo(1, 3) = 1.75275
        Tempo(2, 3) = 1.6
        Tempo(3, 3) = 0
        Tempo(1, 4) = 1.75603
        Tempo(2, 4) = 2
        Tempo(3, 4) = 0
        Tempo(1, 5) = 1.85493
        Tempo(2, 5) = 1.25
        Tempo(3, 5) = 0
        Tempo(1, 6) = 1.85746
        Tempo(2, 6) = 0.91
        Tempo(3, 6) = 0
        Tempo(1, 7) = 1.86954
        Tempo(2, 7) = 0.7
        Tempo(3, 7) = 0
        Tempo(1, 8) = 1.87041
        Tempo(2, 8) = 0.85
        Tempo(3, 8) = 0
        Tempo(1, 9) = 1.87848
        Tempo(2, 9) = 0.87
        Tempo(3, 9) = 0
        Tempo(1, 10) = 2
        Tempo(2, 10) = 0.24
        Tempo(3, 10) = 0
        Tempo(1, 11) = 2.01671
        Tempo(2, 11) = 1.2
        Tempo(3, 11) = 0
        Tempo(1, 12) = 2.03576
        Tempo(2, 12) = 0.25
        Tempo(3, 12) = 0
        Tempo(1, 13) = 2.04061
        Tempo(2, 13) = 0.8
        Tempo(3, 13) = 0
        Tempo(1, 14) = 2.04071
        Tempo(2, 14) = 0.8
        Tempo(3, 14) = 0
        Tempo(1, 15) = 2.04082
        Tempo(2, 15) = 0.8
        Tempo(3, 15) = 0
        Tempo(1, 16) = 2.06502
        Tempo(2, 16) = 1.05
        Tempo(3, 16) = 0
        Tempo(1, 17) = 2.15394
        Tempo(2, 17) = 2.65
        Tempo(3, 17) = 0
        Tempo(1, 18) = 2.18363
        Tempo(2, 18) = 3.5
        Tempo(3, 18) = 0
        Tempo(1, 19) = 2.20386
        Tempo(2, 19) = 0.9
        Tempo(3, 19) = 0
        Tempo(1, 20) = 2.21077
        Tempo(2, 20) = 0.85
        Tempo(3, 20) = 0
        Tempo(1, 21) = 2.21156
        Tempo(2, 21) = 0.95
        Tempo(3, 21) = 0
        Tempo(1, 22) = 2.21402
        Tempo(2, 22) = 1.8
        Tempo(3, 22) = 0
        Tempo(1, 23) = 2.21513
        Tempo(2, 23) = 2.5
        Tempo(3, 23) = 0
        Tempo(1, 24) = 2.21595
        Tempo(2, 24) = 1.6
        Tempo(3, 24) = 0
        Tempo(1, 25) = 2.21678
        Tempo(2, 25) = 1.4
        Tempo(3, 25) = 0
        Tempo(1, 26) = 2.25212
        Tempo(2, 26) = 2.3
        Tempo(3, 26) = 0
        Tempo(1, 27) = 2.25531
        Tempo(2, 27) = 1.35
        Tempo(3, 27) = 0
        Tempo(1, 28) = 2.25559
        Tempo(2, 28) = 2.1
        Tempo(3, 28) = 0
        Tempo(1, 29) = 2.25836
        Tempo(2, 29) = 1.45
        Tempo(3, 29) = 0
        Tempo(1, 30) = 2.31155
        Tempo(2, 30) = 1.45
        Tempo(3, 30) = 0
        Tempo(1, 31) = 2.32
        Tempo(2, 31) = 2.9
        Tempo(3, 31) = 0
        Tempo(1, 32) = 2.33224
        Tempo(2, 32) = 2.5
        Tempo(3, 32) = 0
        Tempo(1, 33) = 2.40955
        Tempo(2, 33) = 3.1
        Tempo(3, 33) = 0
        Tempo(1, 34) = 2.41496
        Tempo(2, 34) = 2.3
        Tempo(3, 34) = 0
        Tempo(1, 35) = 2.42152
        Tempo(2, 35) = -0.6
        Tempo(3, 35) = 0
        Tempo(1, 36) = 2.42819
        Tempo(2, 36) = -0.7
        Tempo(3, 36) = 0
        Tempo(1, 37) = 2.43022
        Tempo(2, 37) = 1.5
        Tempo(3, 37) = 0
        Tempo(1, 38) = 2.43356
        Tempo(2, 38) = 2.3
        Tempo(3, 38) = 0
        Tempo(1, 39) = 2.43629
        Tempo(2, 39) = -0.35
        Tempo(3, 39) = 0
        Tempo(1, 40) = 2.43916
        Tempo(2, 40) = 1.25
        Tempo(3, 40) = 0
        Tempo(1, 41) = 2.45382
        Tempo(2, 41) = 0.7
        Tempo(3, 41) = 0
        Tempo(1, 42) = 2.4726
        Tempo(2, 42) = 2.4
        Tempo(3, 42) = 0
        Tempo(1, 43) = 2.68962
        Tempo(2, 43) = 0.7
        Tempo(3, 43) = 0
        Tempo(1, 44) = 2.80115
        Tempo(2, 44) = 2.25
        Tempo(3, 44) = 0
        Tempo(1, 45) = 2.80459
        Tempo(2, 45) = 1.7
        Tempo(3, 45) = 0
        Tempo(1, 46) = 2.91829
        Tempo(2, 46) = 2.3
        Tempo(3, 46) = 0

        Dim H = 0
        ' The bound 46 must equal the number of filled columns, or the zero columns left by ReDim
        ' would be counted as keys.
        For I = 1 To 46
            ' Because keys are ascending, the count H is the index of the last key not above Par.
            If Tempo(1, I) <= Par Then
                H = H + 1
            End If
        Next I

        ' Par below the first key takes the first table value.
        If H = 0 Then
            We = Tempo(2, 1)
        ElseIf H = 46 Then
            ' Par at or above the last key takes the last value; there is no extrapolation.
            We = Tempo(2, H)
        Else
            ' Linear interpolation between columns H and H+1; e.g. Par=1.6 gives H=1 and
            ' We=1.15+(0.12652/0.24324)*0.3≈1.3060.
            We = Tempo(2, H) + (Par - Tempo(1, H)) / (Tempo(1, H + 1) - Tempo(1, H)) * (Tempo(2, H + 1) - Tempo(2, H))
        End If

        ' We is negated and scaled by Fn, so Fn=0 reduces TdFact to the constant 0.0853.
        Final = -Fn * We
        ' Continuing the example with Fn=0.2: Final≈-0.2612, so
        ' TdFact≈0.3117*-0.2612+0.0853≈0.0039.
        TdFact = 0.3117 * Final + 0.0853
    End Sub
End Class
