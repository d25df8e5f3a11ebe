Imports System.IO
Imports System.Text
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays the lattice on the mean surface of the blade that Ship Powering designed, j0 chordwise
    ''' by i0 radial panels, in units of the propeller radius. Vortex points qmn lie at the chord
    ''' fractions xmn on the i0 + 1 radii rmn from hub to tip; control points pij lie at xij on the
    ''' radii rij between them, with row 1 of pij and noij at the leading edge. r0 returns the
    ''' propeller radius in metres.
    ''' </summary>
    Public Sub PROPDOFFSET(ByVal j0, ByVal i0, ByRef rij, ByRef cij, ByRef pdij, ByRef xij, ByRef rtetij, ByRef pij, ByRef noij, ByRef notet, ByRef nor, ByRef tmn, ByRef lij, ByRef rmn, ByRef cmn, ByRef tgmn, ByRef hmn, ByRef xmn, ByRef rtmn, ByRef qmn, ByRef tmn2, ByRef nomn, ByRef r0)
        Dim NRAD, NCHO, Z, Dia As Object
        Dim RMM(20), X(40), CMM(20), CEMM(20), DMMM(20), RKMM(20), PDCOR(20), WMMM(20) As Single
        Dim DTHICK(40, 20), WCHAM(40, 20), DWSTAC(40, 20) As Single
        Dim crr(20), fcr(20), skr(20), xmr(20), xin(40), tivih(40, 20) As Single
        Dim dc(30), fc(30), dfc(30), sk(30), dsk(30), xm(30), dxm(30), dpd(30) As Single
        Dim pdm(30), fcm(30), skm(30), xmm(30), xs(30), te(30), yy(30) As Single
        Dim ys(200), dys(200), p(3, 30), l(3, 30), tet(30, 30), NOM(3, 30), tout(30, 30) As Single
        Dim ntet(30, 30), nx(30, 30), NR(30, 30) As Single
        Dim cb, t As Single
        Dim i, j, k, n As Integer

        ' Each call writes its own tables, into the folder PROPDIMENSION expects.
        sb = New StringBuilder
        Directory.CreateDirectory(System.Environment.CurrentDirectory & "\Propeller")
        PROPDIMENSION(NRAD, NCHO, Z, Dia, RMM, X, CMM, CEMM, DMMM, RKMM, PDCOR, WMMM, DTHICK, WCHAM, DWSTAC)
        r0 = FOC.Ship_Dimensions.Dp / 2

        ' Lengths are taken over the radius (Dia / 2 in mm). The mid-chord of each section lies on
        ' its nose-tail helix at the angle skr and the axial position xmr; the leading edge lies
        ' GlLe (CEMM) ahead of the generator line, and cb is the cosine of the pitch angle.
        For k = 1 To NCHO
            ' Chord fractions 0..1 become -1..1 for caltmn.
            xin(k) = 2.0 * X(k) - 1.0
        Next
        For n = 1 To NRAD
            crr(n) = CMM(n) / (Dia / 2)
            fcr(n) = WMMM(n) / CMM(n)
            cb = 1.0 / (1.0 + (PDCOR(n) / FOC.Pi / RMM(n)) ^ 2) ^ 0.5
            skr(n) = (0.5 * CMM(n) - CEMM(n)) / (Dia / 2) * cb / RMM(n)
            xmr(n) = RKMM(n) / (Dia / 2) + PDCOR(n) / FOC.Pi * skr(n)
            For k = 1 To NCHO
                tivih(k, n) = DTHICK(k, n) * DMMM(n) / (Dia / 2)
            Next
        Next

        ' Control radii rij lie between the vortex radii rmn, hub to tip. Vortex points sit at the
        ' chord fractions xmn, control points at xij(2..j0+1) behind each of them, and xij(1) is
        ' the leading edge.
        rcolo(1.0, RMM(1), i0, rij, rmn)
        tecolo(0.0, 1.0, j0, xmn, 2)
        tecolo(0.0, 1.0, j0, xs, 1)
        xij(1) = 0.0
        For j = 1 To j0
            xij(j + 1) = xs(j)
        Next

        ' Sections at the control radii, with their radial slopes for skel2.
        Lidif(rij, cij, dc, RMM, crr, i0, NRAD)
        Lidif(rij, pdij, dpd, RMM, PDCOR, i0, NRAD)
        Lidif(rij, fc, dfc, RMM, fcr, i0, NRAD)
        Lidif(rij, sk, dsk, RMM, skr, i0, NRAD)
        Lidif(rij, xm, dxm, RMM, xmr, i0, NRAD)
        ' Sections at the vortex radii.
        Linin(rmn, cmn, RMM, crr, i0 + 1, NRAD)
        Linin(rmn, pdm, RMM, PDCOR, i0 + 1, NRAD)
        Linin(rmn, fcm, RMM, fcr, i0 + 1, NRAD)
        Linin(rmn, skm, RMM, skr, i0 + 1, NRAD)
        Linin(rmn, xmm, RMM, xmr, i0 + 1, NRAD)

        ' Vortex points on the cambered helical surface. hmn is the trailing-edge angle, where the
        ' wake leaves each vortex radius.
        INTERPOLA(RMM, rmn, X, xmn, WCHAM, ys, NRAD, i0 + 1, NCHO, j0)
        For i = 1 To i0 + 1
            cb = 1.0 / (1.0 + (pdm(i) / FOC.Pi / rmn(i)) ^ 2) ^ 0.5
            For j = 1 To j0
                te(j) = skm(i) + (xmn(j) - 0.5) * cmn(i) * cb / rmn(i)
                yy(j) = ys((i - 1) * j0 + j)
            Next
            xutet(1.0, rmn(i), xmm(i) - pdm(i) / FOC.Pi * skm(i), pdm(i), fcm(i) * cmn(i), yy, te, p, j0)
            For j = 1 To j0
                tet(j, i) = te(j)
                rtmn(j, i) = rmn(i) * te(j)
                For k = 1 To 3
                    qmn(k, j, i) = p(k, j)
                Next
            Next
            hmn(i) = skm(i) + 0.5 * cmn(i) * cb / rmn(i)
        Next
        findtan(qmn, NOM, tet, tgmn, j0, i0)

        ' Leading edge and control points between the vortex radii, with the spanwise segment
        ' vectors lij through each control point.
        For i = 1 To i0
            setpij(qmn, p, l, rmn, rij, xmn, xij, j0 + 1, i)
            For j = 1 To j0 + 1
                For k = 1 To 3
                    pij(k, j, i) = p(k, j)
                Next
                rtetij(j, i) = rij(i) * Math.Atan2(-p(2, j), p(3, j))
            Next
            For j = 1 To j0
                For k = 1 To 3
                    lij(k, j, i) = l(k, j)
                Next
            Next
        Next

        ' Unit normals at the leading edge and the control points. skel2 gives them along the
        ' angle, the axis and the radius; noij turns them to x, y, z at each point's angle.
        INTERPOLA(RMM, rij, X, xij, WCHAM, ys, NRAD, i0, NCHO, j0 + 1)
        INTERPOLA(RMM, rij, X, xij, DWSTAC, dys, NRAD, i0, NCHO, j0 + 1)
        skel2(cij, dc, dxm, dsk, pdij, dpd, fc, dfc, ys, dys, xij, notet, nx, nor, rij, j0 + 1, i0, 2.0, 0)
        For i = 1 To i0
            For j = 1 To j0 + 1
                t = rtetij(j, i) / rij(i)
                noij(1, j, i) = nx(j, i)
                noij(2, j, i) = -nor(j, i) * Math.Sin(t) - notet(j, i) * Math.Cos(t)
                noij(3, j, i) = nor(j, i) * Math.Cos(t) - notet(j, i) * Math.Sin(t)
            Next
        Next

        ' Angles (as r times angle in tmn2) and unit normals nomn at the vortex chord fractions on
        ' the control radii.
        INTERPOLA(RMM, rij, X, xmn, WCHAM, ys, NRAD, i0, NCHO, j0)
        INTERPOLA(RMM, rij, X, xmn, DWSTAC, dys, NRAD, i0, NCHO, j0)
        skel2(cij, dc, dxm, dsk, pdij, dpd, fc, dfc, ys, dys, xmn, ntet, nx, NR, rij, j0, i0, 2.0, 0)
        For i = 1 To i0
            cb = 1.0 / (1.0 + (pdij(i) / FOC.Pi / rij(i)) ^ 2) ^ 0.5
            For j = 1 To j0
                te(j) = sk(i) + (xmn(j) - 0.5) * cij(i) * cb / rij(i)
                yy(j) = ys((i - 1) * j0 + j)
            Next
            xutet(1.0, rij(i), xm(i) - pdij(i) / FOC.Pi * sk(i), pdij(i), fc(i) * cij(i), yy, te, p, j0)
            For j = 1 To j0
                tmn2(j, i) = rij(i) * te(j)
                nomn(1, j, i) = nx(j, i)
                nomn(2, j, i) = -NR(j, i) * Math.Sin(te(j)) - ntet(j, i) * Math.Cos(te(j))
                nomn(3, j, i) = NR(j, i) * Math.Cos(te(j)) - ntet(j, i) * Math.Sin(te(j))
            Next
        Next

        ' Thickness at the vortex chord fractions on the control radii, in rows 2..j0+1 of tmn.
        caltmn(tivih, DMMM, xin, tout, RMM, rij, 1.0, j0, i0, NCHO, NRAD)
        For i = 1 To i0
            For j = 1 To j0
                tmn(j + 1, i) = tout(j, i)
            Next
        Next
    End Sub
End Class
