<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub Start_BuildsMainWindowAndShipPoweringWithTheirImages()
        ' Reading the My.Forms property creates the window, so its images are already set before
        ' Show.
        Dim main = Ship_Performance_Pro.My.MyProject.Forms.MDIParent
        Assert.NotNull(main.Picture_Earth.BackgroundImage)
        Assert.NotNull(main.BackgroundImage)
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        ' The window must have six tab pages.
        Assert.Equal(6, form.TabControlResult.TabPages.Count)
        Assert.NotNull(form.Picture_Earth.BackgroundImage)
    End Sub

    <Fact>
    Public Sub Hover_ShowsTheLabelBelowThePointerAndNotUnderIt()
        Dim main = Ship_Performance_Pro.My.MyProject.Forms.MDIParent
        main.Show()
        ' Moves the real pointer to the centre of the picture, because the check below reads
        ' Control.MousePosition.
        Cursor.Position = main.Picture_Earth.PointToScreen(New Point(main.Picture_Earth.Width \ 2, main.Picture_Earth.Height \ 2))
        ChartTests.Raise(main.Picture_Earth, "OnMouseHover", EventArgs.Empty)
        Assert.True(main.Label6.Visible)
        ' The label's bounds are compared in main's client coordinates, where the pointer must
        ' fall outside the label.
        Assert.False(main.Label6.Bounds.Contains(main.PointToClient(Control.MousePosition)))
    End Sub
End Class
