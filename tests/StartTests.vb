<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub Start_BuildsMainWindowAndShipPoweringWithTheirImages()
        Dim main = Ship_Performance_Pro.My.MyProject.Forms.MDIParent
        Assert.NotNull(main.Picture_Earth.BackgroundImage)
        Assert.NotNull(main.BackgroundImage)
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        Assert.Equal(6, form.TabControlResult.TabPages.Count)
        Assert.NotNull(form.Picture_Earth.BackgroundImage)
    End Sub
End Class
