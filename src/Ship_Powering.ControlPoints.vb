' Builds interpolated control points for one radial position lying between two stations of a
' three-component grid qmn. setpij blends stations i and i+1 by a radial fraction, then blends
' along each chordwise segment of xmn to reach the positions in xij. It writes the points to pij
' and the station-to-station differences to lij, both filled in place.
Option Strict Off
Option Explicit On
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form
    Sub setpij(ByVal qmn As Object, ByRef pij As Object, ByRef lij As Object, ByVal rmn As Object, ByVal rij As Object, ByVal xmn As Object, ByVal xij As Object, ByVal j0 As Object, ByVal i As Object)
        Dim d, pa1, pb1, pa2, pb2, pa3, pb3 As Single
        Dim dqa1, dqa2, dqa3, dsxmn, dpxmn, inmn, dh, m As Single
        Dim in_ As Integer
        Dim dqb1, dqb2, dqb3, qi1, qn1, qi2, qn2, qi3, qn3 As Single

        dsxmn = rij(i) - rmn(i)
        dpxmn = rmn(i + 1) - rmn(i)
        ' inmn is the fraction of the way from station i to i+1. For example, rmn(i)=0.2,
        ' rmn(i+1)=0.4 and rij(i)=0.25 give 0.25.
        inmn = dsxmn / dpxmn

        ' j0 must be at least 3, since the code after the loop reuses d, pa and pb from the last
        ' segment.
        For in_ = 1 To j0 - 2
            dh = xij(in_ + 1) - xmn(in_)
            d = xmn(in_ + 1) - xmn(in_)
            ' m is where xij(in_+1) falls in segment in_. For example, xmn 0.4 to 0.6 with xij
            ' 0.45 gives 0.25; values outside 0..1 extrapolate.
            m = dh / d
            dqa1 = qmn(1, in_, i + 1) - qmn(1, in_, i)
            dqa2 = qmn(2, in_, i + 1) - qmn(2, in_, i)
            dqa3 = qmn(3, in_, i + 1) - qmn(3, in_, i)
            dqb1 = qmn(1, in_ + 1, i + 1) - qmn(1, in_ + 1, i)
            dqb2 = qmn(2, in_ + 1, i + 1) - qmn(2, in_ + 1, i)
            dqb3 = qmn(3, in_ + 1, i + 1) - qmn(3, in_ + 1, i)
            qi1 = qmn(1, in_, i) + (qmn(1, in_ + 1, i) - qmn(1, in_, i)) * m
            qn1 = qmn(1, in_, i + 1) + (qmn(1, in_ + 1, i + 1) - qmn(1, in_, i + 1)) * m
            qi2 = qmn(2, in_, i) + (qmn(2, in_ + 1, i) - qmn(2, in_, i)) * m
            qn2 = qmn(2, in_, i + 1) + (qmn(2, in_ + 1, i + 1) - qmn(2, in_, i + 1)) * m
            qi3 = qmn(3, in_, i) + (qmn(3, in_ + 1, i) - qmn(3, in_, i)) * m
            qn3 = qmn(3, in_, i + 1) + (qmn(3, in_ + 1, i + 1) - qmn(3, in_, i + 1)) * m
            ' lij stores the station i+1 value minus the station i value at that chord position,
            ' one index below the matching pij entry.
            lij(1, in_) = qn1 - qi1
            lij(2, in_) = qn2 - qi2
            lij(3, in_) = qn3 - qi3

            ' Both segment ends are blended radially by inmn first, and pij then blends them along
            ' the chord by m.
            pa1 = qmn(1, in_, i) + dqa1 * inmn
            pb1 = qmn(1, in_ + 1, i) + dqb1 * inmn
            pa2 = qmn(2, in_, i) + dqa2 * inmn
            pb2 = qmn(2, in_ + 1, i) + dqb2 * inmn
            pa3 = qmn(3, in_, i) + dqa3 * inmn
            pb3 = qmn(3, in_ + 1, i) + dqb3 * inmn
            pij(1, in_ + 1) = pa1 + (pb1 - pa1) * m
            pij(2, in_ + 1) = pa2 + (pb2 - pa2) * m
            pij(3, in_ + 1) = pa3 + (pb3 - pa3) * m
            ' On the last segment, lij also gets an entry at chord position 1.0, extrapolated from
            ' this segment.
            If in_ = j0 - 2 Then
                dh = 1.0 - xmn(in_)
                m = dh / d
                qi1 = qmn(1, in_, i) + (qmn(1, in_ + 1, i) - qmn(1, in_, i)) * m
                qn1 = qmn(1, in_, i + 1) + (qmn(1, in_ + 1, i + 1) - qmn(1, in_, i + 1)) * m
                qi2 = qmn(2, in_, i) + (qmn(2, in_ + 1, i) - qmn(2, in_, i)) * m
                qn2 = qmn(2, in_, i + 1) + (qmn(2, in_ + 1, i + 1) - qmn(2, in_, i + 1)) * m
                qi3 = qmn(3, in_, i) + (qmn(3, in_ + 1, i) - qmn(3, in_, i)) * m
                qn3 = qmn(3, in_, i + 1) + (qmn(3, in_ + 1, i + 1) - qmn(3, in_, i + 1)) * m
                lij(1, in_ + 1) = qn1 - qi1
                lij(2, in_ + 1) = qn2 - qi2
                lij(3, in_ + 1) = qn3 - qi3
            End If
            ' The first segment extrapolates back to chord position 0 to fill pij index 1.
            If in_ = 1 Then
                dh = -xmn(1)
                m = dh / d
                pij(1, 1) = pa1 + (pb1 - pa1) * m
                pij(2, 1) = pa2 + (pb2 - pa2) * m
                pij(3, 1) = pa3 + (pb3 - pa3) * m
            End If
        Next
        ' Endpoint j0 extrapolates from the final segment's pa, pb and d.
        dh = xij(j0) - xmn(j0 - 2)
        m = dh / d
        pij(1, j0) = pa1 + (pb1 - pa1) * m
        pij(2, j0) = pa2 + (pb2 - pa2) * m
        pij(3, j0) = pa3 + (pb3 - pa3) * m
    End Sub
End Class
