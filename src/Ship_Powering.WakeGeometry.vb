' Builds the panel geometry of a helical wake lattice from Single arrays passed in by the caller,
' since the class keeps no shared state. Wake fills the points of one radial station, stored as
' (component, point along the helix, station). calpexij then reads two neighbouring helices of
' those points to place a control point and a unit normal on each panel strip. caltau turns
' normals stored in that same layout into two tangent vectors. mul1 is a plain matrix-vector
' product. dataqwm1 copies the first helix point of each station.
Imports System.Math
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies helix point 1 of stations 1 to i0+1. With k = 0 the arrays have no fourth index, with
    ''' k &gt; 0 the kth slice is used, and a negative k copies nothing.
    ''' </summary>
    Public Sub dataqwm1(ByVal qwm1, ByVal qwml, ByVal i0, ByVal k)
        If k = 0 Then
            For i As Integer = 1 To i0 + 1
                qwm1(1, i) = qwml(1, 1, i)
                qwm1(2, i) = qwml(2, 1, i)
                qwm1(3, i) = qwml(3, 1, i)
            Next
        End If
        If k > 0 Then
            For i As Integer = 1 To i0 + 1
                qwm1(1, i, k) = qwml(1, 1, i, k)
                qwm1(2, i, k) = qwml(2, 1, i, k)
                qwm1(3, i, k) = qwml(3, 1, i, k)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each row c = (i-1)*j0 + m of the result is the sum of bnkt0(kk, c)*gamnk(kk) over all
    ''' i0k*j0k flattened kk.
    ''' </summary>
    Public Sub mul1(ByVal bnkt0, ByVal gamnk, ByVal rsi1, ByVal j0, ByVal i0, ByVal j0k, ByVal i0k)
        Dim ssum As Single
        Dim c As Integer = 0
        For i As Integer = 1 To i0
            For m As Integer = 1 To j0
                c = c + 1
                ssum = 0
                Dim kk = 0
                For ii As Integer = 1 To i0k
                    For k As Integer = 1 To j0k
                        kk = kk + 1
                        ssum = ssum + bnkt0(kk, c) * gamnk(kk)
                    Next
                Next
                rsi1(c) = ssum
            Next
        Next
    End Sub

    ''' <summary>
    ''' Each panel spans stations i and i+1 on helices j1 and j1+1, and its results go to slot j2.
    ''' </summary>
    Public Sub calpexij(ByVal qwml, ByRef pexij, ByRef nexij, ByVal rmn, ByVal rij, ByVal j1, ByVal j2, ByVal i0)
        Dim dqa1, dqa3, b2, b3, b4, b7, b6, b5, b8, b9, b10, b11, amp1, xsit2, xsit1, xsit3, xsit4, xsit5, xsit6 As Single
        Dim xn, yn, zn, dn As Single
        Dim dqa2, wgh As Single
        Dim circle As Integer
        For i As Integer = 1 To i0
            b8 = rij(i) - rmn(i)
            b11 = rmn(i + 1) - rmn(i)
            ' Fraction of the way from station i to i+1. For example, rmn = 0.2 and 0.4 with rij =
            ' 0.3 gives 0.5.
            wgh = b8 / b11
            circle = j1
            amp1 = 0.5
            dqa1 = qwml(1, circle, i + 1) - qwml(1, circle, i)
            dqa2 = qwml(2, circle, i + 1) - qwml(2, circle, i)
            dqa3 = qwml(3, circle, i + 1) - qwml(3, circle, i)
            b9 = qwml(1, circle + 1, i + 1) - qwml(1, circle + 1, i)
            b10 = qwml(2, circle + 1, i + 1) - qwml(2, circle + 1, i)
            ' b11 is reused here only because wgh has already been taken from its earlier value.
            b11 = qwml(3, circle + 1, i + 1) - qwml(3, circle + 1, i)
            b2 = qwml(1, circle, i) + dqa1 * wgh
            b3 = qwml(1, circle + 1, i) + b9 * wgh
            b4 = qwml(2, circle, i) + dqa2 * wgh
            b5 = qwml(2, circle + 1, i) + b10 * wgh
            b6 = qwml(3, circle, i) + dqa3 * wgh
            b7 = qwml(3, circle + 1, i) + b11 * wgh
            ' With amp1 = 0.5 the control point lies midway between the two interpolated helix
            ' points.
            pexij(1, j2, i) = b2 + (b3 - b2) * amp1
            pexij(2, j2, i) = b4 + (b5 - b4) * amp1
            pexij(3, j2, i) = b6 + (b7 - b6) * amp1
            xsit1 = qwml(1, circle + 1, i) - qwml(1, circle, i + 1)
            xsit2 = qwml(2, circle + 1, i) - qwml(2, circle, i + 1)
            xsit3 = qwml(3, circle + 1, i) - qwml(3, circle, i + 1)

            xsit6 = qwml(3, circle + 1, i + 1) - qwml(3, circle, i)
            xsit5 = qwml(2, circle + 1, i + 1) - qwml(2, circle, i)
            xsit4 = qwml(1, circle + 1, i + 1) - qwml(1, circle, i)

            ' The normal is the cross product of the panel's two diagonals. A flat or degenerate
            ' panel gives dn = 0 and NaN components.
            xn = -xsit3 * xsit5 + xsit6 * xsit2
            yn = -xsit1 * xsit6 + xsit4 * xsit3
            zn = -xsit2 * xsit4 + xsit5 * xsit1
            dn = (xn * xn + yn * yn + zn * zn) ^ 0.5
            nexij(3, j2, i) = zn / dn
            nexij(2, j2, i) = yn / dn
            nexij(1, j2, i) = xn / dn
        Next
    End Sub

    ''' <summary>
    ''' For each panel, tangent 1 is cropro of the radial direction and the normal, and tangent 2 is
    ''' cropro of the normal and tangent 1.
    ''' </summary>
    Public Sub caltau(ByRef tauij, ByVal no, ByVal tij, ByVal j0, ByVal i0)
        Dim bb(3), rn(3), cm(3), am(3) As Single

        For kj As Integer = 1 To i0
            For j As Integer = 1 To j0
                bb(1) = 0
                ' Unit vector pointing radially at angle tij, matching Wake's y = -r sin and z = r
                ' cos.
                bb(2) = -Sin(tij(j, kj))
                bb(3) = Cos(tij(j, kj))
                rn(1) = no(1, j, kj)
                rn(2) = no(2, j, kj)
                rn(3) = no(3, j, kj)
                cropro(bb, rn, cm, am)
                tauij(1, j, kj, 1) = am(1)
                tauij(2, j, kj, 1) = am(2)
                tauij(3, j, kj, 1) = am(3)
                ' Tangent 1 is stored before this call because am is both an input and the output
                ' here.
                cropro(rn, am, cm, am)

                tauij(1, j, kj, 2) = am(1)
                tauij(2, j, kj, 2) = am(2)
                tauij(3, j, kj, 2) = am(3)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The axial advance per radian starts at h0 and eases to hm over the first half turn, then
    ''' stays at hm.
    ''' </summary>
    Public Sub Wake(ByVal h0, ByVal hm, ByVal r, ByVal X0, ByVal phi0, ByVal dphi2, ByVal dphi, ByRef qwml, ByVal i, ByVal l0)
        Dim xx As Single
        Dim cl As Single
        Dim hhat As Single
        Dim ff As Integer
        cl = hm - h0
        ' For example, dphi = 0.5 gives ff = 6, so points 1 to 6 use the easing branch.
        ff = Int(3.141592654 / dphi)
        For j As Integer = 1 To l0
            xx = (j - 1) * dphi + dphi2
            If j <= ff Then
                ' Slope h0 + (hm-h0)*xx/pi reaches hm at xx = pi. Both branches then equal X0 +
                ' pi*(h0+hm)/2, so the axial position stays continuous.
                hhat = X0 + h0 * xx + cl * 0.5 * xx ^ 2 / 3.141592654
            End If
            If j > ff Then
                hhat = X0 - cl * 0.5 * 3.141592654 + hm * xx
            End If
            qwml(1, j, i) = hhat
            qwml(2, j, i) = -r * Sin(xx + phi0)
            qwml(3, j, i) = r * Cos(xx + phi0)
        Next
    End Sub

End Class
