' Evaluates two fixed polynomials in the four inputs AJ, A, r and Z and assigns the results to KT
' and KQ. Coefficients m0 to m85 are hard-coded, and a second set of weights, K and M, is chosen
' by whether Z equals 4. Each polynomial is built in two stages. First the terms are summed into
' small groups (KT0 to KT9, and m86 to m98). Then each group is scaled by its own K or M weight,
' and a constant offset is added.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Ship_Powering
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' All four inputs are Object, and Option Strict is Off, so every power and product below is
    ''' late-bound at run time. Each result is converted to Single only when it is stored into a
    ''' local.
    ''' </summary>
    Sub KtKq(ByVal AJ As Object, ByVal A As Object, ByVal r As Object, ByVal Z As Object, ByVal KT As Object, ByVal KQ As Object)

        ' m0 to m38 are the coefficients of the KT terms and m39 to m85 are the coefficients of
        ' the KQ terms. m86 to m98 hold the grouped KQ partial sums that are later weighted by M.
        Dim m0 As Single
        Dim m1 As Single
        Dim m2 As Single
        Dim m3 As Single
        Dim m4 As Single
        Dim m5 As Single
        Dim m6 As Single
        Dim m7 As Single
        Dim m8 As Single
        Dim m9 As Single
        Dim m10 As Single
        Dim m11 As Single
        Dim m12 As Single
        Dim m13 As Single
        Dim m14 As Single
        Dim m15 As Single
        Dim m16 As Single
        Dim m17 As Single
        Dim m18 As Single
        Dim m19 As Single
        Dim m20 As Single
        Dim m21 As Single
        Dim m22 As Single
        Dim m23 As Single
        Dim m24 As Single
        Dim m25 As Single
        Dim m26 As Single
        Dim m27 As Single
        Dim m28 As Single
        Dim m29 As Single
        Dim m30 As Single
        Dim m31 As Single
        Dim m32 As Single
        Dim m33 As Single
        Dim m34 As Single
        Dim m35 As Single
        Dim m36 As Single
        Dim m37 As Single
        Dim m38 As Single
        Dim m39 As Single
        Dim m40 As Single
        Dim m41 As Single
        Dim m42 As Single
        Dim m43 As Single
        Dim m44 As Single
        Dim m45 As Single
        Dim m46 As Single
        Dim m47 As Single
        Dim m48 As Single
        Dim m49 As Single
        Dim m50 As Single
        Dim m51 As Single
        Dim m52 As Single
        Dim m53 As Single
        Dim m54 As Single
        Dim m55 As Single
        Dim m56 As Single
        Dim m57 As Single
        Dim m58 As Single
        Dim m59 As Single
        Dim m60 As Single
        Dim m61 As Single
        Dim m62 As Single
        Dim m63 As Single
        Dim m64 As Single
        Dim m65 As Single
        Dim m66 As Single
        Dim m67 As Single
        Dim m68 As Single
        Dim m69 As Single
        Dim m70 As Single
        Dim m71 As Single
        Dim m72 As Single
        Dim m73 As Single
        Dim m74 As Single
        Dim m75 As Single
        Dim m76 As Single
        Dim m77 As Single
        Dim m78 As Single
        Dim m79 As Single
        Dim m80 As Single
        Dim m81 As Single
        Dim m82 As Single
        Dim m83 As Single
        Dim m84 As Single
        Dim m85 As Single
        Dim m86 As Single
        Dim m87 As Single
        Dim m88 As Single
        Dim m89 As Single
        Dim m90 As Single
        Dim m91 As Single
        Dim m92 As Single
        Dim m93 As Single
        Dim m94 As Single
        Dim m95 As Single
        Dim m96 As Single
        Dim m97 As Single
        Dim m98 As Single

        ' M and K are filled from index 1 upward, and index 0 is never read. M(1) and K(1) act as
        ' constant offsets, and the remaining slots weight the grouped partial sums in order.
        Dim M(14) As Single
        ' KT0 to KT9 are the grouped KT partial sums, weighted by K(2) to K(11). KT10 and KT11
        ' collect those weighted groups.
        Dim KT0, KT1, KT2, KT3, KT4, KT5 As Single
        Dim KT6, KT7, KT8, KT9, KT10, KT11 As Single


        ' KQ0 to KQ2 collect the M-weighted KQ groups before the final scaling.
        Dim KQ0, KQ1, KQ2 As Single


        Dim K(11) As Single


        ' Most coefficients are written as a value times 0.001. For example, m0 evaluates to
        ' 0.00880496 and m9 to 0.0143481.
        m0 = 8.80496 * 0.001
        m1 = -0.204554
        m2 = 0.166351
        m3 = 0.158114
        m4 = -0.147581
        m5 = -0.481497
        m6 = 0.415437
        m7 = 0.0144043
        m8 = -0.0530054


        m9 = 14.3481 * 0.001
        m10 = 60.6826 * 0.001
        m11 = -12.5894 * 0.001
        m12 = 10.9689 * 0.001
        m13 = -133.698 * 0.001
        m14 = 6.38407 * 0.001
        m15 = -1.32718 * 0.001
        m16 = 168.496 * 0.001
        m17 = -50.7214 * 0.001
        m18 = 85.4559 * 0.001
        m19 = -50.4475 * 0.001
        m20 = 10.465 * 0.001
        m21 = -6.48272 * 0.001
        m22 = -8.41728 * 0.001
        m23 = 16.8424 * 0.001
        m24 = -1.02296 * 0.001
        m25 = -31.7791 * 0.001
        m26 = 18.604 * 0.001
        m27 = -4.10798 * 0.001
        m28 = -0.606848 * 0.001
        m29 = -4.9819 * 0.001
        m30 = 2.5983 * 0.001
        m31 = -0.560528 * 0.001
        m32 = -1.63652 * 0.001
        m33 = -0.328787 * 0.001
        m34 = 0.116502 * 0.001
        m35 = 0.690904 * 0.001
        m36 = 4.21749 * 0.001
        m37 = 0.0565229 * 0.001
        m38 = -1.46564 * 0.001
        m39 = 3.79368 * 0.001
        m40 = 8.86523 * 0.001
        m41 = -32.241 * 0.001
        m42 = 3.44778 * 0.001
        m43 = -40.8811 * 0.001
        m44 = -108.009 * 0.001
        m45 = -88.5381 * 0.001
        m46 = 188.561 * 0.001
        m47 = -3.70871 * 0.001
        m48 = 5.13696 * 0.001
        m49 = 20.9449 * 0.001
        m50 = 4.74319 * 0.001
        m51 = -7.23408 * 0.001
        m52 = 4.38388 * 0.001
        m53 = -26.9403 * 0.001
        m54 = 55.8082 * 0.001
        m55 = 16.1886 * 0.001
        m56 = 3.18086 * 0.001
        m57 = 15.896 * 0.001
        m58 = 47.1729 * 0.001
        m59 = 19.6283 * 0.001
        m60 = -50.2782 * 0.001
        m61 = -30.055 * 0.001
        m62 = 41.7122 * 0.001
        m63 = -39.7722 * 0.001
        m64 = -3.50024 * 0.001
        m65 = -10.6854 * 0.001
        m66 = 1.10903 * 0.001
        m67 = -0.313912 * 0.001
        m68 = 3.5985 * 0.001
        m69 = -1.42121 * 0.001
        m70 = -3.83637 * 0.001
        m71 = 12.6803 * 0.001
        m72 = -3.18278 * 0.001
        m73 = 3.34268 * 0.001
        m74 = -1.83491 * 0.001
        m75 = 0.112451 * 0.001
        m76 = -0.0297228 * 0.001
        m77 = 0.269551 * 0.001
        m78 = 0.83265 * 0.001
        m79 = 1.55334 * 0.001
        m80 = 0.302683 * 0.001
        m81 = -0.1843 * 0.001
        m82 = -0.425399 * 0.001
        m83 = 0.0869243 * 0.001
        m84 = -0.4659 * 0.001
        m85 = 0.0554194 * 0.001


        ' A Z of exactly 4 selects the first weight set. It also sets M(1) to 0, so KQ then has no
        ' constant offset.
        If Z = 4 Then

            K(1) = -0.0067
            K(2) = 1.0727
            K(3) = 1.0017
            K(4) = 0.4832
            K(5) = 1.1619
            K(6) = 3.5311
            K(7) = 0.772
            K(8) = 0.461
            K(9) = 2.3757
            K(10) = -1.0338
            K(11) = 0.8702

            M(1) = 0
            M(2) = 0.983
            M(3) = 0.9559
            M(4) = 0.6248
            M(5) = 1.0212
            M(6) = 0.9198
            M(7) = 0.9775
            M(8) = 0.8219
            M(9) = 1.0588
            M(10) = 0.763
            M(11) = 1.2671
            M(12) = -0.0779
            M(13) = 1.9678
            M(14) = -0.1522

        End If

        ' Any Z other than 4 selects the second set, including other integers or fractional
        ' values. Because this test is the exact complement of the one above, a numeric Z fills K
        ' and M exactly once.
        If Z <> 4 Then

            K(1) = 0.0184
            K(2) = 1.16
            K(3) = 1.0346
            K(4) = 1.7627
            K(5) = 0.9584
            K(6) = 0.5172
            K(7) = 1.608
            K(8) = 0.8459
            K(9) = 2.3885
            K(10) = 1.1459
            K(11) = 2.9313

            M(1) = 0.0014
            M(2) = 1.0491
            M(3) = 0.975
            M(4) = 0.8167
            M(5) = 0.671
            M(6) = 0.766
            M(7) = 1.4149
            M(8) = 0.8329
            M(9) = 1.1053
            M(10) = 0.8904
            M(11) = 2.4744
            M(12) = 0.847
            M(13) = 1.4163
            M(14) = 0.2673

        End If


        ' Each m86 to m98 line sums a few monomials. Within them, AJ appears up to the cube, r as
        ' powers 1, 2, 3 or 6, and A and Z up to the square. With AJ, r and A all 0, only m39
        ' survives here, giving m86 = 0.00379368.
        m86 = m39 + m40 * (AJ ^ 2) + m41 * AJ * r + m42 * (r ^ 2) + m43 * r * A + m44 * AJ * r * A
        m87 = m45 * ((AJ ^ 2) * r * A) + m46 * ((r ^ 2) * A) + m47 * AJ * Z + m48 * r * Z + m49 * AJ * r * Z
        m88 = m50 * (AJ ^ 2) * r * Z + m51 * (AJ ^ 2) * A * Z + m52 * AJ * r * A * Z + m53 * (r ^ 2) * A * Z
        m89 = m54 * (AJ ^ 3) * A + m55 * (r ^ 3) * A + m56 * AJ * (r ^ 3) * A + m57 * (A ^ 2)
        m90 = m58 * AJ * (A ^ 2) + m59 * (AJ ^ 3) * (A ^ 2) + m60 * r * (A ^ 2) + m61 * (AJ ^ 3) * r * (A ^ 2)
        m91 = m62 * (AJ ^ 2) * (r ^ 2) * (A ^ 2) + m63 * (r ^ 3) * (A ^ 2) + m64 * (r ^ 6) * (A ^ 2)
        m92 = m65 * (AJ ^ 3) * Z + m66 * (AJ ^ 3) * (r ^ 3) * Z + m67 * (r ^ 6) * Z + m68 * (AJ ^ 3) * A * Z
        m93 = m69 * (r ^ 6) * A * Z + m70 * AJ * (A ^ 2) * Z + m71 * (r ^ 2) * (A ^ 2) * Z
        m94 = m72 * (AJ ^ 2) * (r ^ 3) * (A ^ 2) * Z + m73 * (r ^ 6) * (A ^ 2) * Z + m74 * AJ * r * (Z ^ 2)
        m95 = m75 * (AJ ^ 3) * (r ^ 2) * (Z ^ 2) + m76 * (AJ ^ 3) * (r ^ 6) * (Z ^ 2) + m77 * AJ * A * (Z ^ 2)
        m96 = m78 * (AJ ^ 2) * A * (Z ^ 2) + m79 * (r ^ 2) * A * (Z ^ 2) + m80 * (r ^ 6) * A * (Z ^ 2)
        m97 = m81 * (A ^ 2) * (Z ^ 2) + m82 * (r ^ 3) * (A ^ 2) * (Z ^ 2) + m83 * (AJ ^ 3) * (r ^ 3) * (A ^ 2) * (Z ^ 2)
        m98 = m84 * (r ^ 6) * (A ^ 2) * (Z ^ 2) + m85 * AJ * (r ^ 6) * (A ^ 2) * (Z ^ 2)


        ' Each grouped sum is multiplied by its own M weight. M(1) is added unweighted, so KQ0
        ' carries the constant offset.
        KQ0 = M(1) + M(2) * m86 + M(3) * m87 + M(4) * m88 + M(5) * m89 + M(6) * m90

        ' M(7) to M(11) weight groups m91 to m95, in order.
        KQ1 = M(7) * m91 + M(8) * m92 + M(9) * m93 + M(10) * m94 + M(11) * m95

        ' M(12) to M(14) weight the last three groups, m96 to m98.
        KQ2 = M(12) * m96 + M(13) * m97 + M(14) * m98


        ' The weighted sum is scaled by 10. For example, a combined KQ0 + KQ1 + KQ2 of 0.025 gives
        ' KQ = 0.25.
        KQ = 10 * (KQ0 + KQ1 + KQ2)


        ' Builds the KT groups the same way as the KQ groups, using m0 to m38. With AJ = r = A = 0
        ' and Z = 4, KT0 = m0 = 0.00880496 and KT1 = m7 × 4 = 0.0576172. Every later group is zero
        ' except KT6 = m28 × 16 = −0.00970957.
        KT0 = m0 + m1 * AJ + m2 * r + m3 * (r ^ 2) + m4 * (AJ ^ 2) * A + m5 * AJ * r * A
        KT1 = m6 * (r ^ 2) * A + m7 * Z + m8 * (AJ ^ 2) * Z + m9 * r * Z + m10 * AJ * r * Z
        KT2 = m11 * A * Z + m12 * AJ * A * Z + m13 * (r ^ 3) + m14 * (r ^ 6) + m15 * (AJ ^ 2) * (r ^ 6)
        KT3 = m16 * (AJ ^ 3) * A + m17 * (A ^ 2) + m18 * (AJ ^ 2) * (A ^ 2) + m19 * (AJ ^ 3) * (A ^ 2)
        KT4 = m20 * AJ * (r ^ 6) * (A ^ 2) + m21 * (AJ ^ 2) * (r ^ 6) * (A ^ 2) + m22 * (r ^ 3) * Z
        KT5 = m23 * AJ * (r ^ 3) * Z + m24 * (AJ ^ 3) * (r ^ 3) * Z + m25 * (r ^ 3) * A * Z
        KT6 = m26 * AJ * (A ^ 2) * Z + m27 * (r ^ 2) * (A ^ 2) * Z + m28 * (Z ^ 2) + m29 * AJ * (Z ^ 2)
        KT7 = m30 * (AJ ^ 2) * (Z ^ 2) + m31 * (AJ ^ 3) * (Z ^ 2) + m32 * AJ * (r ^ 2) * (Z ^ 2)
        KT8 = m33 * AJ * (r ^ 6) * (Z ^ 2) + m34 * (AJ ^ 2) * (r ^ 6) * (Z ^ 2) + m35 * A * (Z ^ 2)
        KT9 = m36 * (r ^ 3) * A * (Z ^ 2) + m37 * (AJ ^ 3) * (r ^ 6) * A * (Z ^ 2) + m38 * (r ^ 3) * (A ^ 2) * (Z ^ 2)


        ' Continuing that example: KT10 = −0.0067 + 1.0727 × 0.00880496 + 1.0017 × 0.0576172 ≈
        ' 0.06046.
        KT10 = K(1) + K(2) * KT0 + K(3) * KT1 + K(4) * KT2 + K(5) * KT3 + K(6) * KT4

        ' In the same example, only K(8) × KT6 is nonzero, so KT11 = 0.461 × −0.00970957 ≈
        ' −0.00448.
        KT11 = K(7) * KT5 + K(8) * KT6 + K(9) * KT7 + K(10) * KT8 + K(11) * KT9


        ' Unlike KQ, the KT sum is not rescaled. For the example inputs it comes to about 0.0560.
        KT = KT10 + KT11


    End Sub

End Class
