' Builds an influence-coefficient matrix from quadrilateral vortex rings. calcb3 visits every
' control point and strip. For each ring, quadri sums the four edge contributions at that point
' through biot. The rings are then accumulated from the last one back to the first, and each
' result is projected on the control point's normal into bn0t0. calcb3 and quadri share the buffer
' pqnb, and each quadri call fills one of its columns.
Partial Public Class Ship_Powering
    Inherits Form

    ''' <summary>
    ''' pqnb holds at most 30 rings, so j0 must not exceed 30. qmn and qwm1 need entries up to
    ''' column i0 + 1.
    ''' </summary>
    Public Sub calcb3(ByVal qmn, ByVal qwm1, ByVal pij, ByVal nij, ByVal bn0t0, ByVal jp, ByVal ip, ByVal j0, ByVal i0, ByVal k, ByVal ista)
        Dim c(3), e(3), f(3), g(3), pqnb(3, 30) As Single
        Dim i, dl, dw, m, n As Integer
        Dim n1, n2, n3 As Single
        Dim pn(3) As Single
        ' m numbers the control points, so column m = (n - 1) * jp + ni, with one normal per point
        ' taken from nij.
        m = 1
        For n = 1 To ip 'y
            For ni As Integer = 1 To jp 'z
                n1 = nij(1, ni, n)
                n2 = nij(2, ni, n)
                n3 = nij(3, ni, n)
                i = 1
                For i00 As Integer = 1 To i0 '(x)
                    ' Corner points are loaded only when k is 0. Otherwise quadri reuses whatever
                    ' c, e, f and g already hold.
                    If k = 0 Then
                        c(1) = qmn(1, j0, i00)
                        c(2) = qmn(2, j0, i00)
                        c(3) = qmn(3, j0, i00)
                        e(1) = qmn(1, j0, i00 + 1)
                        e(2) = qmn(2, j0, i00 + 1)
                        e(3) = qmn(3, j0, i00 + 1)
                        f(1) = qwm1(1, i00 + 1)
                        f(2) = qwm1(2, i00 + 1)
                        f(3) = qwm1(3, i00 + 1)
                        g(1) = qwm1(1, i00)
                        g(2) = qwm1(2, i00)
                        g(3) = qwm1(3, i00)
                    End If

                    ' Ring j0 runs from row j0 of qmn to the qwm1 points, and its velocity goes
                    ' into column j0 of pqnb.
                    quadri(c, e, f, g, pij, pqnb, j0, n, ni)
                    ' The edge from qwm1(i00 + 1) to qwm1(i00) is computed again and subtracted,
                    ' which removes that edge from ring j0.
                    If ista = 1 Then 'image calc
                        biot(qwm1(1, i00 + 1), qwm1(2, i00 + 1), qwm1(3, i00 + 1), qwm1(1, i00), qwm1(2, i00), qwm1(3, i00), pij(1, ni, n), pij(2, ni, n), pij(3, ni, n), pn)
                        If k = 0 Then
                            pqnb(1, j0) = pqnb(1, j0) - pn(1)
                            pqnb(2, j0) = pqnb(2, j0) - pn(2)
                            pqnb(3, j0) = pqnb(3, j0) - pn(3)
                        End If
                    End If
                    For m1 As Integer = 1 To j0 - 1
                        dl = j0 - m1 + 1
                        dw = j0 - m1
                        If k = 0 Then
                            c(1) = qmn(1, dw, i00)
                            c(2) = qmn(2, dw, i00)
                            c(3) = qmn(3, dw, i00)
                            e(1) = qmn(1, dw, i00 + 1)
                            e(2) = qmn(2, dw, i00 + 1)
                            e(3) = qmn(3, dw, i00 + 1)
                            f(1) = qmn(1, dl, i00 + 1)
                            f(2) = qmn(2, dl, i00 + 1)
                            f(3) = qmn(3, dl, i00 + 1)
                            g(1) = qmn(1, dl, i00)
                            g(2) = qmn(2, dl, i00)
                            g(3) = qmn(3, dl, i00)
                        End If
                        quadri(c, e, f, g, pij, pqnb, dw, n, ni)
                        ' Adding the downstream column builds running sums. With j0 = 3, column 2
                        ' becomes rings 2+3, then column 1 becomes rings 1+2+3.
                        If k = 0 Then pqnb(1, dw) = pqnb(1, dw) + pqnb(1, dl) : pqnb(2, dw) = pqnb(2, dw) + pqnb(2, dl) : pqnb(3, dw) = pqnb(3, dw) + pqnb(3, dl)
                    Next

                    For l As Integer = 1 To j0
                        ' Rows run over strips and then rings, so i = (i00 - 1) * j0 + l. With j0
                        ' = 3, strip 2 and ring 1 give row 4.
                        bn0t0(i, m) = n1 * pqnb(1, l) + n2 * pqnb(2, l) + n3 * pqnb(3, l)
                        i = i + 1
                    Next l
                Next i00
                m = m + 1
            Next
        Next
    End Sub
    ''' <summary>
    ''' Walks the edges A→B→C→D→A at point p(:, j, i) and writes their sum into column n of V. V is
    ''' an array, so the caller sees the write.
    ''' </summary>
    Sub quadri(ByVal A, ByVal B, ByVal C, ByVal D, ByVal p, ByVal V, ByVal n, ByVal i, ByVal j)
        Dim pj1, pj2, pj3, pk1, pk2, pk3, pop(3) As Single
        pj1 = p(1, j, i)
        pj2 = p(2, j, i)
        pj3 = p(3, j, i)
        biot(A(1), A(2), A(3), B(1), B(2), B(3), pj1, pj2, pj3, pop)
        pk1 = pop(1)
        pk2 = pop(2)
        pk3 = pop(3)
        biot(B(1), B(2), B(3), C(1), C(2), C(3), pj1, pj2, pj3, pop)
        pk1 = pk1 + pop(1)
        pk2 = pk2 + pop(2)
        pk3 = pk3 + pop(3)
        biot(C(1), C(2), C(3), D(1), D(2), D(3), pj1, pj2, pj3, pop)
        pk1 = pk1 + pop(1)
        pk2 = pk2 + pop(2)
        pk3 = pk3 + pop(3)
        biot(D(1), D(2), D(3), A(1), A(2), A(3), pj1, pj2, pj3, pop)
        V(1, n) = pk1 + pop(1)
        V(2, n) = pk2 + pop(2)
        V(3, n) = pk3 + pop(3)
    End Sub
    ''' <summary>
    ''' Returns in V the velocity that a straight segment from point 1 to point 2 induces at (X, Y,
    ''' Z), as vt times w × v.
    ''' </summary>
    Sub biot(ByVal X1, ByVal Y1, ByVal Z1, ByVal X2, ByVal Y2, ByVal Z2, ByVal X, ByVal Y, ByVal Z, ByVal V)
        'vd3biot
        Dim vx, vy, vz, r1, r2, sr1, c, r12, d, pn, e1, vt As Single
        Dim ux, uy, uz, wx, wy, wz As Single
        ux = X2 - X
        uy = Y2 - Y
        uz = Z2 - Z
        r12 = ux * ux + uy * uy + uz * uz
        r2 = r12 ^ 0.5
        vx = X2 - X1
        vy = Y2 - Y1
        vz = Z2 - Z1
        r1 = vx * vx + vy * vy + vz * vz
        wx = X1 - X
        wy = Y1 - Y
        wz = Z1 - Z
        d = wx * wx + wy * wy + wz * wz
        c = d ^ 0.5
        ' Uses the law of cosines to give the projection as a fraction of the segment: 0 at point
        ' 1 and 1 at point 2.
        e1 = (r1 + d - r12) * 0.5 / r1
        ' pn is the squared perpendicular distance from the point to the segment's line.
        pn = d - e1 * e1 * r1
        ' If that squared distance is below 0.000001, the code takes the separate branch, so it
        ' never divides by a near-zero pn.
        If pn - 0.000001 < 0 Then
            GoTo AAA
        End If
        vt = 0.07957747155 * (e1 / c + (1 - e1) / r2) / pn
        GoTo BBB
AAA:
        sr1 = r1 ^ 0.5
        ' Outside 0..1 the point lies beyond an end of the segment, and the sign flips past point
        ' 2.
        If e1 < 0 Or e1 > 1 Then
            vt = 0.039788735775 * (1 / e1 ^ 2 - 1 / (1 - e1) ^ 2) / sr1
            If e1 > 1 Then vt = -vt
            vx = vx / r1
            vy = vy / r1
            vz = vz / r1
        Else
            vt = 0.07957747155 * (e1 / c + (1 - e1) / r2)
            vx = vx / pn
            vy = vy / pn
            vz = vz / pn
        End If
BBB:
        ' These are the components of w × v, each scaled by vt.
        V(1) = vt * (vz * wy - vy * wz)
        V(2) = vt * (vx * wz - vz * wx)
        V(3) = vt * (vy * wx - vx * wy)
    End Sub
End Class
