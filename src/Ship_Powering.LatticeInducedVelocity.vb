' Sums, for every control point in pij, the segment terms that biot returns for a lattice of
' points held in qwml, and stores one three-component total per lattice row i in w30t0. Each
' control point gets its own third index in w30t0, counted by iq across the ii and jj loops. For
' each point, the code walks the lattice column by column (l). Each row's biot results are carried
' into the next row through sh and skm, so the inner i loop must run upward.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form


    Sub calcw(ByVal qwml, ByVal pij, ByVal w30t0, ByVal jp, ByVal ip, ByVal j0, ByVal i0, ByVal l0, ByVal ista)
        Dim x, y, z As Single
        Dim pa() As Single
        Dim umi, umf, umk As Single
        Dim pb(), pc() As Single
        Dim ii, iq, jj, l, i As Integer
        Dim pnt(3) As Single
        Dim xs, ys, zs As Single
        Dim wsum(), sh() As Single
        Dim skm(3) As Single
        sh = New Single(3) {}
        wsum = New Single(3) {}
        pa = New Single(3) {}
        pb = New Single(3) {}
        pc = New Single(3) {}
        ' iq numbers the control points in scan order, iq = (ii-1)*jp + jj. For example, with jp =
        ' 3 the point ii = 2, jj = 1 writes to w30t0(:, :, 4), so w30t0 needs a third bound of at
        ' least ip*jp.
        iq = 1

        For ii = 1 To ip
            For jj = 1 To jp
                pnt(1) = pij(1, jj, ii)
                pnt(2) = pij(2, jj, ii)
                pnt(3) = pij(3, jj, ii)
                x = qwml(1, 1, 1)
                y = qwml(2, 1, 1)
                z = qwml(3, 1, 1)
                ' Clears this point's totals for rows 1 to i0, because the l loop below only adds
                ' to them.
                For i = 1 To i0
                    umi = qwml(1, 1, i + 1)
                    umf = qwml(2, 1, i + 1)
                    umk = qwml(3, 1, i + 1)
                    skm(1) = 0
                    skm(2) = 0
                    skm(3) = 0
                    x = umi
                    y = umf
                    z = umk
                    w30t0(1, i, iq) = 0.0
                    w30t0(2, i, iq) = 0.0
                    w30t0(3, i, iq) = 0.0
                Next i
                For l = 1 To l0
                    x = qwml(1, l, 1)
                    y = qwml(2, l, 1)
                    z = qwml(3, l, 1)
                    umi = qwml(1, l + 1, 1)
                    umf = qwml(2, l + 1, 1)
                    umk = qwml(3, l + 1, 1)
                    ' sh now holds biot's result for the row-1 segment between columns l and l+1,
                    ' and the i loop subtracts it at i = 1.
                    biot(x, y, z, umi, umf, umk, pnt(1), pnt(2), pnt(3), sh)
                    ' Row 1 has no trailing segment before it, so the last l pass's skm is not
                    ' subtracted there.
                    skm(1) = 0 : skm(2) = 0 : skm(3) = 0
                    For i = 1 To i0
                        xs = pnt(1)
                        ys = pnt(2)
                        zs = pnt(3)
                        ' At this point sh and skm still hold the previous row's segments, so they
                        ' enter with a minus sign before being replaced.
                        wsum(1) = -sh(1) - skm(1)
                        wsum(2) = -sh(2) - skm(2)
                        wsum(3) = -sh(3) - skm(3)
                        ' pa and pb span row i+1 from column l to l+1, and pc is column l+1 at row
                        ' i, so qwml needs indices up to l0+1 and i0+1.
                        pa(1) = qwml(1, l, i + 1)
                        pa(2) = qwml(2, l, i + 1)
                        pa(3) = qwml(3, l, i + 1)
                        pb(1) = qwml(1, l + 1, i + 1)
                        pb(2) = qwml(2, l + 1, i + 1)
                        pb(3) = qwml(3, l + 1, i + 1)
                        pc(1) = qwml(1, l + 1, i)
                        pc(2) = qwml(2, l + 1, i)
                        pc(3) = qwml(3, l + 1, i)
                        biot(pa(1), pa(2), pa(3), pb(1), pb(2), pb(3), pnt(1), pnt(2), pnt(3), sh)
                        ' When ista = 1, the segment from (l+1, i+1) back to (l+1, i) is left out,
                        ' so only segments running along l contribute.
                        If (ista = 1) Then
                            skm(1) = 0
                            skm(2) = 0
                            skm(3) = 0
                        Else
                            biot(pb(1), pb(2), pb(3), pc(1), pc(2), pc(3), pnt(1), pnt(2), pnt(3), skm)
                        End If
                        wsum(1) = wsum(1) + sh(1) + skm(1)
                        wsum(2) = wsum(2) + sh(2) + skm(2)
                        wsum(3) = wsum(3) + sh(3) + skm(3)
                        ' Adds this column's net term, so each row entry ends as the sum over all
                        ' l0 columns.
                        w30t0(1, i, iq) = w30t0(1, i, iq) + wsum(1)
                        w30t0(2, i, iq) = w30t0(2, i, iq) + wsum(2)
                        w30t0(3, i, iq) = w30t0(3, i, iq) + wsum(3)
                    Next i
                Next l
                iq = iq + 1
            Next jj
        Next ii
    End Sub

End Class
