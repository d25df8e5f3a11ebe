Imports System.Math

Partial Public Class Ship_Powering 'Ship_Powering_added_08/10/2012
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' qmn is indexed (component, section, point) and needs sections j0-1 and j0 and points 1 to
    ''' i0+1; NOM and tgmn are filled for points 1 to i0+1.
    ''' </summary>
    Public Sub findtan(ByVal qmn, ByRef NOM, ByVal tetmn, ByRef tgmn, ByVal j0, ByVal i0) 'NOM_is_normal_to_the_escribed cyl.
        Dim n As Integer, Xont0 As Single, Yont0 As Single, Zont0 As Single, X2t0 As Single, Y2t0 As Single, Z2t0 As Single
        Dim XOBA As Single, YOBA As Single, ZOBA As Single, x2bar As Single, y2bar As Single, z2bar As Single, xonbar As Single, yonbar As Single, zonbar As Single
        Dim Pio1(3) As Single, Pi1(3) As Single
        Dim Pi2(3) As Single, Pim1(3) As Single, Pip1(3) As Single, Pio2(3) As Single, Pim2(3) As Single
        Dim nmpm1n(3) As Single, nmpn(3) As Single, nmpmn(3) As Single
        Dim xi0, xim0 As Integer

        'Find the inner normals to the escribed cylinder and take the mean of the 2 values to get a unique value of NOMbar.
        'E_find_also_the_x_y_z_components_of_the_vector_to_the_escribed_cylinder,due_to_circular-section_hull
        For n = 1 To 3
            Pio1(n) = qmn(n, j0, 2)         'Pio1 poin 1 on section o
            Pi1(n) = qmn(n, j0 - 1, 1)      'Pi1 midship point
            Pio2(n) = qmn(n, j0, 1)         'Pio2 different point,same section
        Next n

        Call norm(Pio1, Pi1, Pio2, Xont0, Yont0, Zont0, 1)
        NOM(1, 1) = Xont0 : NOM(2, 1) = Yont0 : NOM(3, 1) = Zont0
        '---------------------------------------
        For xi0 = 2 To i0
            For n = 1 To 3
                Pip1(n) = qmn(n, j0, xi0 + 1)
                Pim1(n) = qmn(n, j0 - 1, xi0)
                Pi2(n) = qmn(n, j0, xi0)
                Pim2(n) = qmn(n, j0, xi0 - 1)
            Next n

            Call norm(Pip1, Pim1, Pi2, Xonbar, Yonbar, Zonbar, 1) 'give the normal to the plane A1A2A3
            'A1-A2-A3(X2bar-Y2bar-Z2bar-Cen.of-cyl.)are3corresp.pts.on3adj.sects.(o-1-2)
            Call norm(Pim2, Pim1, Pi2, X2bar, Y2bar, Z2bar, 2) 'this gives inwards pointing normal NOMbar / couldn,t be outwards

            'NOM_is_normal_to_the_escribed cyl.=average_of_the_2_values_for_NOM_normal to p-plane_and_to_cen._cyl.
            NOM(1, xi0) = 0.5 * (Xonbar + X2bar)
            NOM(2, xi0) = 0.5 * (Yonbar + Y2bar)
            NOM(3, xi0) = 0.5 * (Zonbar + Z2bar)
        Next xi0

        'E_find_now_the_x_y_z_components_of_the_vector_to_the_ESCRIBED_CYL(coord_xibar,zibar,tetij)
        For n = 1 To 3
            nmpmn(n) = qmn(n, j0, i0)
            nmpm1n(n) = qmn(n, j0 - 1, i0 + 1)
            nmpn(n) = qmn(n, j0, i0 + 1)
        Next n

        ' Point i0+1 has no next point, so one reversed normal is used instead of an average.
        Call norm(nmpmn, nmpm1n, nmpn, x2t0, y2t0, z2t0, 2)
        NOM(1, i0 + 1) = x2t0
        NOM(2, i0 + 1) = y2t0
        NOM(3, i0 + 1) = z2t0
        '--------------------------------
        For xim0 = 1 To i0 + 1
            XOBA = 0.0
            ' ZOBA is the normal's component along (0, -cos tet, -sin tet), the change of the
            ' point (-r sin tet, r cos tet) with tet.
            ZOBA = -Cos(tetmn(j0, xim0)) * NOM(2, xim0) - Sin(tetmn(j0, xim0)) * NOM(3, xim0)
            YOBA = -NOM(1, xim0)
            tgmn(xim0) = ZOBA / YOBA

        Next xim0
    End Sub


    Public Sub norm(ByVal p1, ByVal p2, ByVal p3, ByRef X, ByRef Y, ByRef Z, ByVal iv3)
        Dim d, X21, Y21, Z21, X31, Y31, Z31 As Single
        X21 = p1(1) - p3(1) : Y21 = p1(2) - p3(2) : Z21 = p1(3) - p3(3) : X31 = p2(1) - p3(1)
        Y31 = p2(2) - p3(2) : Z31 = p2(3) - p3(3)
        ' The normal is (p1-p3) x (p2-p3) scaled to unit length; iv3=2 reverses it. E.g.
        ' p1=(1,0,0), p2=(0,1,0), p3=(0,0,0) gives (0,0,1). The three points must not be
        ' collinear, or d is zero.
        X = Y21 * Z31 - Z21 * Y31 : Y = Z21 * X31 - X21 * Z31 : Z = X21 * Y31 - Y21 * X31
        d = (X * X + Y * Y + Z * Z) ^ 0.5
        X = X / d : Y = Y / d : Z = Z / d
        If (iv3 = 2) Then
            X = -X : Y = -Y : Z = -Z
        End If


    End Sub
    Public Sub xutet(ByVal r0, ByVal r, ByVal xraij, ByVal pdij, ByVal ysma, ByVal YSIJ, ByRef tetij, ByRef pij, ByVal j0)
        Dim alfa, ui0, vi0 As Single
        Dim i As Integer
        'E_determine_the_coordinates_of_the_rudder_points(xij,yij,zij)
        'E_correct_for any external nozzle to get the true PIJ
        alfa = (pdij / 3.141592654 / r) * r0
        'ui0=cos_-beta      from: vi0 = sin_-beta at page 39 of the S_R_A__(beta=the new toe-angle of rudder elements at sections o and i)
        ui0 = 1.0 / (1.0 + alfa * alfa) ^ 0.5
        vi0 = alfa * ui0

        For i = 1 To j0
            ' This must run before tetij(i) is updated below, as it uses the uncorrected angle.
            pij(1, i) = xraij + alfa * r * tetij(i) - ui0 * ysma * YSIJ(i)        'expressions 3-basex
            tetij(i) = tetij(i) + (vi0 / r) * ysma * YSIJ(i)                      'change in sect. pos. due to effectof Toe Angle.
            pij(2, i) = -r * Sin(tetij(i))                          'here we find initial int. sect._pnts_due_to_tet
            pij(3, i) = r * Cos(tetij(i))                           'similarly init. int. sect._points_take_new_angles.
        Next i
    End Sub
    Public Sub tecolo(ByVal V, ByVal H, ByVal j0, ByVal tetij, ByVal ikenn)
        Dim m As Single, a As Single, teta As Single
        Dim eta, jn, j As Integer
        'above_point/spiral_angle 0, and separation 1/4.pi
        'E_30/7/03_fix_the_section_coordinates_teta(j,i)
        m = 0.5 * (V + H) : a = 0.5 * (H - V)
        jn = j0
        For j = 1 To j0
            eta = j
            teta = eta * 3.141592654 / jn
            If (ikenn = 2) Then
                teta = teta - 1.570796327 / jn
            End If
            ' Cosine spacing from m-a = V to m+a = H; with j0=2, V=0, H=2 this gives 1 and 2, or
            ' 0.293 and 1.707 when ikenn=2 shifts by half a step.
            tetij(j) = m - a * Cos(teta)
        Next j
    End Sub

    Public Sub Lidif(ByVal X, ByVal Y, ByVal ddy, ByVal XVAL, ByVal yval, ByVal jdim, ByVal idim)
        Dim a1st, zeta1 As Single
        Dim i, kount As Integer
        kount = 2

        For i = 1 To jdim
            zeta1 = X(i)
            ' kount is not reset between points, so X must be ascending; past XVAL(idim) the last
            ' segment is extrapolated and below XVAL(2) the first one is. E.g. XVAL=(0,1,2),
            ' yval=(0,2,3), X=1.5 gives kount=3, ddy=1, Y=2.5.
            While (zeta1 >= XVAL(kount) And kount < idim)
                kount = kount + 1
            End While
            a1st = (yval(kount) - yval(kount - 1)) / (XVAL(kount) - XVAL(kount - 1))
            Y(i) = yval(kount - 1) + a1st * (zeta1 - XVAL(kount - 1))
            ddy(i) = a1st
        Next i
    End Sub
End Class
