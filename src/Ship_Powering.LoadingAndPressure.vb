' Computes chordwise loading and surface pressure coefficients for blade sections, and integrates
' source-induced sums, on a grid of i0 spanwise sections by j0 chordwise points. All routines
' address flat arrays by (i-1)*j0+j, section by section. CalGaij turns gamn into chordwise loading
' gaij through two matrix products, and CalCPress reads a gaij of that layout along with gamn,
' geometry and velocity arrays to fill cppl and cpmi. accwn and acrsi3 either overwrite or add
' integrated sums into fint0, as isu selects. Results return through array arguments, whose
' storage the caller shares.
Partial Public Class Ship_Powering
    Inherits Form

    'Last Revison 1/2/2004


    Public Sub CalGaij(ByVal gamn, ByVal gaij, ByVal j0, ByVal i0, ByVal con0, ByVal conk, ByVal sibj, ByVal cij)
        'Calculation of the chordwise fluid loading of the blade section i
        Dim gan(20), gak, a0 As Single
        Dim k, kk, j, l As Integer

        ' For example, j0=4 gives a0=0.5, which scales each projected sum.
        a0 = 2.0 / j0
        For k = 1 To i0
            ' kk offsets the section into the flat arrays: for k=2 and j0=4 its entries are 5 to
            ' 8.
            kk = (k - 1) * j0


            ' gan(j) projects the section's j0 gamn values onto column j of con0; gan has 20
            ' slots, so j0 must not exceed 20.
            For j = 1 To j0
                gan(j) = 0
                For l = 1 To j0
                    gan(j) = gan(j) + gamn(1, kk + l) * con0(l, j)
                Next l
                gan(j) = gan(j) * a0
            Next j

            ' Only the first coefficient is halved, before the second transform through conk.
            gan(1) = 0.5 * gan(1)

            For j = 1 To j0
                gak = 0
                For l = 1 To j0
                    gak = gak + gan(l) * conk(j, l)
                Next l
                gaij(kk + j) = gak
            Next j
        Next k
        For k = 1 To i0
            kk = (k - 1) * j0

            ' The trailing point of each section is set to zero, and the loop below scales only
            ' the first j0-1 points, so sibj(j0) is never read.
            gaij(kk + j0) = 0.0
            For j = 1 To j0 - 1
                ' For example, j0=4, sibj(j)=0.5 and cij(k)=0.2 give a factor of 8/0.5/π/0.2,
                ' about 25.5.
                gaij(kk + j) = 2.0 * j0 * gaij(kk + j) / sibj(j) / 3.141592654 / cij(k)
            Next j
        Next k
    End Sub

    Public Sub CalCPress(ByVal v2ij, ByVal tauij, ByVal lij, ByVal noij, ByVal xij, ByVal rij, _
                         ByVal cij, ByVal rmn, ByVal gaij, ByVal gamn, ByVal vi3, _
                          ByVal j0, ByVal i0, ByVal cppl, ByVal cpmi)
        'Calculation of the pressure coefficients cppl and cpmi of the blade sections
        Const a0 As Double = 3.141592654
        Dim rCfn(30, 3), rr1(30), gak(20), gak1(20) As Single
        Dim qk(3), k1dot(3), v1(3), v3(3), v2in(3), v2im(3), dl(3), rn(3), wn2n(3), temp(3), qkk(3) As Single
        Dim dvk, dlamda, zm, zn, azp, rcp, sinzm, dlamz, dj, u2, v2, v2n, azn, dene, zk, zgam, u3ij, den As Single
        Dim m0, n1, i, j As Integer

        dlamda = rmn(i0 + 1) - rmn(1)
        ' This gives i0/(π·(rmn(i0+1)-rmn(1))), so rmn needs i0+1 values with distinct ends.
        dlamda = 1.0 / dlamda / a0 * i0
        zm = 1.570796327 / i0
        dvk = 1.570796327 / j0
        zn = Math.Sin(dvk)
        ' zm and dvk split a quarter turn into i0 and j0 steps; with j0=4, azp = 0.3927·0.3827 ≈
        ' 0.150, a divisor of zk.
        azp = dvk * zn
        rcp = 9.869604

        ' m0 follows the flat index (i-1)*j0+j and advances once per chord point.
        m0 = 1
        For i = 1 To i0
            ' Row 0 restarts the running chordwise sums at zero for each section.
            rCfn(0, 1) = 0
            rCfn(0, 2) = 0
            rCfn(0, 3) = 0

            sinzm = Math.Sin((2.0 * i - 1) * zm)
            dlamz = dlamda / sinzm
            For j = 1 To j0
                ' On every section but the last, column 3 holds the running sum of the next
                ' section's gamn values, offset j0 ahead.
                If i > i0 Or i < i0 Then
                    rCfn(j, 3) = rCfn(j - 1, 3) + gamn(1, m0 + j0)
                End If
                If i = 1 Then
                    rCfn(j, 1) = rCfn(j - 1, 1) + gamn(1, m0)
                End If
                If i = 1 Then rCfn(j, 2) = rCfn(j, 1)
                ' dj differences the running sums of neighbouring sections, and rr1 takes half of
                ' it over the radial spacing: one-sided at the first and last sections, across i-1
                ' and i+1 inside.
                dj = rCfn(j, 3) - rCfn(j, 1)
                If i = 1 Then
                    rr1(j) = 0.5 * dj / (rij(i + 1) - rij(i))
                ElseIf i = i0 Then
                    rr1(j) = 0.5 * dj / (rij(i) - rij(i - 1))
                Else
                    rr1(j) = 0.5 * dj / (rij(i + 1) - rij(i - 1))
                End If
                ' Shifting puts section i-1 in column 1 for the next pass; at i=i0 column 3 is not
                ' refilled, so it still holds section i0's sums.
                rCfn(j, 1) = rCfn(j, 2)
                rCfn(j, 2) = rCfn(j, 3)

                n1 = m0
                If i = i0 And j = 1 Then n1 = m0 + 1

                ' v1 collects u2 with the first tangent of tauij, then v2 and rr1(j) with the
                ' second, using v3 as scratch.
                u2 = v2ij(1, m0)

                v2in(1) = tauij(1, j, i, 1)
                v2in(2) = tauij(2, j, i, 1)
                v2in(3) = tauij(3, j, i, 1)
                Call skave1(u2, v2in, v1)

                v2 = v2ij(2, m0)

                v2im(1) = tauij(1, j, i, 2)
                v2im(2) = tauij(2, j, i, 2)
                v2im(3) = tauij(3, j, i, 2)

                Call skave1(v2, v2im, v3)

                Call addve(v3, v1)

                v2n = rr1(j)
                Call skave1(v2n, v2im, v3)
                Call addve(v3, v1)

                dl(1) = lij(1, j, i)
                dl(2) = lij(2, j, i)
                dl(3) = lij(3, j, i)

                rn(1) = noij(1, j, i)
                rn(2) = noij(2, j, i)
                rn(3) = noij(3, j, i)

                ' dene divides both zk and zgam, so it must not be zero.
                Call skapro(dl, v2im, dene)

                Call cropro(dl, rn, qk, v3)

                ' k1dot is set only at the first chord point of each section.
                If j = 1 Then Call skave1(1.0, qk, k1dot)
                zk = 0.5 * gamn(1, m0) / dene / cij(i) / azp
                If j = 1 Then Call skave2(zk, k1dot)

                zgam = 1.0 / dene * gaij(m0) * 0.5
                Call skave2(zgam, qk)

                Call addve(qk, v1)

                ' Both coefficients subtract the same squared magnitude of vi3 and scale by rcp.
                u3ij = vi3(1, m0) ^ 2 + vi3(2, m0) ^ 2 + vi3(3, m0) ^ 2

                den = v1(1) ^ 2 + v1(2) ^ 2 + v1(3) ^ 2
                cppl(i, j) = (den - u3ij) * rcp

                ' v1 already holds +qk, so subtracting twice qk leaves −qk; azn reverses the
                ' rr1(j) term along the second tangent the same way.
                wn2n(1) = v1(1) - 2.0 * qk(1)
                wn2n(2) = v1(2) - 2.0 * qk(2)
                wn2n(3) = v1(3) - 2.0 * qk(3)

                azn = -2.0 * v2n
                Call skave1(azn, v2im, v3)
                Call addve(v3, wn2n)

                den = wn2n(1) ^ 2 + wn2n(2) ^ 2 + wn2n(3) ^ 2
                cpmi(i, j) = (den - u3ij) * rcp

                If j = 1 Then
                    Call addve2(wn2n, qk, temp)
                    Call addve2(k1dot, temp, qkk)
                    gak1(i) = qkk(1) ^ 2 + qkk(2) ^ 2 + qkk(3) ^ 2
                    Call skave2(-1.0, k1dot)
                    Call addve(k1dot, temp)
                    gak(i) = temp(1) ^ 2 + temp(2) ^ 2 + temp(3) ^ 2
                End If

                m0 = m0 + 1
            Next j
        Next i

    End Sub

    Public Sub accwn(ByVal isu, ByVal fint0, ByVal wnt0, ByVal i0j0, ByVal i0, ByVal j0, ByVal l0)
        'Subroutine to integrate the singular and non-singular parts
        'of the induced velocities due to the source.

        Dim id As Integer, zm As Single, m, j, i, k As Integer

        ' For each column m, id runs through the rows (i-1)*j0+j.
        For m = 1 To i0j0
            id = 0

            For i = 1 To i0
                zm = 0
                ' The sum stops at l0-1, leaving out the last point.
                For k = 1 To l0 - 1
                    zm = zm + wnt0(i, k, m)
                Next k

                For j = 1 To j0
                    id = id + 1
                    ' With isu=0 the row is overwritten; with isu=1 a stored 0.3 and zm=0.2 give
                    ' 0.5. All j0 rows of a section get the same zm.
                    fint0(id, m) = isu * fint0(id, m) + zm
                Next j
            Next i

        Next m
    End Sub

    Public Sub acrsi3(ByVal isu, ByVal fint0, ByVal mr, ByVal wnkt0, ByVal i0, ByVal j0, ByVal i0k, ByVal l0k)
        Dim zm, zr As Single, m, j, i, k, id As Integer
        'To integrate the singular and non-singular parts
        'of the rate of change of the source strengths
        For m = 1 To i0 * j0
            id = 0

            For i = 1 To i0
                zr = 0
                ' For example, mr(i,1)=mr(i,2)=0.5 with inner sums 2 and 4 gives zr=3.
                For k = 1 To i0k
                    zm = 0
                    For j = 1 To l0k - 1
                        zm = zm + wnkt0(k, j, m)
                    Next j
                    zr = zr + zm * mr(i, k)
                Next k

                ' j is reused after the inner sums; isu again selects overwrite or accumulate.
                For j = 1 To j0
                    id = id + 1
                    fint0(id, m) = isu * fint0(id, m) + zr
                Next j
            Next i

        Next m

    End Sub

End Class
