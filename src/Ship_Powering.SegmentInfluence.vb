' Builds normal-velocity data for a grid of i0 by j0 elements. alfabe fills sine spacing tables.
' initial normalizes the lij vectors and builds each element's onset vector, its normal part and
' two further parts. calcs3 fills a matrix with the normal velocity that each straight segment
' between qmn nodes induces at each control point, and calcwn projects w30t0 vectors onto each
' element's normal. initial, calcs3 (over segments) and calcwn all count elements with one flat
' counter, j0 index fastest inside the i0 index, so their outputs line up. No fields are shared;
' all data passes through late-bound Object arguments.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Ship_Powering
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Column NXJ of bn0t0 is one control point pij(.,J,I), numbered with J fastest. Row L is one
    ''' segment from qmn(.,I_1,K_1) to qmn(.,I_1,K_1+1), so qmn needs i0+1 entries along its third
    ''' index.
    ''' </summary>
    Sub calcs3(ByVal qmn As Object, ByVal pij As Object, ByVal nij As Object, ByVal bn0t0 As Object, ByVal jp As Object, ByVal ip As Object, ByVal j0 As Object, ByVal i0 As Object)
        Dim xa, ya, vt, scl As Single
        Dim vel(3)
        Dim ap, zap, ap2, xap, yap, TRI As Single
        Dim JRI, xab, yab, zab, bp2, ab2, ab, bp, za As Single
        Dim xbp, ybp, zbp As Single
        Dim xb, yb, zb As Single
        Dim I, NXJ, J, K_1, I_1, L As Integer
        Dim xn, yn, zn, xp, yp, zp As Single
        NXJ = 1
        For I = 1 To ip
            For J = 1 To jp
                xn = nij(1, J, I)
                yn = nij(2, J, I)
                zn = nij(3, J, I)
                L = 1
                For K_1 = 1 To i0
                    For I_1 = 1 To j0
                        xa = qmn(1, I_1, K_1)
                        ya = qmn(2, I_1, K_1)
                        za = qmn(3, I_1, K_1)
                        xb = qmn(1, I_1, K_1 + 1)
                        yb = qmn(2, I_1, K_1 + 1)
                        zb = qmn(3, I_1, K_1 + 1)
                        xp = pij(1, J, I)
                        yp = pij(2, J, I)
                        zp = pij(3, J, I)
                        xbp = xb - xp
                        ybp = yb - yp
                        zbp = zb - zp
                        bp2 = xbp * xbp + ybp * ybp + zbp * zbp
                        bp = bp2 ^ 0.5
                        xab = xb - xa
                        yab = yb - ya
                        zab = zb - za
                        ab2 = xab * xab + yab * yab + zab * zab
                        ab = ab2 ^ 0.5
                        xap = xa - xp
                        yap = ya - yp
                        zap = za - zp
                        ap2 = xap ^ 2 + yap ^ 2 + zap ^ 2
                        ap = ap2 ^ 0.5
                        ' TRI is the projection of P-A onto the segment times its length, and JRI
                        ' is the squared distance from P to the segment's line. For example,
                        ' A=(0,0,0), B=(2,0,0), P=(1,1,0) gives ab2=4, ap2=2, bp2=2, TRI=2,
                        ' JRI=1.
                        TRI = (ab2 + ap2 - bp2) / 2.0
                        JRI = ap2 - TRI ^ 2 / ab2
                        ' When P lies on the segment's line (JRI under 1e-6) but outside it (TRI<0
                        ' before A, TRI>ab2 beyond B), the empty Then falls through to the
                        ' collinear formula. Otherwise the Else branch runs and its GoTo skips
                        ' that block.
                        If (JRI < 0.000001) And ((TRI < 0) Or (TRI > ab2)) Then
                        Else
                            ' 0.07957747155 is 1/(4π), and the direction is the sum of the unit
                            ' vectors from P to A and from P to B. In the example above,
                            ' (2-2-2)/1/2 gives vt=-1/(4π), the unit-vector sum is (0,-√2,0), and
                            ' vel is (0,√2/(4π),0).
                            vt = 0.07957747155 * ((ap2 - ap * bp - TRI) / JRI) / ab
                            xap = xap / ap
                            yap = yap / ap
                            zap = zap / ap
                            xbp = xbp / bp
                            ybp = ybp / bp
                            zbp = zbp / bp
                            GoTo line
                        End If
                        ' 0.039788735775 is 1/(8π). For A=(0,0,0), B=(2,0,0), P=(3,0,0): ab2=4,
                        ' ap2=9, bp2=1, TRI=6 and JRI=0. That gives vt=(4/1)/6/(8π)=1/(12π),
                        ' negated because P is beyond B.
                        vt = 0.039788735775 * (ab2 / (bp2 - JRI)) / TRI
                        If TRI > ab2 Then
                            vt = -vt
                        End If
                        ' A-P is scaled by -(bp2-ap2)/TRI and AB replaces B-P. In the example
                        ' scl=4/3, xap becomes -4, and vel(1)=vt*(-4+2)=1/(6π).
                        scl = -(bp2 - ap2) / TRI
                        xap = xap * scl
                        yap = yap * scl
                        zap = zap * scl
                        xbp = xab
                        ybp = yab
                        zbp = zab
line:
                        vel(1) = vt * (xap + xbp)
                        vel(2) = vt * (yap + ybp)
                        vel(3) = vt * (zap + zbp)
                        ' L restarts at 1 for every control point, so each column receives i0*j0
                        ' entries.
                        bn0t0(L, NXJ) = xn * vel(1) + yn * vel(2) + zn * vel(3)
                        L = L + 1
                    Next I_1
                Next K_1
                NXJ = NXJ + 1
            Next J
        Next I
    End Sub


    ''' <summary>
    ''' KB_1 counts elements in the same order as the rows of bn0t0. nvaa is all ones, so every
    ''' element in station K_1 gets axial value hm, also kept in hvonr(K_1); nvaa's bounds cap i0 at
    ''' 30.
    ''' </summary>
    Sub initial(ByVal lij As Object, ByVal rij As Object, ByVal vin As Object, ByVal vi3 As Object, ByVal v2ij As Object, ByVal vqn As Object, ByVal tauij As Object, ByVal noij As Object, ByVal tetij As Object, ByVal hm As Object, ByVal hvonr As Object, ByVal nax As Object, ByVal j0 As Object, ByVal i0 As Object)
        Dim VTA, VTB As Single
        Dim DP1S2(3) As Single
        Dim TAU1(3) As Single
        Dim TAU2(3) As Single
        Dim vn0 As Single
        Dim K_1, KB_1, KBA As Integer
        Dim R123, SUMSQ As Single
        Dim nvaa(30) As Single
        Dim SX1S(3) As Single
        Dim vy, vz As Single
        For K_1 = 1 To i0
            nvaa(K_1) = 1
        Next K_1
        KB_1 = 1
        For K_1 = 1 To i0
            vn0 = hm * nvaa(K_1)
            hvonr(K_1) = vn0
            For KBA = 1 To j0
                SUMSQ = lij(1, KBA, K_1) ^ 2 + lij(2, KBA, K_1) ^ 2 + lij(3, KBA, K_1) ^ 2
                SX1S(1) = lij(1, KBA, K_1)
                SX1S(2) = lij(2, KBA, K_1)
                SX1S(3) = lij(3, KBA, K_1)
                ' skave2 receives the reciprocal length and the components, and what it leaves in
                ' SX1S overwrites lij.
                R123 = 1 / SUMSQ ^ 0.5
                Call skave2(R123, SX1S)
                lij(1, KBA, K_1) = SX1S(1)
                lij(2, KBA, K_1) = SX1S(2)
                lij(3, KBA, K_1) = SX1S(3)
                ' The onset vector is (hm, -cos(tetij)·rij, -sin(tetij)·rij). vin holds its dot
                ' product with noij, vi3 keeps the vector, and vqn is reset to zero.
                vy = -Math.Cos(tetij(KBA, K_1)) * rij(K_1)
                vz = -Math.Sin(tetij(KBA, K_1)) * rij(K_1)
                vqn(KB_1) = 0.0
                vin(KB_1) = noij(1, KBA, K_1) * vn0 + noij(2, KBA, K_1) * vy + noij(3, KBA, K_1) * vz
                DP1S2(1) = vn0
                DP1S2(2) = vy
                DP1S2(3) = vz
                vi3(1, KB_1) = DP1S2(1)
                vi3(2, KB_1) = DP1S2(2)
                vi3(3, KB_1) = DP1S2(3)
                TAU1(1) = tauij(1, KBA, K_1, 1)
                TAU1(2) = tauij(2, KBA, K_1, 1)
                TAU1(3) = tauij(3, KBA, K_1, 1)
                TAU2(1) = tauij(1, KBA, K_1, 2)
                TAU2(2) = tauij(2, KBA, K_1, 2)
                TAU2(3) = tauij(3, KBA, K_1, 2)
                ' skapro combines the onset vector with each tauij vector, and its results,
                ' returned through VTA and VTB, fill rows 1 and 2 of v2ij.
                Call skapro(DP1S2, TAU1, VTA)
                Call skapro(DP1S2, TAU2, VTB)
                v2ij(1, KB_1) = VTA
                v2ij(2, KB_1) = VTB
                KB_1 = KB_1 + 1
            Next KBA
        Next K_1
    End Sub


    ''' <summary>
    ''' sam(1..i0+1) holds sin(iπ/i0) for i=0..i0, with sam(1) set to 0 directly, and sai holds the
    ''' midpoints sin((i-0.5)π/i0). For i0=4, sai is sin(π/8)…sin(7π/8) and sam is 0, sin(π/4), 1,
    ''' sin(3π/4), sin(π).
    ''' </summary>
    Sub alfabe(ByVal i0 As Object, ByVal j0 As Object, ByVal sai As Object, ByVal sbj As Object, ByVal sam As Object, ByVal sbn As Object)
        Dim SA, SAs, SBk2, BETAK As Single
        Dim J, K, M, i, K_1, I_1 As Integer
        M = i0 : K = j0
        For I_1 = 1 To i0
            i = I_1
            SA = (i * 3.141592654) / M
            SAs = ((i - 0.5) * 3.141592654) / M
            sai(I_1) = Math.Sin(SAs)
            sam(I_1 + 1) = Math.Sin(SA)
        Next I_1
        sam(1) = 0.0
        For K_1 = 1 To j0
            J = K_1
            BETAK = (J * 3.141592654) / K
            ' 1.570796327 is π/2, so sbn(k)=sin((k-0.5)π/j0) holds midpoints while sbj holds the
            ' interval ends sin(kπ/j0).
            SBk2 = (BETAK - 1.570796327 / K)
            sbj(K_1) = Math.Sin(BETAK)
            sbn(K_1) = Math.Sin(SBk2)
        Next K_1
    End Sub

    ''' <summary>
    ''' NXPOIS follows initial's KB_1 order. For each of the i02 vectors w30t0(.,KKA2,NXPOIS), the
    ''' component along noij goes to wn0t0(KKA2,1,NXPOIS). KKA2 is a Single that is converted
    ''' implicitly when used as an index.
    ''' </summary>
    Sub calcwn(ByVal noij As Object, ByVal w30t0 As Object, ByVal wn0t0 As Object, ByVal j0 As Object, ByVal i0 As Object, ByVal i02 As Object)
        Dim NY As Integer
        Dim KKA2 As Single
        Dim NXPOIS As Integer
        Dim NY1 As Integer
        Dim NORX, NORY, NORZ As Single
        NXPOIS = 1
        For NY = 1 To i0
            For NY1 = 1 To j0
                NORX = noij(1, NY1, NY)
                NORY = noij(2, NY1, NY)
                NORZ = noij(3, NY1, NY)
                For KKA2 = 1 To i02
                    wn0t0(KKA2, 1, NXPOIS) = w30t0(1, KKA2, NXPOIS) * NORX + w30t0(2, KKA2, NXPOIS) * NORY + w30t0(3, KKA2, NXPOIS) * NORZ
                Next KKA2
                NXPOIS = NXPOIS + 1
            Next NY1
        Next NY
    End Sub

End Class
