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
End Class
