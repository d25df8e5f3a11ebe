Public Class CalculationTests

    <Fact>
    Public Sub Interpolation_FitsTheCurveThroughThreePoints()
        Dim x = New Single() {0, 0.4, 0.55, 0.7}
        ' y = x^2 - 0.5x + 0.56 meets y = x at 0.7 and 0.8; the root in the band is taken.
        Dim required = x.Select(Function(a) a * a - 0.5! * a + 0.56!).ToArray()
        Dim fit As New Interpolation
        Assert.Equal(0.7, fit.InterpolationAE(x, required), 3)
        ' Straight requirement 0.2 + 0.5x meets x at 0.4.
        Assert.Equal(0.4, fit.InterpolationAE(x, x.Select(Function(a) 0.2! + 0.5! * a).ToArray()), 4)
        Assert.Equal(0.5 ^ 2 - 0.25 + 0.56, fit.InterpolationABCDF(x, required, 0.5), 4)
    End Sub

    <Fact>
    Public Sub BSpline_ReadsSpeedAndRpmBetweenTwoTableColumns()
        Dim table(3, 10) As Single
        Dim columns = {New Single() {100, 200, 400}, New Single() {10, 11, 12}, New Single() {100, 110, 120}}
        For k = 1 To 3
            For i = 1 To 3
                table(k, i) = columns(k - 1)(i - 1)
            Next
        Next
        Dim found(3, 10) As Single
        Call New B_Spline().BSpline2(3, table, 1, 300, found)
        Assert.Equal({300.0!, 11.5!, 115.0!}, {found(1, 1), found(2, 1), found(3, 1)})
    End Sub

    <Fact>
    Public Sub PropDesign_ReadsTheSeriesBetweenItsAreaSlotsAndSolvesTheCurveForX()
        ' The four-blade set holds AE 0.3, 0.4, 0.55 and 0.7; at a tabled P/D of 0.8 the fit
        ' through the lower three slots gives the series' own Kt and Kq at AE 0.35.
        Dim design As New Prop_Design
        Dim POD(11, 8, 8), QOD(11, 8, 8), TIND(8), J(15), Kt(15), Kq(15), Eta(15) As Single
        Dim n As Integer
        design.Expdata(POD, QOD, TIND)
        design.JKTKQ(4, POD, QOD, TIND, 0.8, 0.35, n, J, Kt, Kq, Eta)
        Dim series As New KtKq
        Assert.Equal(8, n)
        For i = 1 To n
            Assert.Equal(series.Kt(J(i), 0.35, 0.8, 4), Kt(i), 0.0001)
            Assert.Equal(series.Kq(J(i), 0.35, 0.8, 4) / 10, Kq(i), 0.00001)
        Next
        ' Any mode but 1 solves Y = -X*X for X at Y = -4 and hands X back.
        Dim x As Object = 0
        design.PARA(0, 1, 2, 0, -1, -4, x, -4, 2)
        Assert.Equal(2.0, CDbl(x), 0.0001)
    End Sub

    <Fact>
    Public Sub PodResistance_BodyFormFactorAndFinAreaScale()
        Dim rPod, rStrut, rFin, rInt, rWhirl, rTotal As Object
        Dim pod As New Pod
        ' Same 8 m length (same Rn), widths 4 and 2 m: the body drag goes as
        ' (3 L/B + 4.5 (B/L)^0.5 + 21 (B/L)^2) B^2.
        pod.R_Pod(1, 4, 5, 3.5, 0.7, 5.5, 16, 8, 4, 30, 1.6, 2, 3, rPod, rStrut, rFin, rInt, rWhirl, rTotal)
        Dim wide = CDbl(rPod)
        pod.R_Pod(1, 4, 5, 3.5, 0.7, 5.5, 16, 8, 2, 30, 1.6, 2, 3, rPod, rStrut, rFin, rInt, rWhirl, rTotal)
        Assert.Equal((6 + 4.5 * 0.5 ^ 0.5 + 21 * 0.25) * 16 / ((12 + 4.5 * 0.5 + 21 / 16) * 4), wide / CDbl(rPod), 4)

        ' Scale 2 gives what the doubled lengths and fourfold areas give at scale 1, the fin's too.
        Dim unscaled = {CDbl(rPod), CDbl(rStrut), CDbl(rFin)}
        pod.R_Pod(2, 2, 5, 1.75, 0.35, 2.75, 4, 4, 1, 7.5, 0.8, 1, 0.75, rPod, rStrut, rFin, rInt, rWhirl, rTotal)
        Dim scaled = {CDbl(rPod), CDbl(rStrut), CDbl(rFin)}
        For n = 0 To 2
            Assert.Equal(unscaled(n), scaled(n), 3)
        Next
    End Sub

    <Fact>
    Public Sub StrutAndPodLists_ReadEveryRowWhateverTheirLengths()
        ' Row 0 of each list is a header. 32 strut rows (a 31 m by 5 m side) and 40 pod rows: more
        ' than 31 rows, and more pod rows than strut rows.
        Dim strut As New ListView, podRows As New ListView
        For k = 0 To 32
            strut.Items.Add(New ListViewItem(New String() {k, 32 - k, 0.01 * k, 5, 32 - k, 0.01 * k, 0}))
        Next
        For k = 0 To 40
            podRows.Items.Add(New ListViewItem(New String() {k, 40 - k, 0, If(k < 40, 1, 0), 0, 0, 0}))
        Next
        For Each reader In New Object() {New Pod, New Rudder}
            Dim chord, thick, span, area, podChord, podSpan, podArea As Object
            reader.ReadData(strut, podRows, chord, thick, span, area, podChord, podSpan, podArea)
            Dim found = {chord, thick, span, area, podChord, podSpan}
            Dim expected = {31, 0.64, 5, 155, 39, 2}
            For n = 0 To 5
                Assert.Equal(expected(n), CDbl(found(n)), 3)
            Next
        Next
    End Sub

    <Fact>
    Public Sub PropulsionFactorTables_TakeTheNearerOrInterpolatedRow()
        ' Wake and Eta_R take the row whose B/T Cb key is nearer: 1.71 and 1.72 both lie nearer
        ' 1.7167 (1.717) than the keys beside it. In Eta_R B enters only that key; in Wake it also
        ' moves a few terms a little.
        Dim w = Function(bm As Double) New Wake().Wm(bm, 7, 2500, 110, 0.6, 0.62, -1, 0.2, 4.5)
        Dim r = Function(bm As Double) New Eta_R().Eta_R(0.6, 0.62, -1, bm, 7, 0.9, 0.2)
        Assert.Equal(w(1.71 * 7 / 0.6), w(1.72 * 7 / 0.6), 0.005)
        Assert.Equal(r(1.71 * 7 / 0.6), r(1.72 * 7 / 0.6), 5)

        ' Thd: Cb only moves the Td key (B/T Cb), and Td shifts 1 - t by -0.3117 Fn We. Below the
        ' first key (1.47348) We stays 1.15; between the first two keys it is interpolated.
        Dim t = Function(cb As Double) New Thd().Thd(20, 8, cb, 120, 0.65, -1, 5, 0.2)
        Assert.Equal(t(1.4 / 2.5), t(1.45 / 2.5), 5)
        Assert.Equal(-0.3117 * 0.2 * 0.3 * (1.6 - 1.47348) / (1.71672 - 1.47348), t(1.6 / 2.5) - t(1.4 / 2.5), 4)
    End Sub
End Class
