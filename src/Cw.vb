''' <summary>
''' Turns Par and Fn into one coefficient. A 52-entry table of ascending keys and values is written
''' into the shared array FOC.Tempo, the value whose key lies nearest Par is picked, and Fn times
''' that value is fed into a fixed quartic. The table is rebuilt on every call because other code,
''' such as Eta_R's correction, re-dimensions FOC.Tempo with its own data; whatever FOC.Tempo held
''' before is lost.
''' </summary>
Public Class Cw
    Public Function Cw(Par, Fn) As Single
        ' ReDim without Preserve discards the old contents, so row 0 and column 0 stay zero and
        ' row 3 holds only the zeros written below; row 3 is not read here.
        ReDim FOC.Tempo(3, 52)
        ' Row 1 holds keys in non-decreasing order and row 2 the value for each key; the counting
        ' lookup below depends on that order, so a new entry must go in sorted position. Columns
        ' 10 and 11 share key 0.1359, as do 20 and 21 at 0.2093.
        FOC.Tempo(1, 1) = 0.1017
        FOC.Tempo(2, 1) = 0.66
        FOC.Tempo(3, 1) = 0
        FOC.Tempo(1, 2) = 0.1082
        FOC.Tempo(2, 2) = 0.625
        FOC.Tempo(3, 2) = 0
        FOC.Tempo(1, 3) = 0.1136
        FOC.Tempo(2, 3) = 0.63
        FOC.Tempo(3, 3) = 0
        FOC.Tempo(1, 4) = 0.114
        FOC.Tempo(2, 4) = 0.665
        FOC.Tempo(3, 4) = 0
        FOC.Tempo(1, 5) = 0.115
        FOC.Tempo(2, 5) = 0.64
        FOC.Tempo(3, 5) = 0
        FOC.Tempo(1, 6) = 0.1152
        FOC.Tempo(2, 6) = 0.51
        FOC.Tempo(3, 6) = 0
        FOC.Tempo(1, 7) = 0.116
        FOC.Tempo(2, 7) = 0.57
        FOC.Tempo(3, 7) = 0
        FOC.Tempo(1, 8) = 0.12857
        FOC.Tempo(2, 8) = 0.65
        FOC.Tempo(3, 8) = 0
        FOC.Tempo(1, 9) = 0.1302
        FOC.Tempo(2, 9) = 0.85
        FOC.Tempo(3, 9) = 0
        FOC.Tempo(1, 10) = 0.1359
        FOC.Tempo(2, 10) = 0.6559
        FOC.Tempo(3, 10) = 0
        FOC.Tempo(1, 11) = 0.1359
        FOC.Tempo(2, 11) = 0.76
        FOC.Tempo(3, 11) = 0
        FOC.Tempo(1, 12) = 0.1416
        FOC.Tempo(2, 12) = 0.635
        FOC.Tempo(3, 12) = 0
        FOC.Tempo(1, 13) = 0.1519
        FOC.Tempo(2, 13) = 0.61
        FOC.Tempo(3, 13) = 0
        FOC.Tempo(1, 14) = 0.152
        FOC.Tempo(2, 14) = 0.7
        FOC.Tempo(3, 14) = 0
        FOC.Tempo(1, 15) = 0.1525
        FOC.Tempo(2, 15) = 0.65
        FOC.Tempo(3, 15) = 0
        FOC.Tempo(1, 16) = 0.1644
        FOC.Tempo(2, 16) = 0.75
        FOC.Tempo(3, 16) = 0
        FOC.Tempo(1, 17) = 0.1666
        FOC.Tempo(2, 17) = 0.73
        FOC.Tempo(3, 17) = 0
        FOC.Tempo(1, 18) = 0.1719
        FOC.Tempo(2, 18) = 0.86
        FOC.Tempo(3, 18) = 0
        FOC.Tempo(1, 19) = 0.18725
        FOC.Tempo(2, 19) = 0.68
        FOC.Tempo(3, 19) = 0
        FOC.Tempo(1, 20) = 0.2093
        FOC.Tempo(2, 20) = 0.8
        FOC.Tempo(3, 20) = 0
        FOC.Tempo(1, 21) = 0.2093
        FOC.Tempo(2, 21) = 0.805
        FOC.Tempo(3, 21) = 0
        FOC.Tempo(1, 22) = 0.2262
        FOC.Tempo(2, 22) = 0.86
        FOC.Tempo(3, 22) = 0
        FOC.Tempo(1, 23) = 0.2286
        FOC.Tempo(2, 23) = 0.91
        FOC.Tempo(3, 23) = 0
        FOC.Tempo(1, 24) = 0.2296
        FOC.Tempo(2, 24) = 0.912
        FOC.Tempo(3, 24) = 0
        FOC.Tempo(1, 25) = 0.2301
        FOC.Tempo(2, 25) = 0.97
        FOC.Tempo(3, 25) = 0
        FOC.Tempo(1, 26) = 0.2314
        FOC.Tempo(2, 26) = 0.84
        FOC.Tempo(3, 26) = 0
        FOC.Tempo(1, 27) = 0.23255
        FOC.Tempo(2, 27) = 0.92
        FOC.Tempo(3, 27) = 0
        FOC.Tempo(1, 28) = 0.2347
        FOC.Tempo(2, 28) = 0.8
        FOC.Tempo(3, 28) = 0
        FOC.Tempo(1, 29) = 0.2374
        FOC.Tempo(2, 29) = 0.821
        FOC.Tempo(3, 29) = 0
        FOC.Tempo(1, 30) = 0.2394
        FOC.Tempo(2, 30) = 0.86
        FOC.Tempo(3, 30) = 0
        FOC.Tempo(1, 31) = 0.2396
        FOC.Tempo(2, 31) = 0.92
        FOC.Tempo(3, 31) = 0
        FOC.Tempo(1, 32) = 0.2397
        FOC.Tempo(2, 32) = 0.84
        FOC.Tempo(3, 32) = 0
        FOC.Tempo(1, 33) = 0.2407
        FOC.Tempo(2, 33) = 0.89
        FOC.Tempo(3, 33) = 0
        FOC.Tempo(1, 34) = 0.2485
        FOC.Tempo(2, 34) = 0.95
        FOC.Tempo(3, 34) = 0
        FOC.Tempo(1, 35) = 0.2491
        FOC.Tempo(2, 35) = 0.81
        FOC.Tempo(3, 35) = 0
        FOC.Tempo(1, 36) = 0.2512
        FOC.Tempo(2, 36) = 1.01
        FOC.Tempo(3, 36) = 0
        FOC.Tempo(1, 37) = 0.2541
        FOC.Tempo(2, 37) = 1.05
        FOC.Tempo(3, 37) = 0
        FOC.Tempo(1, 38) = 0.2547
        FOC.Tempo(2, 38) = 1.11
        FOC.Tempo(3, 38) = 0
        FOC.Tempo(1, 39) = 0.2556
        FOC.Tempo(2, 39) = 0.855
        FOC.Tempo(3, 39) = 0
        FOC.Tempo(1, 40) = 0.261
        FOC.Tempo(2, 40) = 0.98
        FOC.Tempo(3, 40) = 0
        FOC.Tempo(1, 41) = 0.26166
        FOC.Tempo(2, 41) = 0.87
        FOC.Tempo(3, 41) = 0
        FOC.Tempo(1, 42) = 0.26337
        FOC.Tempo(2, 42) = 0.865
        FOC.Tempo(3, 42) = 0
        FOC.Tempo(1, 43) = 0.2685
        FOC.Tempo(2, 43) = 0.87
        FOC.Tempo(3, 43) = 0
        FOC.Tempo(1, 44) = 0.2795
        FOC.Tempo(2, 44) = 0.855
        FOC.Tempo(3, 44) = 0
        FOC.Tempo(1, 45) = 0.2823
        FOC.Tempo(2, 45) = 1
        FOC.Tempo(3, 45) = 0
        FOC.Tempo(1, 46) = 0.2836
        FOC.Tempo(2, 46) = 0.98
        FOC.Tempo(3, 46) = 0
        FOC.Tempo(1, 47) = 0.2864
        FOC.Tempo(2, 47) = 0.78
        FOC.Tempo(3, 47) = 0
        FOC.Tempo(1, 48) = 0.2944
        FOC.Tempo(2, 48) = 0.75
        FOC.Tempo(3, 48) = 0
        FOC.Tempo(1, 49) = 0.2948
        FOC.Tempo(2, 49) = 0.97
        FOC.Tempo(3, 49) = 0
        FOC.Tempo(1, 50) = 0.31894
        FOC.Tempo(2, 50) = 0.96
        FOC.Tempo(3, 50) = 0
        FOC.Tempo(1, 51) = 0.31964
        FOC.Tempo(2, 51) = 1.1
        FOC.Tempo(3, 51) = 0
        FOC.Tempo(1, 52) = 0.33603
        FOC.Tempo(2, 52) = 0.955
        FOC.Tempo(3, 52) = 0
        ' MYSP is a Single but serves as an array index; it only ever holds whole counts from the
        ' loop.
        Dim i, MYSP, Value, HALV As Single
        Dim y As Boolean
        Dim g As Integer
        MYSP = 0
        ' Because the keys are sorted, counting those at or below Par gives the column of the last
        ' such key; with equal keys the count lands on the later column, so Par = 0.1359 gives
        ' MYSP = 11.
        For g = 1 To 52
            y = FOC.Tempo(1, g) <= Par
            If y Then
                MYSP = MYSP + 1
            End If
        Next g
        ' Par from 0.1017 up to just below 0.1082 counts one key and takes 0.66 directly, without
        ' the midpoint test.
        y = MYSP = 1
        If y Then
            Value = FOC.Tempo(2, MYSP)
        Else
            ' Par at or above 0.33603 counts all 52 keys and takes the last value, since there is
            ' no column 53 to compare with.
            y = MYSP = 52
            If y Then
                Value = FOC.Tempo(2, MYSP)
            Else
                ' Between key MYSP and key MYSP+1 the midpoint picks the nearer key's value, not
                ' an interpolation. Example: Par = 0.2 counts 19 keys; HALV = 0.5*(0.2093+0.18725)
                ' = 0.198275, Par is above it, so Value = 0.8 from column 20.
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
        i = Fn * Value
        ' Continuing with Fn = 0.25: i = 0.2, the terms are -0.0080077 + 0.0262088 - 0.025936 +
        ' 0.0105 - 0.0015, so Cw is about 0.001265.
        Cw = -5.0048 * i ^ 4 + 3.2761 * i ^ 3 - 0.6484 * i ^ 2 + 0.0525 * i - 0.0015
    End Function
End Class
