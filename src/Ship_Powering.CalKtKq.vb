' Computes thrust, torque and efficiency coefficients for a lifting grid of i0 radial strips by j0
' chordwise panels. Each panel's force comes from two interpolated velocity contributions, crossed
' with the panel segment and scaled by its circulation; its moment is taken about the segment
' midpoint. Leading-edge panels add a suction term. A flat-plate friction estimate is added per
' strip at ship and model scale. The accumulated sums go to wrbeiw.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Ship_Powering
	Inherits System.Windows.Forms.Form

	' ******************************************************************************
	' ** subroutine to calculate Kt, Kq and efficiency ETA
	' ******************************************************************************
	Public Sub CalKtKq(ByVal v2ij As Object, ByVal taumn As Object, ByVal gamnn As Object, ByVal qmn As Object, ByVal rmn As Object, ByVal siai As Object, ByVal tmnn As Object, ByVal xmn As Object, ByVal cij As Object, ByVal xij As Object, ByVal r0 As Object, ByVal j0 As Object, ByVal i0 As Object, ByVal k0 As Object, ByVal noij As Object, ByVal cs As Object, ByVal fjm As Object, ByVal rkt As Object, ByVal rkq As Object, ByVal eta As Object)
		Dim sdot As Single
		Dim cd As Single
		Dim dtn(3), dfn(3) As Single
		Dim cf, xk As Single
		Dim force(3) As Single
		Dim dr As Single
		Dim rps(3), pvec(3) As Single
		Dim qn As Single
		Dim tau(3) As Single
		Dim vm1, vm As Single
		Dim gam(300) As Single
		Dim gz As Single
		Dim m, i, nn, ii, n As Integer
		Dim jh As Single
		Dim summ(3), dn(10), sumf(3), xn(10) As Single
		Dim scale As Single
		Dim seg(3) As Single
		Dim proae As Single
		Dim k As Integer
		Dim nrm(3) As Single
		Dim nout As Integer
		Dim dpr(2) As Single
		Dim rns, rmid As Single
		Dim sums(3) As Single
		Dim sumqmn As Single
		Dim tau1(3), tau2(3), vtp(3) As Single
		Dim ttmn(30, 30) As Single
		Dim tcr As Single
		Dim vsij(2, 30) As Single
		Dim v1, v2 As Single
		Dim vel2(3), vel(3) As Single
		Dim vx, xlo, xhi As Single
		Dim xs(30) As Single
		Dim sum0n(3) As Single

		jh = j0 / 2
		scale = 100
		nout = 11
		' Two scales are evaluated side by side. For r0 = 1, dpr(1) = 2 and dpr(2) = 0.02. Only
		' indices 1 and 2 of xn and dn are used. The ship's propeller turns at its rpm; the model,
		' at the same J, turns sqrt(scale) times faster.
		dpr(1) = r0 * 2
		dpr(2) = dpr(1) / scale
		rps(1) = FOC.Ship_Dimensions.rpm / 60
		rps(2) = rps(1) * scale ^ 0.5
		' Both scales start with zero friction sums in index 1 (ship) and index 2 (model).
		For i = 1 To 2
			xn(i) = 0
			dn(i) = 0
		Next i
		skave2(0.0#, sumf)
		skave2(0.0#, sums)
		skave2(0.0#, summ)
		sumqmn = 0
		nn = 1
		' nn counts panels across all strips, so it must advance once per inner pass to stay
		' aligned with gamnn and v2ij.
		For m = 1 To i0
			For n = 1 To j0
				ttmn(n, m) = tmnn(n + 1, m)
				gam(nn) = gamnn(1, nn)
				xs(n) = xij(n + 1)
				seg(1) = qmn(1, n, m + 1) - qmn(1, n, m)
				seg(2) = qmn(2, n, m + 1) - qmn(2, n, m)
				seg(3) = qmn(3, n, m + 1) - qmn(3, n, m)
				proae = (seg(1) ^ 2 + seg(2) ^ 2 + seg(3) ^ 2) ^ 0.5
				For ii = 1 To 2
					' The first panel has no previous point, so it interpolates forward over the
					' interval from xs(1) to xij(3). On the last strip the lower value is set
					' equal to the upper, giving a constant velocity.
					If n > 1 Then
						vm = v2ij(ii, nn)
						vm1 = v2ij(ii, nn - 1)
						If m = i0 And n = 2 Then vm1 = vm
						xhi = xs(n)
						xlo = xs(n - 1)
					Else
						vm = v2ij(ii, nn + 1)
						vm1 = v2ij(ii, nn)
						If m = i0 Then vm1 = vm
						xhi = xij(n + 2)
						xlo = xs(n)
					End If
					' Linear interpolation at xmn(n). For example, vm1 = 1, vm = 3, xlo = 0, xhi =
					' 1 and xmn = 0.25 give 1.5.
					vsij(ii, n) = vm1 + (vm - vm1) / (xhi - xlo) * (xmn(n) - xlo)
				Next ii
				v1 = vsij(1, n)
				tau1(1) = taumn(1, n, m, 1)
				tau1(2) = taumn(2, n, m, 1)
				tau1(3) = taumn(3, n, m, 1)
				skave1(v1, tau1, vel)
				v2 = vsij(2, n)
				tau2(1) = taumn(1, n, m, 2)
				tau2(2) = taumn(2, n, m, 2)
				tau2(3) = taumn(3, n, m, 2)
				skave1(v2, tau2, vel2)
				addve(vel2, vel)
				cropro(vel, seg, pvec, vel2)
				gz = gam(nn)
				skave1(gz, pvec, force)
				addve(force, sumf)
				sum0n(1) = qmn(1, n, m) + seg(1) / 2.0
				sum0n(2) = qmn(2, n, m) + seg(2) / 2.0
				sum0n(3) = qmn(3, n, m) + seg(3) / 2.0
				cropro(sum0n, force, pvec, vel2)
				addve(pvec, summ)
				' Only leading-edge panels add the suction force, weighted by cij(m)*cs(m)^2 over
				' the segment length.
				If n = 1 Then
					skapro(seg, tau2, sdot)
					nrm(1) = noij(1, n, m)
					nrm(2) = noij(2, n, m)
					nrm(3) = noij(3, n, m)
					cropro(nrm, seg, pvec, vel2)
					skave2(sdot, pvec)
					xk = cij(m) * cs(m) * cs(m) / proae
					skave2(xk, pvec)
					addve(pvec, sums)
					sumqmn = sumqmn + pvec(3) * sum0n(2) - pvec(2) * sum0n(3)
				End If
				nn = nn + 1
			Next n
			' Takes the velocity at the mid-chord panel. For j0 = 10, jh = 5 and strip m = 2 use
			' index 15.
			vx = v2ij(1, m * j0 - jh)
			tcr = ttmn(j0 / 2, m) / cij(m)
			tau(1) = taumn(1, j0 / 2, m, 1)
			tau(2) = taumn(2, j0 / 2, m, 1)
			tau(3) = taumn(3, j0 / 2, m, 1)
			qn = (tau(2) * tau(2) + tau(3) * tau(3)) ^ 0.5
			skave1(vx, tau, vel)
			For k = 1 To 2
				rns = vx * rps(k) * 2.0 * FOC.Pi * dpr(k) ^ 2 * cij(m) / 1.1882E-06
				' Low values are floored at 2e6, which keeps the friction line finite.
				If rns < 2000000.0 Then rns = 2000000.0
				' With rns = 2e6, log10 gives 6.301; subtracting 2.03 leaves 4.271; squaring gives
				' 18.24, so cf ≈ 0.00362 and cd is twice that.
				cf = 0.066 / (Math.Log(rns) / Math.Log(10) - 2.03) ^ 2
				cd = 2.0 * cf
				dfn(k) = 0.5 * vx * vel(1) * cd * cij(m)
				dtn(k) = 0.5 * vx ^ 2 * qn * cd * cij(m)
			Next k
			rmid = (rmn(m + 1) + rmn(m)) / 2.0
			dr = rmn(m + 1) - rmn(m)
			' Friction force is integrated over dr alone. Torque drag is also weighted by the
			' strip's mid radius.
			xn(1) = xn(1) + dfn(1) * dr
			xn(2) = xn(2) + dfn(2) * dr
			dn(2) = dn(2) + dtn(2) * rmid * dr
			dn(1) = dn(1) + dtn(1) * rmid * dr
		Next m
		wrbeiw(nout, k0, fjm, sumf, summ, xn, dn, sums, sumqmn, rkt, rkq, eta)
	End Sub

End Class
