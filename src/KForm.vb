''' <summary>
''' Computes a single-precision hull coefficient from the principal dimensions passed in. The first
''' step finds the row of a 55-row table whose key is the last one not above Par. The second step
''' computes the ratio c = Dm/LWL and uses it to pick one of three expressions. The third step
''' scales that expression by power terms built from BM/BT, CP and LCB. The parameters have no
''' declared type, so all arithmetic is resolved at run time.
''' </summary>
Public Class KForm

    Function KForm(ByVal Par, ByVal BM, ByVal Dm, ByVal LWL, ByVal CP, ByVal LCB) As Single

        '-------DATOS PARA EXTRAPOLACIÓN-------'
        ReDim Tempo(3, 70)

        ' Column 1 holds keys in ascending order, column 2 holds the value for each row, and
        ' column 3 is zero in every row; rows 56 to 70 stay zero after the ReDim.
        Tempo(1, 1) = 0.7079 : Tempo(2, 1) = -0.0716 : Tempo(3, 1) = 0
        Tempo(1, 2) = 1.155 : Tempo(2, 2) = 0.0334 : Tempo(3, 2) = 0
        Tempo(1, 3) = 1.4735 : Tempo(2, 3) = 0.1267 : Tempo(3, 3) = 0
        Tempo(1, 4) = 1.5703 : Tempo(2, 4) = 0.1501 : Tempo(3, 4) = 0
        Tempo(1, 5) = 1.7167 : Tempo(2, 5) = -0.1138 : Tempo(3, 5) = 0
        Tempo(1, 6) = 1.7528 : Tempo(2, 6) = -0.1097 : Tempo(3, 6) = 0
        Tempo(1, 7) = 1.756 : Tempo(2, 7) = 0.1419 : Tempo(3, 7) = 0
        Tempo(1, 8) = 1.8549 : Tempo(2, 8) = -0.0953 : Tempo(3, 8) = 0
        Tempo(1, 9) = 1.8575 : Tempo(2, 9) = -0.0165 : Tempo(3, 9) = 0
        Tempo(1, 10) = 1.8695 : Tempo(2, 10) = 0.1355 : Tempo(3, 10) = 0
        Tempo(1, 11) = 1.8704 : Tempo(2, 11) = 0.0419 : Tempo(3, 11) = 0
        Tempo(1, 12) = 1.8785 : Tempo(2, 12) = 0.0997 : Tempo(3, 12) = 0
        Tempo(1, 13) = 1.997 : Tempo(2, 13) = 0.0129 : Tempo(3, 13) = 0
        Tempo(1, 14) = 2.0167 : Tempo(2, 14) = -0.0166 : Tempo(3, 14) = 0
        Tempo(1, 15) = 2.0358 : Tempo(2, 15) = -0.003 : Tempo(3, 15) = 0
        Tempo(1, 16) = 2.0406 : Tempo(2, 16) = 0.1502 : Tempo(3, 16) = 0
        Tempo(1, 17) = 2.0407 : Tempo(2, 17) = 0.0825 : Tempo(3, 17) = 0
        Tempo(1, 18) = 2.0408 : Tempo(2, 18) = 0.0379 : Tempo(3, 18) = 0
        Tempo(1, 19) = 2.065 : Tempo(2, 19) = -0.0407 : Tempo(3, 19) = 0
        Tempo(1, 20) = 2.1162 : Tempo(2, 20) = 0.105 : Tempo(3, 20) = 0
        Tempo(1, 21) = 2.1539 : Tempo(2, 21) = 0.0892 : Tempo(3, 21) = 0
        Tempo(1, 22) = 2.1836 : Tempo(2, 22) = 0.116 : Tempo(3, 22) = 0
        Tempo(1, 23) = 2.2039 : Tempo(2, 23) = 0.0387 : Tempo(3, 23) = 0
        Tempo(1, 24) = 2.2108 : Tempo(2, 24) = 0.2813 : Tempo(3, 24) = 0
        Tempo(1, 25) = 2.2116 : Tempo(2, 25) = 0.155 : Tempo(3, 25) = 0
        Tempo(1, 26) = 2.214 : Tempo(2, 26) = 0.2041 : Tempo(3, 26) = 0
        Tempo(1, 27) = 2.2151 : Tempo(2, 27) = 0.1442 : Tempo(3, 27) = 0
        Tempo(1, 28) = 2.216 : Tempo(2, 28) = 0.155 : Tempo(3, 28) = 0
        Tempo(1, 29) = 2.2168 : Tempo(2, 29) = 0.1043 : Tempo(3, 29) = 0
        Tempo(1, 30) = 2.2521 : Tempo(2, 30) = 0.1037 : Tempo(3, 30) = 0
        Tempo(1, 31) = 2.2553 : Tempo(2, 31) = -0.035 : Tempo(3, 31) = 0
        Tempo(1, 32) = 2.2556 : Tempo(2, 32) = -0.0395 : Tempo(3, 32) = 0
        Tempo(1, 33) = 2.2584 : Tempo(2, 33) = 0.1418 : Tempo(3, 33) = 0
        Tempo(1, 34) = 2.3116 : Tempo(2, 34) = 0.0615 : Tempo(3, 34) = 0
        Tempo(1, 35) = 2.32 : Tempo(2, 35) = 0.1229 : Tempo(3, 35) = 0
        Tempo(1, 36) = 2.3322 : Tempo(2, 36) = 0.0353 : Tempo(3, 36) = 0
        Tempo(1, 37) = 2.4096 : Tempo(2, 37) = 0.1953 : Tempo(3, 37) = 0
        Tempo(1, 38) = 2.415 : Tempo(2, 38) = 0.0589 : Tempo(3, 38) = 0
        Tempo(1, 39) = 2.4215 : Tempo(2, 39) = 0.0966 : Tempo(3, 39) = 0
        Tempo(1, 40) = 2.4282 : Tempo(2, 40) = 0.1258 : Tempo(3, 40) = 0
        Tempo(1, 41) = 2.4302 : Tempo(2, 41) = 0.154 : Tempo(3, 41) = 0
        Tempo(1, 42) = 2.4336 : Tempo(2, 42) = -0.0133 : Tempo(3, 42) = 0
        Tempo(1, 43) = 2.4363 : Tempo(2, 43) = 0.0561 : Tempo(3, 43) = 0
        Tempo(1, 44) = 2.4392 : Tempo(2, 44) = 0.0846 : Tempo(3, 44) = 0
        Tempo(1, 45) = 2.4538 : Tempo(2, 45) = 0.0781 : Tempo(3, 45) = 0
        Tempo(1, 46) = 2.4624 : Tempo(2, 46) = 0.2145 : Tempo(3, 46) = 0
        Tempo(1, 47) = 2.4726 : Tempo(2, 47) = 0.1677 : Tempo(3, 47) = 0
        Tempo(1, 48) = 2.6712 : Tempo(2, 48) = 0.0507 : Tempo(3, 48) = 0
        Tempo(1, 49) = 2.6896 : Tempo(2, 49) = 0.0335 : Tempo(3, 49) = 0
        Tempo(1, 50) = 2.7156 : Tempo(2, 50) = 0.0599 : Tempo(3, 50) = 0
        Tempo(1, 51) = 2.8011 : Tempo(2, 51) = 0.132 : Tempo(3, 51) = 0
        Tempo(1, 52) = 2.802 : Tempo(2, 52) = 0.1037 : Tempo(3, 52) = 0
        Tempo(1, 53) = 2.8046 : Tempo(2, 53) = 0.1194 : Tempo(3, 53) = 0
        Tempo(1, 54) = 2.9183 : Tempo(2, 54) = 0.1317 : Tempo(3, 54) = 0
        Tempo(1, 55) = 2.9444 : Tempo(2, 55) = -0.0411 : Tempo(3, 55) = 0


        Dim dat As Integer
        Dim Parr As Integer = 0
        Dim Q As Single
        ' Because the keys ascend, this count equals the index of the last key not above Par; for
        ' example, Par = 1.6 counts rows 1 to 4, so Parr = 4.
        For dat = 1 To 55
            If Tempo(1, dat) <= Par Then Parr = Parr + 1
        Next dat

        ' The end rows 1 and 55 have no following key to take a midpoint with, so they are read
        ' directly.
        If Parr = 1 Then Q = Tempo(2, Parr)
        If Parr = 55 Then Q = Tempo(2, Parr)
        If Parr <> 1 Then
            If Parr <> 55 Then
                Dim aMedio As Single
                ' aMedio is the midpoint between row Parr's key and the next key; both following
                ' branches read row Parr, so Q is that row's value on either side of the midpoint.
                aMedio = 0.5 * (Tempo(1, Parr + 1) + Tempo(1, Parr))
                If Par < aMedio Then Q = Tempo(2, Parr)
                If Par > aMedio Then Q = Tempo(2, Parr)
            End If
        End If

        ' VB names are case-insensitive, so the lowercase c assigned below is this C.
        Dim a, DA_Henry, b, BT, CV_Henry, CV_Ho, C As Single

        a = BM / LWL : c = Dm / LWL
        ' The denominator is zero when CP is 0.25. Example: CP = 0.6, LCB = -2 and LWL = 100 give
        ' b = -0.072/1.4 ≈ -0.0514 and BT ≈ 100 × 0.3486 ≈ 34.86.
        b = (0.06 * CP * LCB) / (4 * CP - 1)
        BT = LWL * ((1 - CP) + b)

        Dim A1, b1 As Single

        A1 = c ^ 0.2228446

        '-Henry-'
        DA_Henry = (48.2 * (c - 0.02) ^ 2.078 + 0.479948)

        ' DA_Henry is evaluated for every c but read only when 0.02 ≤ c ≤ 0.05; below 0.02 its
        ' base is negative and the power returns NaN, which this branch never reaches. The three
        ' pieces join at their borders: at c = 0.02, DA_Henry equals 0.479948, and at c = 0.05,
        ' both DA_Henry and A1 come to about 0.513.
        If c > 0.05 Then
            CV_Henry = A1
        ElseIf c < 0.02 Then
            CV_Henry = 0.479948
        Else : CV_Henry = DA_Henry
        End If

        ' Continuing the example with BM = 15, b1 ≈ 15/34.86 ≈ 0.430, and the last factor of CV_Ho
        ' uses 1 − 0.6 + 0.0225 × (−2) = 0.355.
        b1 = BM / BT

        '- Primera Fórmula de Holtrop -'
        CV_Ho = CV_Henry * (b1 ^ 0.92497) * (CP ^ (-0.521448)) * ((1 - CP + 0.0225 * LCB) ^ 0.6906)

        ' KForm is the implicit return variable and is 0 on entry, so the result is CV_Ho.
        If KForm = 0 Then
            KForm = CV_Ho + KForm
        Else : KForm = KForm
        End If

    End Function

End Class
