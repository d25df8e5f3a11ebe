' Helper routines for a vortex-panel calculation, working on 1-based arrays. calco and calco2 fill
' odd-harmonic and integer-harmonic sine/cosine tables, and calmtmr combines two such tables into
' a weighted matrix. delmul spreads a small matrix into a larger block matrix, and calsmn builds a
' strength per strip and panel into a flat vector. cropro and h0dphi are standalone vector and
' angle helpers.
Option Strict Off
Option Explicit On
Partial Public Class Ship_Powering
    Inherits Form
#Region "Ship_Powering, Custom Code Section"
    Public Sub cropro(ByVal A As Object, ByVal B As Object, ByVal C As Object, ByRef cdc As Object)
        '-----------cross product of 2 vectors, normalised into cdc
        Dim cab As Single
        C(1) = A(2) * B(3) - A(3) * B(2)
        C(2) = A(3) * B(1) - A(1) * B(3)
        C(3) = A(1) * B(2) - A(2) * B(1)
        ' cab is the length of C, and C keeps the raw product; for example A=(1,0,0) and B=(0,1,0)
        ' give C=(0,0,1), cab=1 and cdc=(0,0,1), while parallel inputs give cab=0.
        cab = (C(1) * C(1) + C(2) * C(2) + C(3) * C(3)) ^ 0.5
        cdc(1) = C(1) / cab
        cdc(2) = C(2) / cab
        cdc(3) = C(3) / cab
    End Sub
    Public Sub h0dphi(ByVal r, ByVal tgmn, ByVal phi0, ByVal dcmn, ByVal hmn, ByRef h0, ByRef dphi)
        Dim cq, cphi As Single
        h0 = r * tgmn
        ' With r=1 and tgmn=0, h0=0, cq=1 and cphi=0.25*dcmn.
        cq = 1.0# / (r ^ 2 + h0 ^ 2) ^ 0.5
        cphi = 0.25 * dcmn * cq
        dphi = cphi + hmn - phi0
    End Sub
    Public Sub calsmn(ByRef sigmn, ByVal tmn, ByVal qmn, ByVal tetmn, ByVal j0, ByVal i0, ByVal sin0, ByVal con0, ByVal rij, ByVal hm)
        '----------------------calculate bound vortex matrix
        Dim c1(30), es, pie, cp As Single
        Dim c4(3), c4abs(3) As Single
        Dim ed, ssum, cdc As Single
        Dim i, n, m As Integer
        pie = 3.141592654 / j0 : cp = 2.0# / j0
        ' n0 limits the harmonics summed to six, or to j0-1 when there are fewer strips, e.g. j0=4
        ' gives n0=3.
        Dim n0 As Integer = 6 : If j0 - 1 < 6 Then n0 = j0 - 1
        For i = 1 To i0
            es = (rij(i) * rij(i) + hm * hm) ^ 0.5 '--panel strip area
            For n = 1 To j0
                c1(n) = 0.0#
                For m = 1 To j0
                    c1(n) = c1(n) + tmn(m, i) * sin0(m, n)
                Next m
                ' c1(n) ends as (2/j0) times the sum of tmn(m,i)*sin0(m,n) over m.
                c1(n) = c1(n) * cp
            Next n
            For n = 1 To j0
                ssum = 0
                For m = 1 To n0
                    ssum = ssum + c1(m) * m * con0(n, m + 1)
                Next m
                c4(1) = qmn(1, n, i + 1) - qmn(1, n, i)
                c4(2) = qmn(2, n, i + 1) - qmn(2, n, i)
                c4(3) = qmn(3, n, i + 1) - qmn(3, n, i)
                ' ed is the reciprocal length of the edge vector c4 between rows i and i+1 of qmn,
                ' so qmn needs i0+1 entries in its last index.
                ed = 1.0# / (c4(1) * c4(1) + c4(2) * c4(2) + c4(3) * c4(3)) ^ 0.5
                Call skave2(ed, c4)
                c4abs(1) = 0.0#
                c4abs(2) = -Math.Sin(tetmn(n, i))
                c4abs(3) = Math.Cos(tetmn(n, i))
                Call skapro(c4, c4abs, cdc)
                ' Results are packed strip by strip: with j0=4, i=2 and n=3 the slot is 7.
                sigmn((i - 1) * j0 + n) = ssum * pie * es * cdc
            Next n
        Next i
    End Sub
    Public Sub delmul(ByVal i01, ByVal j0k, ByVal i0, ByVal j0, ByRef mtg, ByVal mt, ByVal ityp)
        Dim i1, k1, kk1 As Integer
        Dim k, m, m1 As Integer
        kk1 = 0
        For k = 1 To i01
            For m = 1 To j0k 'go through the whole matrix
                ' kk1 numbers columns across (k,m) and i1 numbers rows across (k1,m1), so mtg must
                ' hold i0*j0 rows and i01*j0k columns.
                kk1 = kk1 + 1 : i1 = 0
                For k1 = 1 To i0
                    For m1 = 1 To j0
                        i1 = i1 + 1
                        mtg(i1, kk1) = 0.0#
                        ' ityp 0 copies mt only into blocks where k1=k; any other ityp copies
                        ' mt(k1,k) only where m equals m1.
                        If ityp = 0 Then
                            If k1 = k Then
                                mtg(i1, kk1) = mt(m1, m)
                            End If
                        Else
                            If m = m1 Then
                                mtg(i1, kk1) = mt(k1, k)
                            End If
                        End If
                    Next m1
                Next k1
            Next m
        Next k
    End Sub
    Public Sub calmtmr(ByVal im1, ByVal im2, ByRef mt, ByVal conk, ByVal con0, ByVal ityp)
        Dim csum, con, fjk, fjk1 As Single
        Dim m, n, nm As Integer
        con = 2.0# / im1 : If ityp = 1 Then con = 2.0# / im2
        ' For im1=4 and ityp 0 this gives con=0.5, fjk=0.5 and fjk1=0.25, so the first and last
        ' terms carry different weights from the inner ones.
        fjk = con : fjk1 = con : If ityp = 1 Then con = con / 2.0#
        If ityp = 1 Then
            fjk1 = fjk1
        Else
            fjk1 = fjk1 / 2.0#
        End If
        For m = 1 To im2
            For n = 1 To im1
                csum = conk(m, 1) * con0(n, 1) * con
                ' When im1 is 1 the inner loop is skipped and column 1 is used by both the first
                ' and last terms.
                For nm = 2 To im1 - 1
                    csum = csum + fjk * conk(m, nm) * con0(n, nm)
                Next nm
                csum = csum + fjk1 * conk(m, im1) * con0(n, im1)
                mt(n, m) = csum
            Next n
        Next m
    End Sub
    Public Sub calco(ByRef con0, ByRef conk, ByVal j0, ByVal j0k, ByVal iop)
        Dim con01, conkm As Single
        Dim conx As Integer
        Dim nx, ib, ic As Integer
        Dim cno As Single = 1.570796327 / j0
        Dim cnk As Single = 1.570796327 / j0k
        For nx = 1 To j0
            conx = 1
            ' The angle step is pi/(2*j0); with j0=2, iop=1 and nx=2 the column holds cos(pi/4)
            ' and cos(3*pi/4).
            con01 = cno * (nx - iop)
            conkm = cnk * (nx - iop)
            For ib = 1 To j0
                If iop = 1 Then con0(ib, nx) = Math.Cos(con01 * conx) 'cos (1x, 3x, 5x, 7x, ...)
                If iop = 0 Then con0(ib, nx) = Math.Sin(con01 * conx) 'sin (1x, 3x, 5x, 7x, ...)
                conx = conx + 2
            Next ib
            conx = 1
            For ic = 1 To j0k
                If iop = 1 Then conk(ic, nx) = Math.Cos(conkm * conx)
                If iop = 0 Then conk(ic, nx) = Math.Sin(conkm * conx)
                conx = conx + 2
            Next ic
        Next nx
    End Sub
    Public Sub calco2(ByRef coj0, ByVal j0)
        Dim x, asqr As Single
        Dim m, n As Integer
        asqr = 3.141592654 / j0
        For m = 1 To j0
            x = asqr * (m - 1)              'x ranges from 0 towards pi in steps of asqr
            For n = 1 To j0
                ' Column 1 has x=0, so every entry there is 1.
                coj0(n, m) = Math.Cos(x * n)
            Next n
        Next m
    End Sub
#End Region
End Class
