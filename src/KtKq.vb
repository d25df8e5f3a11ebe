''' <summary>
''' Evaluates two fixed-coefficient polynomials in the four inputs AJ, A, r and z, and combines
''' their results into a ratio. Kq and Kt each sum coefficient-times-monomial terms into groups P1,
''' P2 and so on, then weight each group by a factor table. The table is picked only by whether z
''' equals 4, so z is both a polynomial variable and a table switch. Kq returns its sum times 10, Kt
''' returns its sum unscaled, and Etao takes both results as arguments. No state is shared between
''' calls, so the methods can run in any order.
''' </summary>
Public Class KtKq

    ''' <summary>
    ''' The parameters have no As clause, so they are Object and arithmetic on them is late bound;
    ''' powers come back as Double and are narrowed when stored in the Single variables.
    ''' </summary>
    Public Function Kq(ByVal AJ, ByVal A, ByVal r, ByVal z) As Single

        ' Only indices 1 to 14 are filled and read; index 0 stays zero and is never used.
        Dim C10K(14) As Single
        Dim c, e, f, g, i, j, k As Single 'Kq
        Dim q, al, aw, bf, bg, bh, bi, bj As Single

        Dim m, n, o, p, s, x, y, ab, af, ag As Single
        Dim ah, ai, aj1, ak, am, an, ao, ap, aq, ar As Single
        Dim [as], at, au, av, ax, ay, az, ba, bb As Single
        Dim bc, bd, be As Single

        c = 0.00379368
        q = 0.00886523
        al = -0.032241
        aw = 0.00344778
        bf = -0.0408811
        bg = -0.108009
        bh = -0.0885381
        bi = 0.188561
        bj = -0.00370871

        e = 0.00513696
        f = 0.0209449
        g = 0.00474319
        i = -0.00723408
        j = 0.00438388
        k = -0.0269403

        m = 0.0558082
        n = 0.0161886
        o = 0.00318086
        p = 0.015896
        s = 0.0471729
        x = 0.0196283
        y = -0.0502782
        ab = -0.030055
        af = 0.0417122
        ag = -0.0397722

        ah = -0.00350024
        ai = -0.0106854
        aj1 = 0.00110903
        ak = -0.000313912
        am = 0.0035985
        an = -0.00142121
        ao = -0.00383637
        ap = 0.0126803
        aq = -0.00318278
        ar = 0.00334268

        [as] = -0.00183491
        at = 0.000112451
        au = -0.0000297228
        av = 0.000269551
        ax = 0.00083265
        ay = 0.00155334
        az = 0.000302683
        ba = -0.0001843
        bb = -0.000425399

        bc = 0.0000869243
        bd = -0.0004659
        be = 0.0000554194


        ' Only a z exactly equal to 4 selects this table; any other value, such as 3 or 4.5, falls
        ' to the second table below.
        If (z = 4) Then
            C10K(1) = 0
            C10K(2) = 0.9808
            C10K(3) = 0.9549
            C10K(4) = 0.6151
            C10K(5) = 1.0019
            C10K(6) = 0.8984
            C10K(7) = 0.9994
            C10K(8) = 0.8156
            C10K(9) = 1.0528
            C10K(10) = 0.7661
            C10K(11) = 1.4104
            C10K(12) = -0.0938
            C10K(13) = 1.9971
            C10K(14) = -0.2263
        End If

        If (z <> 4) Then
            C10K(1) = 0.0014
            C10K(2) = 1.0491
            C10K(3) = 0.975
            C10K(4) = 0.8167
            C10K(5) = 0.671
            C10K(6) = 0.766
            C10K(7) = 1.4149
            C10K(8) = 0.8329
            C10K(9) = 1.1053
            C10K(10) = 0.8904
            C10K(11) = 2.4744
            C10K(12) = 0.847
            C10K(13) = 1.4163
            C10K(14) = 0.2673
        End If

        Dim P1, P2, P3, P4, P5, P6, P7, P8, P9, P10, P11, P12, P13 As Single
        Dim T1, T2, T3 As Single

        ' Group Pn is weighted by C10K(n+1) in the sums below, so adding or removing a group means
        ' shifting the whole weight table to match.
        P1 = c + (q * (AJ ^ 2)) + (al * AJ * r) + (aw * r ^ 2) + (bf * r * A) + (bg * AJ * r * A)
        P2 = bh * (AJ ^ 2 * r * A) + bi * (r ^ 2 * A) + bj * AJ * z + e * r * z + f * AJ * r * z
        P3 = g * AJ ^ 2 * r * z + i * AJ ^ 2 * A * z + j * AJ * r * A * z + k * r ^ 2 * A * z
        P4 = m * AJ ^ 3 * A + n * r ^ 3 * A + o * AJ * r ^ 3 * A + p * A ^ 2
        P5 = s * AJ * A ^ 2 + x * AJ ^ 3 * A ^ 2 + y * r * A ^ 2 + ab * AJ ^ 3 * r * A ^ 2
        P6 = af * AJ ^ 2 * r ^ 2 * A ^ 2 + ag * r ^ 3 * A ^ 2 + ah * r ^ 6 * A ^ 2
        P7 = ai * AJ ^ 3 * z + aj1 * AJ ^ 3 * r ^ 3 * z + ak * r ^ 6 * z + am * AJ ^ 3 * A * z
        P8 = an * r ^ 6 * A * z + ao * AJ * A ^ 2 * z + ap * r ^ 2 * A ^ 2 * z
        P9 = aq * AJ ^ 2 * r ^ 3 * A ^ 2 * z + ar * r ^ 6 * A ^ 2 * z + [as] * AJ * r * z ^ 2
        P10 = at * AJ ^ 3 * r ^ 2 * z ^ 2 + au * AJ ^ 3 * r ^ 6 * z ^ 2 + av * AJ * A * z ^ 2
        P11 = ax * AJ ^ 2 * A * z ^ 2 + ay * r ^ 2 * A * z ^ 2 + az * r ^ 6 * A * z ^ 2
        P12 = ba * A ^ 2 * z ^ 2 + bb * r ^ 3 * A ^ 2 * z ^ 2 + bc * AJ ^ 3 * r ^ 3 * A ^ 2 * z ^ 2
        P13 = bd * r ^ 6 * A ^ 2 * z ^ 2 + be * AJ * r ^ 6 * A ^ 2 * z ^ 2

        ' C10K(1) is a constant offset. Example: with all inputs zero, only c survives in P1 and
        ' the second table applies, giving 0.0014 + 1.0491*0.00379368 ≈ 0.00538, which Kq returns
        ' as about 0.0538.
        T1 = C10K(1) + C10K(2) * P1 + C10K(3) * P2 + C10K(4) * P3 + C10K(5) * P4 + C10K(6) * P5
        T2 = C10K(7) * P6 + C10K(8) * P7 + C10K(9) * P8 + C10K(10) * P9 + C10K(11) * P10
        T3 = C10K(12) * P11 + C10K(13) * P12 + C10K(14) * P13

        ' Assigning to Kq sets the function's implicit return value, but the explicit Return below
        ' replaces it with ten times this sum.
        Kq = T1 + T2 + T3

        Return 10 * Kq

    End Function

    ''' <summary>
    ''' Built like Kq, with ten groups and eleven weights, but it has its own coefficient values and
    ''' monomials (for example, first-power AJ and r terms), and it returns its sum without the
    ''' factor of 10.
    ''' </summary>
    Public Function Kt(ByVal AJ, ByVal A, ByVal r, ByVal z) As Single

        Dim C10K(11) As Single
        Dim c, e, f, g, i, j, k As Single 'Kt
        Dim q, al, aw, bf, bg, bh, bi, bj As Single

        Dim m, n, o, p, s, x, y, ab, af, ag As Single
        Dim ah, ai, aj1, ak, am, an, ao, ap, aq, ar As Single
        Dim [as], at, au, av As Single


        c = 0.00880496
        q = -0.204554
        al = 0.166351
        aw = 0.158114
        bf = -0.147581
        bg = -0.481497
        bh = 0.415437
        bi = 0.0144043
        bj = -0.0530054

        e = 0.0143481
        f = 0.0606826
        g = -0.0125894
        i = 0.0109689
        j = -0.133698
        k = 0.00638407

        m = -0.00132718
        n = 0.168496
        o = -0.0507214
        p = 0.0854559
        s = -0.0504475
        x = 0.010465
        y = -0.00648272
        ab = -0.00841728
        af = 0.0168424
        ag = -0.00102296

        ah = -0.0317791
        ai = 0.018604
        aj1 = -0.00410798
        ak = -0.000606848
        am = -0.0049819
        an = 0.0025983
        ao = -0.000560528
        ap = -0.00163652
        aq = -0.000328787
        ar = 0.000116502

        [as] = 0.000690904
        at = 0.00421749
        au = 0.0000565229
        av = -0.00146564


        ' The same rule as in Kq applies: only z exactly 4 uses this table; every other z uses the
        ' next one.
        If (z = 4) Then
            C10K(1) = -0.007
            C10K(2) = 1.0755
            C10K(3) = 0.9965
            C10K(4) = 0.4814
            C10K(5) = 1.1686
            C10K(6) = 3.575
            C10K(7) = 0.7728
            C10K(8) = 0.4332
            C10K(9) = 2.2888
            C10K(10) = 2.2888
            C10K(11) = 0.9255
        End If

        If (z <> 4) Then
            C10K(1) = 0.0184
            C10K(2) = 1.16
            C10K(3) = 1.0346
            C10K(4) = 1.7627
            C10K(5) = 0.9584
            C10K(6) = 0.5172
            C10K(7) = 1.608
            C10K(8) = 0.8459
            C10K(9) = 2.3885
            C10K(10) = 1.1459
            C10K(11) = 2.9313
        End If


        Dim P1, P2, P3, P4, P5, P6, P7, P8, P9, P10 As Single
        Dim T1, T2 As Single

        P1 = c + q * AJ + al * r + aw * r ^ 2 + bf * AJ ^ 2 * A + bg * AJ * r * A
        P2 = bh * r ^ 2 * A + bi * z + bj * AJ ^ 2 * z + e * r * z + f * AJ * r * z
        P3 = g * A * z + i * AJ * A * z + j * r ^ 3 + k * r ^ 6 + m * AJ ^ 2 * r ^ 6
        P4 = n * AJ ^ 3 * A + o * A ^ 2 + p * AJ ^ 2 * A ^ 2 + s * AJ ^ 3 * A ^ 2
        P5 = x * AJ * r ^ 6 * A ^ 2 + y * AJ ^ 2 * r ^ 6 * A ^ 2 + ab * r ^ 3 * z
        P6 = af * AJ * r ^ 3 * z + ag * AJ ^ 3 * r ^ 3 * z + ah * r ^ 3 * A * z
        P7 = ai * AJ * A ^ 2 * z + aj1 * r ^ 2 * A ^ 2 * z + ak * z ^ 2 + am * AJ * z ^ 2
        P8 = an * AJ ^ 2 * z ^ 2 + ao * AJ ^ 3 * z ^ 2 + ap * AJ * r ^ 2 * z ^ 2
        P9 = aq * AJ * r ^ 6 * z ^ 2 + ar * AJ ^ 2 * r ^ 6 * z ^ 2 + [as] * A * z ^ 2
        P10 = at * r ^ 3 * A * z ^ 2 + au * AJ ^ 3 * r ^ 6 * A * z ^ 2 + av * r ^ 3 * A ^ 2 * z ^ 2

        ' Example: with all inputs zero and the second table, T1 = 0.0184 + 1.16*0.00880496 ≈
        ' 0.0286, and every term in T2 is zero.
        T1 = C10K(1) + C10K(2) * P1 + C10K(3) * P2 + C10K(4) * P3 + C10K(5) * P4 + C10K(6) * P5
        T2 = C10K(7) * P6 + C10K(8) * P7 + C10K(9) * P8 + C10K(10) * P9 + C10K(11) * P10

        Return T1 + T2

    End Function

    ''' <summary>
    ''' Inside this method, Kt and Kq are the parameters and hide the class methods of the same
    ''' names; both are only read, so ByRef changes nothing for the caller.
    ''' </summary>
    Public Function Etao(ByVal AJ, ByRef Kt, ByRef Kq) As Single

        ' 6.283185 equals 2π to six decimals. If Kq receives the Kq method's output, which already
        ' carries a factor of 10, the leading 10 here cancels it. Example: AJ 0.5, Kt 0.2, Kq 0.3
        ' gives 10*(0.1/1.884956) ≈ 0.5305.
        Return 10 * ((AJ * Kt) / (6.283185 * Kq))

    End Function

End Class
