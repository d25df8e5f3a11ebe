''' <summary>
''' Computes two independent empirical coefficients from hull inputs, and the two methods share no
''' state with each other. Wm picks a tabulated factor by a nearest-neighbour lookup on a ratio of
''' its inputs and feeds Fn times that factor into a quartic. It then adds one minus the sum of
''' three regression terms built from hull ratios and a log-based friction coefficient. Wm
''' overwrites the shared array FOC.Tempo on every call and reads FOC.Gravitacy and FOC.Visc, so
''' those two must be set before it runs. Ei chains three piecewise stages (a cubic in Beam/Draft, a
''' blend across the Wake band, a blend across the LBP band) and finishes with a linear rescale.
''' </summary>
Public Class Wake

    ''' <summary>
    ''' All parameters are Object, so each arithmetic step is resolved at run time, and the result
    ''' is narrowed to Single.
    ''' </summary>
    Function Wm(BM As Object, Dm As Object, WSurf As Object, LWL As Object, CB As Object, CP As Object, LCB As Object, Fn As Object, Dprop As Object) As Single
        Dim C11, C8, C9, Cv, Cp1, vs, tableValue, ratio, midPoint As Single
        Dim Rn, Wp, Ws, Wss, cbLimit, Wpoly, oneMinusW As Single
        Dim count As Integer

        ' ReDim discards whatever FOC.Tempo held and reallocates it as 4 by 71. Only rows 1 to 41
        ' are filled, column 3 is all zero, and any other reader of FOC.Tempo sees this table
        ' after a call.
        ReDim FOC.Tempo(3, 70)
        FOC.Tempo(1, 1) = 1.4735 : FOC.Tempo(2, 1) = 0.91 : FOC.Tempo(3, 1) = 0
        FOC.Tempo(1, 2) = 1.7167 : FOC.Tempo(2, 2) = 1.8 : FOC.Tempo(3, 2) = 0
        FOC.Tempo(1, 3) = 1.7528 : FOC.Tempo(2, 3) = 1.3 : FOC.Tempo(3, 3) = 0
        FOC.Tempo(1, 4) = 1.756 : FOC.Tempo(2, 4) = 5 : FOC.Tempo(3, 4) = 0
        FOC.Tempo(1, 5) = 1.8549 : FOC.Tempo(2, 5) = 4.3 : FOC.Tempo(3, 5) = 0
        FOC.Tempo(1, 6) = 1.8575 : FOC.Tempo(2, 6) = 1.05 : FOC.Tempo(3, 6) = 0
        FOC.Tempo(1, 7) = 1.8695 : FOC.Tempo(2, 7) = 0.8 : FOC.Tempo(3, 7) = 0
        FOC.Tempo(1, 8) = 1.8704 : FOC.Tempo(2, 8) = 1.3 : FOC.Tempo(3, 8) = 0
        FOC.Tempo(1, 9) = 1.8785 : FOC.Tempo(2, 9) = 1.15 : FOC.Tempo(3, 9) = 0
        FOC.Tempo(1, 10) = 2 : FOC.Tempo(2, 10) = 5.05 : FOC.Tempo(3, 10) = 0
        FOC.Tempo(1, 11) = 2.0167 : FOC.Tempo(2, 11) = 0.85 : FOC.Tempo(3, 11) = 0
        FOC.Tempo(1, 12) = 2.0358 : FOC.Tempo(2, 12) = 1 : FOC.Tempo(3, 12) = 0
        FOC.Tempo(1, 13) = 2.0406 : FOC.Tempo(2, 13) = 0.15 : FOC.Tempo(3, 13) = 0
        FOC.Tempo(1, 14) = 2.0407 : FOC.Tempo(2, 14) = 0.6 : FOC.Tempo(3, 14) = 0
        FOC.Tempo(1, 15) = 2.0408 : FOC.Tempo(2, 15) = 1 : FOC.Tempo(3, 15) = 0
        FOC.Tempo(1, 16) = 2.065 : FOC.Tempo(2, 16) = 0.96 : FOC.Tempo(3, 16) = 0
        FOC.Tempo(1, 17) = 2.1836 : FOC.Tempo(2, 17) = 4.5 : FOC.Tempo(3, 17) = 0
        FOC.Tempo(1, 18) = 2.2039 : FOC.Tempo(2, 18) = 0.5 : FOC.Tempo(3, 18) = 0
        FOC.Tempo(1, 19) = 2.2108 : FOC.Tempo(2, 19) = 1 : FOC.Tempo(3, 19) = 0
        FOC.Tempo(1, 20) = 2.2116 : FOC.Tempo(2, 20) = 1.3 : FOC.Tempo(3, 20) = 0
        FOC.Tempo(1, 21) = 2.2521 : FOC.Tempo(2, 21) = 4.7 : FOC.Tempo(3, 21) = 0
        FOC.Tempo(1, 22) = 2.2553 : FOC.Tempo(2, 22) = 4 : FOC.Tempo(3, 22) = 0
        FOC.Tempo(1, 23) = 2.2556 : FOC.Tempo(2, 23) = 5 : FOC.Tempo(3, 23) = 0
        FOC.Tempo(1, 24) = 2.2584 : FOC.Tempo(2, 24) = 2.65 : FOC.Tempo(3, 24) = 0
        FOC.Tempo(1, 25) = 2.3116 : FOC.Tempo(2, 25) = 5.3 : FOC.Tempo(3, 25) = 0
        FOC.Tempo(1, 26) = 2.32 : FOC.Tempo(2, 26) = 15 : FOC.Tempo(3, 26) = 0
        FOC.Tempo(1, 27) = 2.3322 : FOC.Tempo(2, 27) = 23 : FOC.Tempo(3, 27) = 0
        FOC.Tempo(1, 28) = 2.4096 : FOC.Tempo(2, 28) = 2 : FOC.Tempo(3, 28) = 0
        FOC.Tempo(1, 29) = 2.415 : FOC.Tempo(2, 29) = 4 : FOC.Tempo(3, 29) = 0
        FOC.Tempo(1, 30) = 2.4215 : FOC.Tempo(2, 30) = 6.5 : FOC.Tempo(3, 30) = 0
        FOC.Tempo(1, 31) = 2.4282 : FOC.Tempo(2, 31) = 6.45 : FOC.Tempo(3, 31) = 0
        FOC.Tempo(1, 32) = 2.4302 : FOC.Tempo(2, 32) = 4.05 : FOC.Tempo(3, 32) = 0
        FOC.Tempo(1, 33) = 2.4336 : FOC.Tempo(2, 33) = 16.5 : FOC.Tempo(3, 33) = 0
        FOC.Tempo(1, 34) = 2.4363 : FOC.Tempo(2, 34) = 6.8 : FOC.Tempo(3, 34) = 0
        FOC.Tempo(1, 35) = 2.4392 : FOC.Tempo(2, 35) = 6 : FOC.Tempo(3, 35) = 0
        FOC.Tempo(1, 36) = 2.4538 : FOC.Tempo(2, 36) = 4.7 : FOC.Tempo(3, 36) = 0
        FOC.Tempo(1, 37) = 2.4726 : FOC.Tempo(2, 37) = 1.87 : FOC.Tempo(3, 37) = 0
        FOC.Tempo(1, 38) = 2.6896 : FOC.Tempo(2, 38) = 1.5 : FOC.Tempo(3, 38) = 0
        FOC.Tempo(1, 39) = 2.8011 : FOC.Tempo(2, 39) = 3.97 : FOC.Tempo(3, 39) = 0
        FOC.Tempo(1, 40) = 2.8046 : FOC.Tempo(2, 40) = 4.1 : FOC.Tempo(3, 40) = 0
        FOC.Tempo(1, 41) = 2.9183 : FOC.Tempo(2, 41) = 5.55 : FOC.Tempo(3, 41) = 0

        ' Evaluated left to right as (BM / Dm) * CB.
        ratio = BM / Dm * CB

        ' Column 1 is in ascending order, so counting the entries not above ratio gives the index
        ' of the last such entry. For ratio 2.04, rows 1 to 12 qualify (2.0358 ≤ 2.04 < 2.0406),
        ' so count is 12.
        count = 0
        For row As Integer = 1 To 41
            If FOC.Tempo(1, row) <= ratio Then
                count = count + 1
            End If
        Next
        ' A ratio below the first key or at or beyond the last key is clamped to the end row's
        ' column-2 value.
        If count = 0 Then
            tableValue = FOC.Tempo(2, 1)
        ElseIf count = 41 Then
            tableValue = FOC.Tempo(2, count)
        Else
            ' Takes the column-2 value of whichever neighbouring key is nearer. For ratio 2.04 the
            ' midpoint is 0.5 * (2.0406 + 2.0358) = 2.0382, and since 2.04 is above it, row 13 is
            ' used, giving 0.15.
            midPoint = 0.5 * (FOC.Tempo(1, count + 1) + FOC.Tempo(1, count))

            If ratio < midPoint Then
                tableValue = FOC.Tempo(2, count)
            ElseIf ratio > midPoint Then
                tableValue = FOC.Tempo(2, count + 1)
            End If

        End If


        vs = Fn * tableValue

        Wpoly = -0.0033 * vs ^ 4 + 0.0402 * vs ^ 3 - 0.1886 * vs ^ 2 + 0.4295 * vs - 0.1867

        ' Rn grows with Fn and with LWL to the power 1.5, and it is divided by the viscosity held
        ' in FOC.
        Rn = Fn * LWL * (LWL * FOC.Gravitacy) ^ 0.5 / FOC.Visc '(m2/s)
        ' The base-10 logarithm is taken as the ratio of natural logarithms.
        Cv = 0.075 / (Math.Log(Rn) / Math.Log(10) - 2) ^ 2
        Cp1 = 1.45 * CP - 0.315 - 0.00225 * LCB

        ' The two forms agree at BM/Dm = 5, where the second gives WSurf * 10 / (LWL * Dprop * 2),
        ' the same as the first.
        If BM / Dm < 5 Then
            C8 = BM * WSurf / (LWL * Dprop * Dm)
        Else
            C8 = WSurf * (7 * BM / Dm - 25) / (LWL * Dprop * (BM / Dm - 3))
        End If

        ' This is continuous at 28, where 32 - 16/4 = 28. Above that, C9 rises slowly toward 32,
        ' for example C8 = 30 gives 29.33.
        If C8 < 28 Then
            C9 = C8
        Else
            C9 = 32 - 16 / (C8 - 24)
        End If

        ' This is continuous at 2, where 0.08333333 * 8 + 1.33333 = 2.0.
        If Dm / Dprop < 2 Then
            C11 = Dm / Dprop
        Else
            C11 = 0.08333333 * (Dm / Dprop) ^ 3 + 1.33333
        End If

        ' The limit steps from 0.95 to 0.96 once CB passes 0.85. CB = 0.85 gives Wss = 0.11434 /
        ' 0.10 = 1.143.
        If CB > 0.85 Then
            cbLimit = 0.96
        Else
            cbLimit = 0.95
        End If

        Wp = C9 * Cv * (LWL / Dm) * (0.0661875 + 1.21756 * C11 * ((Cv / (1 - Cp1)))) 'Major party of Wp / Wp_taylor and KCS

        Ws = 0.24558 * (BM / (LWL * (1 - Cp1))) ^ 0.5 - 0.09726 / (0.95 - CP) 'Major party of Ws / Ws_taylor
        Wss = 0.11434 / (cbLimit - CB) 'Major party of Wss / WsteadySS

        ' The three terms are subtracted together from 1 and then added to the quartic, so the
        ' result is Wpoly + 1 - Wp - Ws - Wss.
        oneMinusW = 1 - (Wp + Ws + Wss)
        Return Wpoly + oneMinusW

    End Function
    ''' <summary>
    ''' Parameters are Object, so the comparisons and arithmetic are late-bound. A Beam/Draft
    ''' outside 2.1 to 5.91, a Wake outside 0.3 to 0.85, or an LBP outside 80 to 350 leaves the
    ''' matching intermediate at its default of 0.
    ''' </summary>
    Function Ei(LBP As Object, Beam As Object, Draft As Object, Wake As Object) As Single
        Dim wx, W, wx2, Wx3, WakeValue As Single
        'Calculate initial Wtheta / Cts / ŋt0
        If Beam / Draft >= 2.1 And Beam / Draft < 4.0 Then
            WakeValue = 3.7669 * (Beam / Draft) ^ 3 - 40.127 * (Beam / Draft) ^ 2 + 144.13 * (Beam / Draft) - 159.56
        ElseIf Beam / Draft >= 4.0 And Beam / Draft < 5.91 Then
            ' The two cubics meet at Beam/Draft = 4, where each evaluates to about 16.0.
            WakeValue = -0.486 * (Beam / Draft) ^ 3 + 7.2844 * (Beam / Draft) ^ 2 - 32.791 * (Beam / Draft) + 61.739
        End If
        'Calculate starting and ending limit of theta / Cts based on spec ŋt. for plot
        If Wake <= 0.85 And Wake > 0.8 Then
            ' Each Wake band is 0.05 wide. Dividing by -0.05 and subtracting is the same as
            ' blending linearly from wx at the band's upper edge to wx2 at its lower edge. For
            ' example, Wake 0.825 with WakeValue 16 gives wx 15.33 and wx2 22.2, so W is 18.77.
            wx = 10 + 0.3333 * WakeValue
            wx2 = 0.45 * WakeValue + 15
            W = wx - (wx2 - wx) * (0.85 - Wake) / -0.05
        ElseIf Wake <= 0.8 And Wake > 0.75 Then
            wx = 0.45 * WakeValue + 15
            wx2 = 0.6 * WakeValue + 20
            W = wx - (wx2 - wx) * (0.8 - Wake) / -0.05
        ElseIf Wake <= 0.75 And Wake > 0.7 Then
            wx = 0.6 * WakeValue + 20
            wx2 = 0.8 * WakeValue + 26
            W = wx - (wx2 - wx) * (0.75 - Wake) / -0.05
        ElseIf Wake <= 0.7 And Wake > 0.65 Then
            wx = 0.8 * WakeValue + 26
            wx2 = 1.0333 * WakeValue + 33
            W = wx - (wx2 - wx) * (0.7 - Wake) / -0.05
        ElseIf Wake <= 0.65 And Wake > 0.6 Then
            wx = 1.0333 * WakeValue + 33
            wx2 = 1.3 * WakeValue + 40
            W = wx - (wx2 - wx) * (0.65 - Wake) / -0.05
        ElseIf Wake <= 0.6 And Wake > 0.55 Then
            wx = 1.3 * WakeValue + 40
            wx2 = 1.6333 * WakeValue + 49
            W = wx - (wx2 - wx) * (0.6 - Wake) / -0.05
        ElseIf Wake <= 0.55 And Wake > 0.5 Then
            wx = 1.6333 * WakeValue + 49
            wx2 = 1.9333 * WakeValue + 60
            W = wx - (wx2 - wx) * (0.55 - Wake) / -0.05
        ElseIf Wake <= 0.5 And Wake > 0.45 Then
            wx = 1.9333 * WakeValue + 60
            wx2 = 2.3667 * WakeValue + 72
            W = wx - (wx2 - wx) * (0.5 - Wake) / -0.05
        ElseIf Wake <= 0.45 And Wake >= 0.4 Then
            ' The bands share edges, and the first branch that matches wins. So a Wake of exactly
            ' 0.4, 0.35 or 0.3 is handled by the band above it, using that band's wx2.
            wx = 2.3667 * WakeValue + 72
            wx2 = 2.9 * WakeValue + 90
            W = wx - (wx2 - wx) * (0.45 - Wake) / -0.05
        ElseIf Wake <= 0.4 And Wake >= 0.35 Then
            wx = 2.9 * WakeValue + 90
            wx2 = 4.5 * WakeValue + 112
            W = wx - (wx2 - wx) * (0.4 - Wake) / -0.05
        ElseIf Wake <= 0.35 And Wake >= 0.3 Then
            wx = 4.5 * WakeValue + 112
            wx2 = 5.84 * WakeValue + 147
            W = wx - (wx2 - wx) * (0.35 - Wake) / -0.05
        End If
        'Exterpolate the data for condition other than Cb. of spec indicated condition
        If LBP >= 80 And LBP < 90 Then
            ' Each LBP band blends linearly between the curve for its lower length (wx) and the
            ' curve for its upper length (wx2), by the fraction of the band covered. LBP 85 takes
            ' the midpoint of the two curves, and each band's upper curve is reused as the next
            ' band's lower curve.
            wx = 0.0009 * W ^ 2 + 0.3197 * W + 0.0826
            wx2 = 0.0009 * W ^ 2 + 0.3339 * W + 0.1964
            Wx3 = wx + (wx2 - wx) * (LBP - 80) / 10
        ElseIf LBP >= 90 And LBP < 100 Then
            wx = 0.0009 * W ^ 2 + 0.3339 * W + 0.1964
            wx2 = 0.001 * W ^ 2 + 0.3429 * W + 0.25
            Wx3 = wx + (wx2 - wx) * (LBP - 90) / 10
        ElseIf LBP >= 100 And LBP < 120 Then
            wx = 0.001 * W ^ 2 + 0.3429 * W + 0.25
            wx2 = 0.0011 * W ^ 2 + 0.3487 * W + 0.42
            Wx3 = wx + (wx2 - wx) * (LBP - 100) / 20
        ElseIf LBP >= 120 And LBP < 160 Then
            wx = 0.0011 * W ^ 2 + 0.3487 * W + 0.42
            wx2 = 0.0013 * W ^ 2 + 0.3725 * W + 0.4865
            Wx3 = wx + (wx2 - wx) * (LBP - 120) / 40
        ElseIf LBP >= 160 And LBP < 200 Then
            wx = 0.0013 * W ^ 2 + 0.3725 * W + 0.4865
            wx2 = 0.00000005 * W ^ 4 - 0.000006 * W ^ 3 + 0.0006 * W ^ 2 + 0.4758 * W + 0.0212
            Wx3 = wx + (wx2 - wx) * (LBP - 160) / 40
        ElseIf LBP >= 200 And LBP < 250 Then
            wx = 0.00000005 * W ^ 4 - 0.000006 * W ^ 3 + 0.0006 * W ^ 2 + 0.4758 * W + 0.0212
            wx2 = 0.00000009 * W ^ 4 - 0.00002 * W ^ 3 + 0.0019 * W ^ 2 + 0.4694 * W + 0.0234
            Wx3 = wx + (wx2 - wx) * (LBP - 200) / 50
        ElseIf LBP >= 250 And LBP < 300 Then
            wx = 0.00000009 * W ^ 4 - 0.00002 * W ^ 3 + 0.0019 * W ^ 2 + 0.4694 * W + 0.0234
            wx2 = 0.000000003 * W ^ 4 + 0.000008 * W ^ 3 - 0.0009 * W ^ 2 + 0.5709 * W + 0.0082
            Wx3 = wx + (wx2 - wx) * (LBP - 250) / 50
        ElseIf LBP >= 300 And LBP <= 350 Then
            wx = 0.000000003 * W ^ 4 + 0.000008 * W ^ 3 - 0.0009 * W ^ 2 + 0.5709 * W + 0.0082
            wx2 = 0.000000007 * W ^ 4 + 0.00001 * W ^ 3 - 0.0015 * W ^ 2 + 0.6152 * W + 0.0132
            Wx3 = wx + (wx2 - wx) * (LBP - 300) / 50
        End If
        ' This equals 0.95 + Wx3 / 200, so Wx3 = 10 gives 1.0.
        Return ((Wx3 / 20 * 0.1) + 0.95) 'Eta(t)
    End Function
End Class
