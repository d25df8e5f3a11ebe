''' <summary>
''' Computes Eta_R as a closed-form expression in an intermediate A, built from Cb, CP and Pd and
''' adjusted by CP and LCB, plus a table-driven correction. EtaCorrection writes a 46-entry sorted
''' table into the shared FOC.Tempo, picks the value whose key is nearest Par = (BM/DM)*Cb, and
''' turns Fn times that value into a linear term. The lookup follows the same count-then-midpoint
''' scheme as Cw.Cw, with its own table and an explicit case for Par below the first key.
''' </summary>
Public Class Eta_R
    Public Function Eta_R(Cb, CP, LCB, BM, DM, Pd, Fn) As Single
        Dim A As Single
        ' A grows with the square root of Cb*CP and with the square of Pd, so doubling Pd
        ' quadruples A.
        A = 0.18639 * (Cb * CP) ^ 0.5 * Pd ^ 2
        ' Example with Cb = CP = 0.6, LCB = 0, Pd = 1: A = 0.111834, the first bracket is 0.027965
        ' + 0.04452 + 0.977183 = 1.049668, times 0.5494*A gives 0.064494, plus 0.9591 gives
        ' 1.023594, and the factor 1.004376 yields about 1.02807 before the correction.
        Eta_R = ((0.027965163519999996 + 0.0742 * (CP - 0.0225 * LCB) + (0.1456 * A + 0.9609)) * 0.5494 * A + 0.9591) * (-0.4017 * A + 1.0493)
        ' EtaCorrection re-dimensions the shared FOC.Tempo, so any table Cw.Cw loaded there is gone
        ' after this call.
        Eta_R = Eta_R + EtaCorrection((BM / DM) * Cb, Fn)
    End Function

    Private Function EtaCorrection(Par, Fn) As Single
        ReDim FOC.Tempo(3, 70)
        ' Keys in row 1 are non-decreasing and must stay so for the count below to find a
        ' position; 1.87 repeats in columns 7 and 8 and 2.041 in 13 to 15, while row 2 values jump
        ' sharply, so nearby Par values can give very different corrections.
        FOC.Tempo(1, 1) = 1.473
        FOC.Tempo(2, 1) = 0.65
        FOC.Tempo(3, 1) = 0
        FOC.Tempo(1, 2) = 1.717
        FOC.Tempo(2, 2) = 1.12
        FOC.Tempo(3, 2) = 0
        FOC.Tempo(1, 3) = 1.753
        FOC.Tempo(2, 3) = 1.16
        FOC.Tempo(3, 3) = 0
        FOC.Tempo(1, 4) = 1.756
        FOC.Tempo(2, 4) = 1.2
        FOC.Tempo(3, 4) = 0
        FOC.Tempo(1, 5) = 1.8549
        FOC.Tempo(2, 5) = 1.01
        FOC.Tempo(3, 5) = 0
        FOC.Tempo(1, 6) = 1.857
        FOC.Tempo(2, 6) = 1.1
        FOC.Tempo(3, 6) = 0
        FOC.Tempo(1, 7) = 1.87
        FOC.Tempo(2, 7) = 0.8
        FOC.Tempo(3, 7) = 0
        FOC.Tempo(1, 8) = 1.87
        FOC.Tempo(2, 8) = 0.6
        FOC.Tempo(3, 8) = 0
        FOC.Tempo(1, 9) = 1.878
        FOC.Tempo(2, 9) = 0.6
        FOC.Tempo(3, 9) = 0
        FOC.Tempo(1, 10) = 2.0
        FOC.Tempo(2, 10) = -0.5
        FOC.Tempo(3, 10) = 0
        FOC.Tempo(1, 11) = 2.017
        FOC.Tempo(2, 11) = 0.95
        FOC.Tempo(3, 11) = 0
        FOC.Tempo(1, 12) = 2.036
        FOC.Tempo(2, 12) = 0.7
        FOC.Tempo(3, 12) = 0
        FOC.Tempo(1, 13) = 2.041
        FOC.Tempo(2, 13) = 0.7
        FOC.Tempo(3, 13) = 0
        FOC.Tempo(1, 14) = 2.041
        FOC.Tempo(2, 14) = 0.7
        FOC.Tempo(3, 14) = 0
        FOC.Tempo(1, 15) = 2.041
        FOC.Tempo(2, 15) = 0.7
        FOC.Tempo(3, 15) = 0
        FOC.Tempo(1, 16) = 2.065
        FOC.Tempo(2, 16) = 1.2
        FOC.Tempo(3, 16) = 0
        FOC.Tempo(1, 17) = 2.154
        FOC.Tempo(2, 17) = 3.3
        FOC.Tempo(3, 17) = 0
        FOC.Tempo(1, 18) = 2.184
        FOC.Tempo(2, 18) = 1.85
        FOC.Tempo(3, 18) = 0
        FOC.Tempo(1, 19) = 2.204
        FOC.Tempo(2, 19) = 0.72
        FOC.Tempo(3, 19) = 0
        FOC.Tempo(1, 20) = 2.211
        FOC.Tempo(2, 20) = 0.72
        FOC.Tempo(3, 20) = 0
        FOC.Tempo(1, 21) = 2.212
        FOC.Tempo(2, 21) = 0.72
        FOC.Tempo(3, 21) = 0
        FOC.Tempo(1, 22) = 2.214
        FOC.Tempo(2, 22) = 1.6
        FOC.Tempo(3, 22) = 0
        FOC.Tempo(1, 23) = 2.215
        FOC.Tempo(2, 23) = 2.0
        FOC.Tempo(3, 23) = 0
        FOC.Tempo(1, 24) = 2.216
        FOC.Tempo(2, 24) = 2.0
        FOC.Tempo(3, 24) = 0
        FOC.Tempo(1, 25) = 2.217
        FOC.Tempo(2, 25) = 1.5
        FOC.Tempo(3, 25) = 0
        FOC.Tempo(1, 26) = 2.252
        FOC.Tempo(2, 26) = 1.55
        FOC.Tempo(3, 26) = 0
        FOC.Tempo(1, 27) = 2.2553
        FOC.Tempo(2, 27) = 0.6
        FOC.Tempo(3, 27) = 0
        FOC.Tempo(1, 28) = 2.2556
        FOC.Tempo(2, 28) = 1.45
        FOC.Tempo(3, 28) = 0
        FOC.Tempo(1, 29) = 2.258
        FOC.Tempo(2, 29) = 3.1
        FOC.Tempo(3, 29) = 0
        FOC.Tempo(1, 30) = 2.312
        FOC.Tempo(2, 30) = 2.4
        FOC.Tempo(3, 30) = 0
        FOC.Tempo(1, 31) = 2.32
        FOC.Tempo(2, 31) = 1.6
        FOC.Tempo(3, 31) = 0
        FOC.Tempo(1, 32) = 2.332
        FOC.Tempo(2, 32) = 0.95
        FOC.Tempo(3, 32) = 0
        FOC.Tempo(1, 33) = 2.4096
        FOC.Tempo(2, 33) = 2.0
        FOC.Tempo(3, 33) = 0
        FOC.Tempo(1, 34) = 2.415
        FOC.Tempo(2, 34) = 2.0
        FOC.Tempo(3, 34) = 0
        FOC.Tempo(1, 35) = 2.423
        FOC.Tempo(2, 35) = 0.82
        FOC.Tempo(3, 35) = 0
        FOC.Tempo(1, 36) = 2.428
        FOC.Tempo(2, 36) = 0.8
        FOC.Tempo(3, 36) = 0
        FOC.Tempo(1, 37) = 2.43
        FOC.Tempo(2, 37) = 1.0
        FOC.Tempo(3, 37) = 0
        FOC.Tempo(1, 38) = 2.434
        FOC.Tempo(2, 38) = 1.1
        FOC.Tempo(3, 38) = 0
        FOC.Tempo(1, 39) = 2.436
        FOC.Tempo(2, 39) = 2.25
        FOC.Tempo(3, 39) = 0
        FOC.Tempo(1, 40) = 2.439
        FOC.Tempo(2, 40) = 1.2
        FOC.Tempo(3, 40) = 0
        FOC.Tempo(1, 41) = 2.454
        FOC.Tempo(2, 41) = 1.55
        FOC.Tempo(3, 41) = 0
        FOC.Tempo(1, 42) = 2.473
        FOC.Tempo(2, 42) = 2.2
        FOC.Tempo(3, 42) = 0
        FOC.Tempo(1, 43) = 2.6896
        FOC.Tempo(2, 43) = 0.8
        FOC.Tempo(3, 43) = 0
        FOC.Tempo(1, 44) = 2.801
        FOC.Tempo(2, 44) = 1.3
        FOC.Tempo(3, 44) = 0
        FOC.Tempo(1, 45) = 2.805
        FOC.Tempo(2, 45) = 2.7
        FOC.Tempo(3, 45) = 0
        FOC.Tempo(1, 46) = 2.918
        FOC.Tempo(2, 46) = 0.5
        FOC.Tempo(3, 46) = 0

        Dim Value As Single
        Dim i, MYSP As Integer
        Dim HALV As Single
        Dim pren As Single
        Dim y As Boolean
        MYSP = 0

        ' Counting keys at or below Par yields the last qualifying column; the bound 46 must match
        ' the number of entries filled above.
        For i = 1 To 46
            y = FOC.Tempo(1, i) <= Par
            If y Then
                MYSP = MYSP + 1
            End If
        Next
        ' Par below 1.473 takes 0.65 directly. Par >= 2.918 makes every key count and takes 0.5.
        y = MYSP = 0
        If y Then
            Value = FOC.Tempo(2, 1)
        Else
            y = MYSP = 46
            If y Then
                Value = FOC.Tempo(2, MYSP)
            Else
                ' Between two keys the midpoint picks the nearer one's value. Example: Par = 2.0
                ' counts 10 keys; HALV = 0.5*(2.017+2.0) = 2.0085, Par is below it, so Value =
                ' -0.5 from column 10.
                HALV = 0.5 * (FOC.Tempo(1, MYSP + 1) + FOC.Tempo(1, MYSP))
                y = Par < HALV
                If y Then
                    Value = FOC.Tempo(2, MYSP)
                End If
                y = Par > HALV
                If y Then
                    Value = FOC.Tempo(2, MYSP + 1)
                End If
            End If
        End If
        ' The result equals 0.219*Fn*Value - 0.0587. With Fn = 0.2 and Value = -0.5, pren = 0.1
        ' and the correction is -0.0219 - 0.0587 = -0.0806; a positive Value makes it rise with
        ' Fn.
        pren = -Fn * Value
        EtaCorrection = -0.219 * pren - 0.0587
    End Function

End Class
