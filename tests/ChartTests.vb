''' <summary>
''' Tests that the Ship_Powering form's chart buttons and click handlers draw plots with scale
''' labels and titles, and that the clear actions remove them again. Each test builds a loaded form
''' through PoweringTests.Powered from a ship data file and selects the result tab it works on. It
''' then triggers buttons with PerformClick, or protected mouse handlers through Raise. The pie
''' tests let the percentage labels sum to between 98 and 102. The last test checks how far the
''' drawing spreads in a bitmap.
''' </summary>
Public Class ChartTests

    ''' <summary>
    ''' Raises a mouse event on a control through its protected On... method, so the handler the
    ''' form joins to it runs.
    ''' </summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' A misspelled name makes GetMethod return Nothing, so the Invoke call then fails with a
        ' NullReferenceException.
        c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Shared Function Sum(ByVal ParamArray labels() As Label) As Integer
        ' CInt throws if a label holds non-numeric text. Each label is read as a whole number, so
        ' its rounding can move the total a little off 100.
        Return labels.Sum(Function(l) CInt(l.Text))
    End Function

    <Fact>
    Public Sub Resistances_RudderPieShowsFourPercentages()
        Dim form = PoweringTests.Powered("rudder_ship.txt")
        form.TabControlResult.SelectedTab = form.Ship_Resistance_Powering
        form.Btn_Per_Resistances.PerformClick()
        ' The rudder ship's pie splits the resistance into four shares.
        Assert.InRange(Sum(form.LblDcf, form.LblCf, form.LblCw, form.LblAdd), 98, 102)
    End Sub

    <Fact>
    Public Sub Resistances_PodPieShowsFivePercentages()
        Dim form = PoweringTests.Powered("podded_ship.txt")
        form.TabControlResult.SelectedTab = form.Ship_Resistance_Powering
        ' The pod pie is drawn by clicking the picture itself, not by a button.
        Raise(form.PicturePod, "OnClick", EventArgs.Empty)
        Assert.InRange(Sum(form.LblStrut, form.LblBody, form.LblFin, form.LblInter, form.LblWhirl), 98, 102)
        ' The double-click handler runs here, but no result of it is checked.
        Raise(form.PicturePod, "OnDoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub ShipCharacteristic_EachItemDrawsItsCurveAndClearRemovesIt()
        Dim form = PoweringTests.Powered("podded_ship.txt")
        form.TabControlResult.SelectedTab = form.Ship_Characteristic
        Dim titles As New List(Of String)
        For Each item In form.CmbCurve.Items
            form.CmbCurve.Text = item
            form.Btn_View_Characteristic.PerformClick()
            ' Each drawn curve gets one X and one Y scale label per row of PoweringView.
            Assert.Equal(form.PoweringView.Items.Count, form.Power_X.Controls.Count)
            Assert.Equal(form.PoweringView.Items.Count, form.Power_Y.Controls.Count)
            Assert.True(form.PowerTitle.Visible)
            titles.Add(form.PowerTitle.Text)
            ' The MCR marker stands half its width right of the ship's Froude number on the plot.
            Dim fn0 = CDbl(form.PoweringView.Items(0).SubItems(2).Text), fn6 = CDbl(form.PoweringView.Items(6).SubItems(2).Text)
            ' Rows 0 and 6 give the Froude numbers at the plot's left and right edges. For
            ' example, with fn0 0.1, fn6 0.3, Fn 0.2 and a 400 pixel plot, the offset must be 200
            ' pixels, within one pixel.
            If item <> "Effective horse power" Then Assert.InRange(form.PictureMarker.Left - form.PictureMarker.Width / 2 - form.PicturePowering.Left - form.PicturePowering.Width * (FOC.Ship_Dimensions.Fn - fn0) / (fn6 - fn0), -1, 1)
            ' The MCR marker rests on the curve inside the plot.
            If item = "Engine speed" Or item = "Break horse power" Then Assert.InRange(form.PictureMarker.Bottom, form.PicturePowering.Top, form.PicturePowering.Bottom)
            form.Btn_Clear.PerformClick()
            Assert.Empty(form.Power_X.Controls)
            Assert.Empty(form.Power_Y.Controls)
            Assert.False(form.PowerTitle.Visible)
        Next
        ' Every curve must carry its own title, and eight different titles must appear in all.
        Assert.Equal(8, titles.Distinct().Count())
    End Sub

    <Fact>
    Public Sub PropellerCharts_DrawWithScaleLabelsAndClear()
        Dim form = PoweringTests.Powered("rudder_ship.txt")
        form.TabControlResult.SelectedTab = form.Propeller_Characteristic
        form.Btn_View_Propeller.PerformClick()
        Assert.Equal(9, form.Propeller_X.Controls.Count)
        ' Controls(8) is the last of the nine Y labels.
        Assert.Equal("1.000", form.Propeller_Y.Controls(8).Text)
        form.Btn_Clear_Propeller.PerformClick()
        Assert.False(form.Propeller_X.Visible Or form.Propeller_Y.Visible Or form.PropTitle.Visible)
        form.Btn_View_Propeller.PerformClick()
        ' Double-clicking the picture clears the labels, just as the Clear button does.
        Raise(form.PicturePropeller, "OnDoubleClick", EventArgs.Empty)
        Assert.Empty(form.Propeller_X.Controls)
        ' The chart is drawn again so the geometry loop can show that its labels are left in
        ' place.
        form.Btn_View_Propeller.PerformClick()
        form.TabControlResult.SelectedTab = form.Propeller_Dimension

        ' Two rows of the geometry list in turn: each section brings its own scale labels and
        ' leaves the propeller characteristic labels alone.
        For Each row In {0, 6}
            form.PropellerGeometry.SelectedItems.Clear()
            form.PropellerGeometry.Items(row).Selected = True
            Raise(form.PropellerGeometry, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.Contains(form.PropellerGeometry.Items(row).SubItems(1).Text, form.ProfileTitle.Text)
            Assert.Equal(9, form.Prop_Design_X.Controls.Count)
            ' The last X label is the row's third column, formatted with no decimals.
            Assert.Equal(Format(CDbl(form.PropellerGeometry.Items(row).SubItems(2).Text), "0"), form.Prop_Design_X.Controls(8).Text)
            Assert.Equal(9, form.Propeller_X.Controls.Count)
        Next
        ' Double-clicking the design picture removes the section's labels and hides its title.
        Raise(form.PropellerDesign, "OnDoubleClick", EventArgs.Empty)
        Assert.Empty(form.Prop_Design_X.Controls)
        Assert.Empty(form.Prop_Design_Y.Controls)
        Assert.False(form.ProfileTitle.Visible)
    End Sub

    <Fact>
    Public Sub PlotPropeller_DrawsTheBladeInMetresAboutTheCentre()
        PoweringTests.Powered("rudder_ship.txt")
        Using bmp As New Bitmap(400, 400), g = Graphics.FromImage(bmp)
            Call New Prop_Design().Plot_Propeller(g, bmp, Color.Red, Color.Blue, 4, 0, 0, 0)
            ' Unscaled, a blade of a few metres with sections a few centimetres thick stays
            ' within a few pixels of the centre row.
            Dim rows = Enumerable.Range(0, 400).Where(Function(y) Enumerable.Range(0, 400).Any(Function(x) bmp.GetPixel(x, y).A > 0)).ToList()
            ' A new Bitmap starts fully transparent, so only rows holding a pixel the plot drew
            ' have alpha above 0.
            Assert.NotEmpty(rows)
            Assert.InRange(rows.Max() - rows.Min(), 0, 4)
        End Using
    End Sub
End Class
