' Computes the five results rkt, rkq, eta, cppl and cpmi from blade panel geometry, and returns
' them through the last five ByRef arguments. The method builds shape-function matrices and wake
' points for the key blade. It builds the same for the other k0 - 1 blades, rotated by 2π t/k0. It
' then assembles an influence matrix, LU-factors it once and solves it for the strengths sol.
' Those strengths are reused in a fixed order: first for induced velocities in two tau directions,
' then for edge velocities, then for the final routines CalKtKq, CalGaij and CalCPress. Local
' buffers such as amat, ou, ry, rz and s1 are overwritten between stages, so reordering steps
' changes the results.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameters ending in k mirror the unsuffixed ones for a second grid of icl by kcl panels,
    ''' which is rotated to the other blades. The parameters are untyped, so the arrays arrive as
    ''' Object and are late-bound.
    ''' </summary>
    Private Sub KTKQPROP(ByVal k0, ByVal j0, ByVal i0, ByVal fjm, ByVal rij, ByVal cij, ByVal pdij, _
    ByVal xij, ByVal rtetij, ByVal pij, ByVal noij, ByVal notet, ByVal nor, ByVal r0, ByVal tmn, ByVal lij, ByVal rmn, _
    ByVal cmn, ByVal tgmn, ByVal hmn, ByVal xmn, ByVal rtmn, ByVal qmn, ByVal tmn2, ByVal nomn, ByVal rijk, ByVal _
    cijk, ByVal pdijk, ByVal xijk, ByVal rtetijk, ByVal pijk, ByVal noijk, ByVal notetk, ByVal nork, ByVal tmnk, ByVal _
    lijk, ByVal rmnk, ByVal cmnk, ByVal tgmnk, ByVal hmnk, ByVal xmnk, ByVal rtmnk, ByVal qmnk, ByVal tmn2k, ByVal nomnk, _
    ByRef rkt, ByRef rkq, ByRef eta, ByRef cppl, ByRef cpmi)
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim ipass As Integer
        Dim jw As Integer
        Dim ic As Integer
        Dim t As Single
        Dim rad As Single
        Dim phmn As Single
        Dim phit As Single
        Dim dchord As Single
        Dim dtn As Single
        Dim dta As Single
        Dim dtnk As Single
        Dim dtak As Single
        Dim dphi As Single
        Dim y2 As Single
        Dim dphib As Single
        Dim phb As Single
        Dim phik As Single
        Dim qk As Single
        Dim thet As Single
        Dim vdot As Single
        Dim vyr As Single
        Dim vzr As Single
        Dim f(20, 20) As Single
        Dim s(20, 20) As Single
        Dim ff(20, 20) As Single
        Dim ss(20, 20) As Single
        Dim p0(20, 20) As Single
        Dim df0(20, 20) As Single
        Dim p0k(20, 20) As Single
        Dim fm(20, 20) As Single
        Dim fmk(20, 20) As Single
        Dim gkm(100, 100) As Single
        Dim gkmk(100, 100) As Single
        Dim g2k(100, 100) As Single
        Dim rtmr(30, 30) As Single
        Dim tmt(30, 30) As Single
        Dim rtmrk(30, 30) As Single
        Dim sm(100) As Single
        Dim smk(100) As Single
        Dim wk(3, 200, 200) As Single
        Dim wkk(3, 200, 200) As Single
        Dim wkall(3, 100, 100, 100) As Single
        Dim xyz(3) As Single
        Dim xyzk(3, 30, 30, 30) As Single
        Dim rtet(30, 30) As Single
        Dim nv(3, 30, 30) As Single
        Dim pv(3, 30, 30) As Single
        Dim tau(3, 16, 16, 2) As Single
        Dim tm2(30, 30) As Single
        Dim tau2(3, 16, 16, 2) As Single
        Dim vz(3, 30, 30) As Single
        Dim pedge(3, 30, 30) As Single
        Dim nedge(3, 30, 30) As Single
        Dim kw(30) As Single
        Dim va(30) As Single
        Dim vw(200) As Single
        Dim vin(200) As Single
        Dim vel(3, 200) As Single
        Dim vt(2, 200) As Single
        Dim amat(200, 200) As Single
        Dim qw(3, 30) As Single
        Dim indx(150) As Single
        Dim wv(10, 30, 150) As Single
        Dim wn(16, 30, 200) As Single
        Dim alf(30) As Single
        Dim bet(30) As Single
        Dim gam(30) As Single
        Dim dlt(30) As Single
        Dim kdum(30) As Single
        Dim dltk(30) As Single
        Dim xkt(300, 30) As Single
        Dim ou(300) As Single
        Dim ry(300) As Single
        Dim rz(300) As Single
        Dim rhs(300) As Single
        Dim tauk(3, 10, 10) As Single
        Dim xkt1(300) As Single
        Dim dvt(2, 300) As Single
        Dim s1(200) As Single
        Dim ury(1, 300) As Single
        Dim urz(1, 300) As Single
        Dim gaij(100) As Single
        Dim sol(1, 200) As Single
        Dim solk(1, 230) As Single
        Dim ga(30) As Single
        Dim gak(30) As Single
        Dim hes(100, 100) As Single
        Dim icl As Integer
        Dim kcl As Integer
        Dim kckt As Integer
        Dim kckq As Integer
        ' icl and kcl fix the second grid at 5 by 5. kckt * kckq = 256 sets how many
        ' right-hand-side and result slots are cleared or filled, so i0 * j0 must not exceed it.
        icl = 5
        kcl = 5
        kckt = 16
        kckq = 16
        Dim iblade As Integer
        Dim mmk0 As Integer
        Dim nml As Integer
        Dim j10 As Integer
        Dim jlb As Integer
        Dim nshhj As Integer
        Dim jdr As Integer
        Dim nkm As Integer
        Dim nkr As Integer
        Dim jang As Single
        Dim fjmx As Single
        Dim wmk As Single
        Dim delth As Single
        ' The key-blade wake gets iblade + 1 = 181 points. The other blades get jang + 1 = 91
        ' points with a step fjmx = 2 times larger, so points times step match.
        mmk0 = 10
        iblade = 180
        fjmx = 2
        nml = 1
        jang = iblade / 2
        Dim ri As Single
        ' ri averages pdij(i0) with fjm and divides by FOC.Pi. delpitch is fjm divided the same
        ' way, and both feed the wake and source setup.
        ri = (pdij(i0) + fjm) / 2
        ri = ri / FOC.Pi
        Dim delpitch As Single
        delpitch = fjm / FOC.Pi
        calco(f, s, j0, icl, 1)
        calco(ff, ss, i0, kcl, 0)
        calco(p0, df0, j0, icl, 0)
        calco2(p0k, j0)
        calmtmr(j0, icl, fm, s, f, 1)
        calmtmr(i0, kcl, fmk, ss, ff, 0)
        delmul(i0, icl, i0, j0, gkm, fm, 0)
        delmul(kcl, icl, i0, icl, gkmk, fmk, 1)
        emamu(0, gkmk, gkm, g2k, icl * kcl, icl * i0, i0 * j0)
        ' rtmr divides rtmn by the radius of its spanwise station over i0 + 1 stations, while tmt
        ' skips the first chordwise entry of tmn.
        For i = 1 To i0 + 1
            For j = 1 To j0
                rtmr(j, i) = rtmn(j, i) / rmn(i)
            Next
        Next
        For i = 1 To i0
            For j = 1 To j0
                tmt(j, i) = tmn(j + 1, i)
            Next
        Next
        For i = 1 To kcl + 1
            For j = 1 To icl
                rtmrk(j, i) = rtmnk(j, i) / rmnk(i)
            Next
        Next
        calsmn(sm, tmt, qmn, rtmr, j0, i0, p0, f, rij, delpitch)
        calsmn(smk, tmnk, qmnk, rtmrk, icl, kcl, df0, s, rijk, delpitch)
        ' This is the angular wake step. With k0 = 4, wmk = 40 and delth = 2π/40 ≈ 0.157.
        wmk = k0 * mmk0
        delth = 6.283185308 / wmk
        ' At each key-blade radius, the last chordwise point, the chord step and the two
        ' per-radius values go through h0dphi to give y2 and dphi. Wake then fills row i of wk.
        For i = 1 To i0 + 1
            rad = rmn(i)
            phmn = qmn(1, j0, i)
            phit = rtmr(j0, i)
            dchord = cmn(i) / j0
            dtn = tgmn(i)
            dta = hmn(i)
            h0dphi(rad, dtn, phit, dchord, dta, y2, dphi)
            Wake(y2, ri, rad, phmn, phit, dphi, delth, wk, i, iblade + 1)
        Next
        ' For each other blade t from 1 to k0 - 1, the second-grid angles are shifted by dphib =
        ' 2π t/k0, which is π/2 for t = 1 with k0 = 4. wkk is reused for each blade, so its row is
        ' copied into wkall before the next t overwrites it.
        For i = 1 To kcl + 1
            rad = rmnk(i)
            phmn = qmnk(1, icl, i)
            phit = rtmrk(icl, i)
            dchord = cmnk(i) / icl
            dtnk = tgmnk(i)
            dtak = hmnk(i)
            h0dphi(rad, dtnk, phit, dchord, dtak, y2, dphi)
            For t = 1 To k0 - 1
                dphib = 6.283185308 * t / k0
                phb = phit + dphib
                Wake(y2, ri, rad, phmn, phb, dphi, fjmx * delth, wkk, i, jang + 1)
                For jw = 1 To jang + 1
                    For ic = 1 To 3
                        wkall(ic, jw, i, t) = wkk(ic, jw, i)
                    Next
                Next
                ' Each shifted control point goes through zylkart, and its three components are
                ' kept per blade in xyzk.
                For j = 1 To icl
                    phik = rtmrk(j, i) + dphib
                    qk = qmnk(1, j, i)
                    zylkart(xyz, qk, rad, phik)
                    xyzk(1, j, i, t) = xyz(1)
                    xyzk(2, j, i, t) = xyz(2)
                    xyzk(3, j, i, t) = xyz(3)
                Next
            Next
        Next
        ' The panel arrays carry an extra leading chordwise entry, so entry j + 1 is stored at j.
        ' rtet is divided by the strip radius like rtmr.
        For i = 1 To i0
            For j = 1 To j0
                rtet(j, i) = rtetij(j + 1, i) / rij(i)
                nv(1, j, i) = noij(1, j + 1, i)
                nv(2, j, i) = noij(2, j + 1, i)
                nv(3, j, i) = noij(3, j + 1, i)
                pv(1, j, i) = pij(1, j + 1, i)
                pv(2, j, i) = pij(2, j + 1, i)
                pv(3, j, i) = pij(3, j + 1, i)
            Next
        Next
        caltau(tau, nv, rtet, j0, i0)
        For i = 1 To i0
            For j = 1 To j0
                tm2(j, i) = tmn2(j, i) / rij(i)
            Next
        Next
        ' caltau runs twice: on nv and rtet to give tau, and on nomn and tm2 to give tau2, which
        ' only CalKtKq receives.
        caltau(tau2, nomn, tm2, j0, i0)
        For i = 1 To i0
            For j = 1 To j0
                For t = 1 To 3
                    vz(t, j, i) = 0
                Next
            Next
        Next
        ' With j10 fixed at 0, jlb is 1, so the edge stage below works on one chordwise row per
        ' strip.
        j10 = 0
        jlb = j0
        If j10 = 0 Then
            jlb = 1
        End If
        ' Row 1 of pij and noij, the entry skipped above, becomes the edge point and normal set.
        For i = 1 To i0
            For t = 1 To 3
                pedge(t, 1, i) = pij(t, 1, i)
                nedge(t, 1, i) = noij(t, 1, i)
            Next
        Next
        ' Edge sample positions step through wk by nshhj, so j = 1, 2, 3 give jw = 1, 5, 9. kw
        ' records these positions.
        nshhj = 4
        For j = 1 To j0
            jw = 1 + (j - 1) * nshhj
            calpexij(wk, pedge, nedge, rmn, rij, jw, j + 1, i0)
            kw(j) = jw
        Next
        jdr = 0
        ' initial fills vin, vel, vt, vw and va. vin and vw form the right-hand side, vt is added
        ' to later, and va enters vdot.
        initial(lij, rij, vin, vel, vt, vw, tau, nv, rtet, delpitch, va, jdr, j0, i0)
        ' amat times sm gives vw. calcb3, calcw, calcwn and acrsi2 then add wake terms before
        ' ludcmp factors amat in place, with the pivots kept in indx for solvlu.
        calcs3(qmn, pv, nv, amat, j0, i0, j0, i0)
        mul1(amat, sm, vw, j0, i0, j0, i0)
        dataqwm1(qw, wk, i0, 0)
        calcb3(qmn, qw, pv, nv, amat, j0, i0, j0, i0, 0, nml)
        calcw(wk, pv, wv, j0, i0, j0, i0, iblade, nml)
        calcwn(nv, wv, wn, j0, i0, i0)
        acrsi2(1, amat, wn, i0, j0, 2)
        nkm = i0 * j0
        ludcmp(amat, nkm, kckt * kckq, indx)
        alfabe(i0, j0, alf, bet, gam, dlt)
        alfabe(kcl, icl, kdum, kdum, kdum, dltk)
        For n = 1 To kckt * kckq
            ou(n) = 0
            For t = 1 To 2
                xkt(n, t) = 0
            Next
            ry(n) = 0
            rz(n) = 0
        Next
        ' Only the first i0 * j0 entries get -vin - vw. With i0 = j0 = 5, entries 26 to 256 stay
        ' zero.
        For n = 1 To kckt * kckq
            If n > i0 * j0 Then
                rhs(n) = 0
            Else
                rhs(n) = -vin(n) - vw(n)
            End If
        Next
        ' sol holds the solution in row 1. emamu maps it through g2k onto the second grid as solk.
        solvlu(amat, rhs, sol, nkm, indx)
        emamu(0, g2k, sol, solk, kcl * icl, i0 * j0, 1)
        calgal(sol, ga, dlt, cij, j0, i0)
        calgal(solk, gak, dltk, cijk, icl, kcl)
        For i = 1 To 100
            For j = 1 To 100
                hes(i, j) = 0
            Next
        Next
        emamu(0, hes, g2k, amat, i0 * j0, kcl * icl, i0 * j0)
        Dim hc(1, 100) As Single
        emamu(0, amat, sol, hc, i0 * j0, i0 * j0, 1)
        acrsi2(0, amat, wn, i0, j0, 2)
        emamu(0, amat, sol, hc, i0 * j0, i0 * j0, 1)
        Dim xts(10, 1, 100) As Single
        For i = 1 To 5
            For j = 1 To 100
                xts(i, 1, j) = 0
            Next
        Next
        acrsi3(0, amat, fmk, xts, i0, j0, kcl, 2)
        emamu(0, amat, sol, hc, i0 * j0, i0 * j0, 1)
        ' For each tau direction ipass, calcs3 and mul1 turn tauk and sm into xkt. The last
        ' chordwise entry of each strip then copies its neighbour, so with j0 = 5 strip 2 sets
        ' xkt(10) = xkt(9).
        For ipass = 1 To 2
            For i = 1 To 10
                For j = 1 To 10
                    tauk(1, j, i) = tau(1, j, i, ipass)
                    tauk(2, j, i) = tau(2, j, i, ipass)
                    tauk(3, j, i) = tau(3, j, i, ipass)
                Next
            Next
            calcs3(qmn, pv, tauk, amat, j0, i0, j0, i0)
            mul1(amat, sm, xkt1, j0, i0, j0, i0)
            For j = 1 To j0 * i0
                xkt(j, ipass) = xkt1(j)
            Next
            For i = 1 To i0
                xkt(i * j0, ipass) = xkt(i * j0 - 1, ipass)
            Next
        Next
        ' vt gains ou, from amat times sol, plus ry, rz and xkt, on top of the value initial left
        ' there. dvt removes xkt again, leaving the induced part plus the initial vt.
        For ipass = 1 To 2
            For i = 1 To i0
                For j = 1 To j0
                    tauk(1, j, i) = tau(1, j, i, ipass)
                    tauk(2, j, i) = tau(2, j, i, ipass)
                    tauk(3, j, i) = tau(3, j, i, ipass)
                Next
            Next
            calcb3(qmn, qw, pv, tauk, amat, j0, i0, j0, i0, 0, nml)
            nkm = i0 * j0
            calcwn(tauk, wv, wn, j0, i0, i0)
            For n = 1 To kckt * kckq
                ou(n) = 0
                ry(n) = 0
                rz(n) = 0
            Next
            For j = 1 To i0 * j0
                s1(j) = sol(1, j)
            Next
            mul1(amat, s1, ou, j0, i0, j0, i0)
            acrsi2(0, amat, wn, i0, j0, 2)
            emamu(0, amat, sol, ury, i0 * j0, i0 * j0, 1)
            acrsi3(0, amat, fmk, xts, i0, j0, kcl, 2)
            emamu(0, amat, sol, urz, i0 * j0, i0 * j0, 1)
            For n = 1 To i0 * j0
                ry(n) = ury(1, n)
                rz(n) = urz(1, n)
                vt(ipass, n) = ou(n) + ry(n) + rz(n) + xkt(n, ipass) + vt(ipass, n)
                ou(n) = 0
                dvt(ipass, n) = vt(ipass, n) - xkt(n, ipass)
            Next
        Next
        ' The same chain as above runs on pedge and nedge with jlb rows per strip, and nkr = i0 *
        ' jlb sizes accwn.
        calcb3(qmn, qw, pedge, nedge, amat, jlb, i0, j0, i0, 0, nml)
        calcw(wk, pedge, wv, jlb, i0, j0, i0, iblade, nml)
        calcwn(nedge, wv, wn, jlb, i0, i0)
        For n = 1 To i0 * j0
            ou(n) = 0
            ry(n) = 0
            rz(n) = 0
            s1(n) = sol(1, n)
        Next
        mul1(amat, s1, ou, jlb, i0, j0, i0)
        nkr = i0 * jlb
        accwn(0, amat, wn, nkr, i0, j0, 2)
        emamu(0, amat, sol, ury, i0 * jlb, i0 * j0, 1)
        For i = 1 To 100
            For j = 1 To 100
                amat(i, j) = 0
            Next
        Next
        emamu(0, amat, sol, urz, i0 * jlb, i0 * j0, 1)
        ' ury and urz are flattened strip by strip into ry and rz, jlb entries per strip.
        n = 1
        For i = 1 To i0
            For j = 1 To jlb
                ry(n) = ury(j, i)
                rz(n) = urz(j, i)
                n = n + 1
            Next
        Next
        ' thet = atan(-y/z) at each edge point gives a direction scaled by rij(i), stored as vyr
        ' and vzr. vdot is the edge normal dotted with (va(i), vyr, vzr). rhs adds vdot to the
        ' induced terms, while ry keeps vdot alone.
        n = 1
        For i = 1 To i0
            For j = 1 To jlb
                thet = Math.Atan(-pedge(2, j, i) / pedge(3, j, i))
                vyr = -Math.Cos(thet) * rij(i)
                vzr = -Math.Sin(thet) * rij(i)
                vdot = nedge(1, j, i) * va(i) + nedge(2, j, i) * vyr + nedge(3, j, i) * vzr
                rhs(n) = ou(n) + ry(n) + rz(n) + vdot
                ry(n) = vdot
                ' Only the first edge point of strip i adds vw from that strip's first panel. Half
                ' of that sum divided by j0 goes to ou(i) for CalKtKq, and with jlb = 1 this
                ' happens for every strip.
                If n = 1 + (i - 1) * jlb Then
                    rhs(n) = rhs(n) + vw(1 + (i - 1) * j0)
                    ou(i) = rhs(n) * 0.5 / j0
                End If
                n = n + 1
            Next
        Next
        ' CalKtKq combines dvt, tau2, sol and ou into rkt, rkq and eta. CalGaij derives gaij from
        ' sol, and CalCPress uses gaij with vt to fill cppl and cpmi.
        CalKtKq(dvt, tau2, sol, qmn, rmn, alf, tmn, xmn, cij, xij, r0, j0, i0, k0, nomn, ou, fjm, rkt, rkq, eta)
        CalGaij(sol, gaij, j0, i0, f, p0k, bet, cij)
        CalCPress(vt, tau, lij, nv, xij, rij, cij, rmn, gaij, sol, vel, j0, i0, cppl, cpmi)
    End Sub
End Class
