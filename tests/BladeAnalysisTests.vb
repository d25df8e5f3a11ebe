Public Class BladeAnalysisTests

    ' Read Data and Ship Powering on the rudder ship, then Run Simulation at the working J into a
    ' fresh output folder.
    Shared Function Simulated() As Ship_Powering
        Dim form = PoweringTests.Powered("rudder_ship.txt")
        form.Txt_Output_Address.Text = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        form.TabControlResult.SelectedTab = form.Propeller_Blade_Analysis
        ' Run Simulation and its J boxes lie inside the tab, where a user can reach them.
        Assert.True(form.Propeller_Blade_Analysis.ClientRectangle.Contains(form.GroupBox1.Bounds))
        If Directory.Exists("Propeller") Then Directory.Delete("Propeller", True)
        form.Btn_Simulation.PerformClick()
        Return form
    End Function

    Shared Function Rows(text As String) As Single()()
        Dim lines = text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Dim first = Array.FindIndex(lines, Function(s) s.StartsWith(" Diameter"))
        Return lines.Skip(first + 1).TakeWhile(Function(s) Not s.StartsWith(" ---")).Select(Function(s) s.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) CSng(Val(v))).ToArray()).ToArray()
    End Function

    <Fact>
    Public Sub RunSimulation_ReportsKtKqEtaPerJAndThePressureTable()
        Dim form = Simulated()
        Dim report = File.ReadAllText(Path.Combine(form.Txt_Output_Address.Text, "OutPropPerf.txt"))
        Assert.Equal(report, form.TxtSimulation.Text)
        Assert.True(File.Exists(Path.Combine("Propeller", "OutProptbl.txt")) And File.Exists(Path.Combine("Propeller", "OutPropCamb.txt")))
        ' The camber file holds its own table, not the thickness file's text again.
        Assert.DoesNotContain(File.ReadAllText(Path.Combine("Propeller", "OutProptbl.txt")), File.ReadAllText(Path.Combine("Propeller", "OutPropCamb.txt")))
        Dim row = Rows(report).Single()
        Dim J = CSng(form.TxtAdj.Text)
        Assert.Equal(J, row(1), 3)
        ' The open-water table of Ship Powering, at the nearest J.
        Dim table = form.Propeller_Performance.Items.Cast(Of ListViewItem).OrderBy(Function(it) Math.Abs(CSng(it.SubItems(0).Text) - J)).First()
        Dim kt = CSng(table.SubItems(1).Text), kq10 = CSng(table.SubItems(2).Text)
        Assert.InRange(row(2), kt / 2, kt * 2)
        Assert.InRange(row(3), kq10 / 2, kq10 * 2)
        Assert.Equal(J * row(2) / (2 * Math.PI * row(3) / 10), row(4), 3)
        ' The full-size propeller turns at the ship's rpm, at a far larger Reynolds number than the
        ' model, so less skin friction: more Kt, less 10 Kq and a higher eta.
        Assert.True(row(5) > row(2) And row(6) < row(3) And row(7) > row(4))
        Assert.Equal(10, report.Split({"r/R :"}, StringSplitOptions.None).Length - 1)
        Assert.Equal(100, report.Split({vbLf}, StringSplitOptions.None).Count(Function(s) s.Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Length = 3 And Not s.Contains("/")))

        ' A sweep from Min in No.steps steps: each J on a line of its own, Kt falling as J rises.
        form.TxtAdj.Text = "" : form.TxtMinAdj.Text = "0.3" : form.TxtMaxAdj.Text = "0.9" : form.TxtSteps.Text = "3"
        form.Btn_Simulation.PerformClick()
        Dim sweep = Rows(form.TxtSimulation.Text)
        Assert.Equal({0.3F, 0.5F, 0.7F}, sweep.Select(Function(r) r(1)).ToArray())
        Assert.True(sweep(0)(2) > sweep(1)(2) And sweep(1)(2) > sweep(2)(2) And sweep(2)(2) > 0)
    End Sub

    <Fact>
    Public Sub ViewGraphics_DrawsBothSidesWithAxisLabels_ClearViewHidesThem()
        Dim form = Simulated()
        For Each radius In {"1", "5"}
            form.TxtRadius.Text = radius
            form.Btn_View_Pressure.PerformClick()
            Application.DoEvents()
            Assert.True(form.Picture_Pressure.Visible And form.Pnl_X_Axis.Visible And form.Pnl_Y_axis.Visible)
            Assert.Equal({10, 10}, {form.Pnl_X_Axis.Controls.Count, form.Pnl_Y_axis.Controls.Count})
        Next
        form.Btn_Clear_Pressure.PerformClick()
        Assert.False(form.Picture_Pressure.Visible Or form.Pnl_X_Axis.Visible Or form.Pnl_Y_axis.Visible Or form.Lbl_Header.Visible)
    End Sub

    <Fact>
    Public Sub PROPDOFFSET_LaysInterleavedRadiiPointsOnTheirRadiiAndUnitNormals_h0dphiHandsOnThePitch_PROPDIMENSIONTurnsThePitchByTheChordLineAngle()
        Dim form = PoweringTests.Powered("rudder_ship.txt")
        Dim rij(30), cij(30), pdij(30), xij(30), rmn(30), cmn(30), tgmn(30), hmn(30), xmn(30) As Single
        Dim rtetij(30, 30), notet(30, 30), nor(30, 30), tmn(30, 30), rtmn(30, 30), tmn2(30, 30) As Single
        Dim pij(3, 30, 30), noij(3, 30, 30), lij(3, 30, 30), qmn(3, 30, 30), nomn(3, 30, 30) As Single
        Dim r0 As Single
        form.PROPDOFFSET(10, 10, rij, cij, pdij, xij, rtetij, pij, noij, notet, nor, tmn, lij, rmn, cmn, tgmn, hmn, xmn, rtmn, qmn, tmn2, nomn, r0)
        Assert.Equal(FOC.Ship_Dimensions.Dp / 2, r0, 4)
        Assert.Equal(FOC.Prop.r_R(1), rmn(1), 4)
        Assert.Equal(1.0F, rmn(11), 4)
        For i = 1 To 10
            Assert.True(rmn(i) < rij(i) And rij(i) < rmn(i + 1))
            Assert.True(xij(i) < xmn(i) And xmn(i) < xij(i + 1))
        Next
        For i = 1 To 11
            For j = 1 To 10
                Assert.Equal(rmn(i), CSng(Math.Sqrt(qmn(2, j, i) ^ 2 + qmn(3, j, i) ^ 2)), 4)
            Next
        Next
        For i = 1 To 10
            For j = 1 To 11
                Assert.InRange(CSng(Math.Sqrt(pij(2, j, i) ^ 2 + pij(3, j, i) ^ 2)), rij(i) * 0.99F, rij(i) * 1.001F)
                Assert.Equal(1.0F, CSng(Math.Sqrt(noij(1, j, i) ^ 2 + noij(2, j, i) ^ 2 + noij(3, j, i) ^ 2)), 4)
                If j <= 10 Then Assert.Equal(1.0F, CSng(Math.Sqrt(nomn(1, j, i) ^ 2 + nomn(2, j, i) ^ 2 + nomn(3, j, i) ^ 2)), 4)
            Next
        Next
        ' h0dphi hands the trailing-edge pitch r * tgmn back to its caller, where Wake starts from it.
        Dim h0, dphi As Single
        form.h0dphi(rmn(5), tgmn(5), 0, cmn(5) / 10, hmn(5), h0, dphi)
        Assert.Equal(rmn(5) * tgmn(5), h0, 4)
        ' PROPDIMENSION adds the chord-line angle to the pitch angle atan(P / (2 pi r)); the
        ' rudder ship's hub section has one.
        Dim rmm(20), x(40), cmm(20), cemm(20), dmmm(20), rkmm(20), pdcor(20), wmmm(20), dthick(40, 20), wcham(40, 20), dwstac(40, 20) As Single
        form.PROPDIMENSION(Nothing, Nothing, Nothing, Nothing, rmm, x, cmm, cemm, dmmm, rkmm, pdcor, wmmm, dthick, wcham, dwstac)
        With FOC.Prop
            Dim rp = (.Yo(1, 1) + .Yu(1, 1) - .Yo(1, .NC) - .Yu(1, .NC)) / 2
            Assert.NotEqual(0.0F, rp)
            Assert.Equal(Math.Tan(Math.Atan(.Pitchm(1) / (2 * Math.PI * .rad(1))) + Math.Atan(rp / .Chord(1))) * Math.PI * rmm(1), CDbl(pdcor(1)), 0.0001)
        End With
    End Sub

    <Fact>
    Public Sub CalKtKq_TakesTheFirstStripsFirstVelocityBetweenItsOwnStations()
        ' Two strips of four elements and one blade. Only element 1 of strip 1 carries circulation,
        ' on a unit segment along z with its chordwise direction along -y, so Kt is 2.467401 times
        ' the velocity there: 1 and 2 at x = 0.1 and 0.3 give 1.5 at x = 0.2.
        Dim v2ij(2, 8), gam(1, 8), xij(6), xmn(4), cij(2), cs(2), rkt(2), rkq(2), eta(2), qmn(3, 4, 3), taumn(3, 4, 2, 2), tmn(5, 2), noij(3, 4, 2) As Single
        v2ij(1, 1) = 1 : v2ij(1, 2) = 2 : gam(1, 1) = 1 : taumn(2, 1, 1, 1) = -1 : qmn(3, 1, 2) = 1 : qmn(3, 1, 3) = 2
        xij = {0, 0, 0.1F, 0.3F, 0.5F, 0.7F, 0.9F} : xmn(1) = 0.2F : cij = {0, 1, 1}
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        form.CalKtKq(v2ij, taumn, gam, qmn, New Single() {0, 0.5F, 0.75F, 1}, Nothing, tmn, xmn, cij, xij, 1, 4, 2, 1, noij, cs, 0.5, rkt, rkq, eta)
        Assert.Equal(2.467401F * 1.5F, rkt(1), 4)
    End Sub

    <Fact>
    Public Sub Ludcmp_Solvlu_SolveASystemThatNeedsPivoting()
        ' A is held (column, row): rows 0 2 1 | 1 1 1 | 2 1 3 with x = (1, 2, 3) give b = (7, 6, 13).
        Dim A(3, 3) As Single, order(3) As Single, x(1, 3) As Single
        A(1, 1) = 0 : A(2, 1) = 2 : A(3, 1) = 1
        A(1, 2) = 1 : A(2, 2) = 1 : A(3, 2) = 1
        A(1, 3) = 2 : A(2, 3) = 1 : A(3, 3) = 3
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        form.ludcmp(A, 3, 3, order)
        form.solvlu(A, New Single() {0, 7, 6, 13}, x, 3, order)
        Assert.Equal({1.0F, 2.0F, 3.0F}, {x(1, 1), x(1, 2), x(1, 3)}.Select(Function(v) CSng(Math.Round(v, 4))).ToArray())
    End Sub

    <Fact>
    Public Sub Linin2_Lidif2_TakeTheLeadingEdgeAtAngleZero_calh0mHandsBackItsMean()
        ' Linear in the angle acos(-x): over -1, 0, 1 with values 0, 1, 2, x = -0.5 (pi/3) gets 2/3.
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        Dim xval = New Single() {0, -1, 0, 1}, yval = New Single() {0, 0, 1, 2}, x = New Single() {0, -0.5F}
        Dim y(1), ddy(1), y2(1) As Single
        form.Linin2(x, y, xval, yval, 1, 3, 1.0F)
        form.Lidif2(x, y2, ddy, xval, yval, 1, 3, 1.0F)
        Assert.Equal({0.6667F, 0.6667F}, {CSng(Math.Round(y(1), 4)), CSng(Math.Round(y2(1), 4))})
        ' A constant Pd is its own mean, whatever the weights.
        Dim h0m As Single
        form.calh0m(New Single() {0, 0.2F, 1}, New Single() {0, 0.2F, 0.6F, 1}, New Single() {0, 0.8F, 0.8F, 0.8F}, New Single() {0, 1, 1, 1}, h0m, 1, 3)
        Assert.Equal(0.8F, h0m, 4)
    End Sub

    <Fact>
    Public Sub LatticeRoutines_SectionCirculation_WakeSteps_RingsBehind_SixChordPoints()
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        ' calgal: each section's circulation is the sum of its j0 vortices.
        Dim gamn(1, 6), ga(2) As Single
        For n = 1 To 6 : gamn(1, n) = n : Next
        form.calgal(gamn, ga, New Single(3) {}, New Single() {0, 1, 1}, 3, 2)
        Assert.Equal({6.0F, 15.0F}, {ga(1), ga(2)})

        ' A flat lattice x = l, z = i seen from p: two wake steps at once induce what the two do apart.
        Dim q(3, 3, 3), q2(3, 3, 3), p(3, 1, 1), w(3, 2, 1), w1(3, 2, 1), w2(3, 2, 1) As Single
        For l = 1 To 3
            For i = 1 To 3
                q(1, l, i) = l : q(3, l, i) = i : q2(1, l, i) = l + 1 : q2(3, l, i) = i
            Next
        Next
        p(1, 1, 1) = 1.5F : p(2, 1, 1) = 1 : p(3, 1, 1) = 1.5F
        form.calcw(q, p, w, 1, 1, 0, 2, 2, 0)
        form.calcw(q, p, w1, 1, 1, 0, 2, 1, 0)
        form.calcw(q2, p, w2, 1, 1, 0, 2, 1, 0)
        For c = 1 To 3
            For i = 1 To 2
                Assert.Equal(w1(c, i, 1) + w2(c, i, 1), w(c, i, 1), 5)
            Next
        Next

        ' mustrip: rings on rows 1..4 and the wake ring to x = 5; entry 1 holds every ring behind it,
        ' which is the one ring from row 1 to the wake.
        Dim qm(3, 4, 2), qw(3, 2), g3(3, 4), ring(3, 1) As Single
        For s = 1 To 4
            For i = 1 To 2
                qm(1, s, i) = s : qm(3, s, i) = i : qw(1, i) = 5 : qw(3, i) = i
            Next
        Next
        form.mustrip(qm, qw, p, g3, 4, 1, 1, 0, 0)
        form.quadri(New Single() {0, 1, 0, 1}, New Single() {0, 1, 0, 2}, New Single() {0, 5, 0, 2}, New Single() {0, 5, 0, 1}, p, ring, 1, 1, 1)
        For c = 1 To 3
            Assert.Equal(ring(c, 1), g3(c, 1), 5)
        Next

        ' calsmn with six chord points: c1 = 2 for each, summed with weights 1..5 over pi/6 of chord.
        Dim tmn(6, 1), sin0(6, 6), con0(6, 6), tet(6, 1), qmn(3, 6, 2), sig(6) As Single
        For m = 1 To 6
            tmn(m, 1) = 1 : qmn(3, m, 2) = 1
            For n = 1 To 6 : sin0(m, n) = 1 : con0(m, n) = 1 : Next
        Next
        form.calsmn(sig, tmn, qmn, tet, 6, 1, sin0, con0, New Single() {0, 1}, 0)
        Assert.Equal(CSng(5 * Math.PI), sig(1), 4)
    End Sub
End Class
