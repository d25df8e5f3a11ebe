''' <summary>
''' Drives the Ship Powering window through its own buttons, the way a user would, and then checks
''' the parsed ship data in FOC and the results written to the window's text boxes and list views.
''' ReadShip loads an example file, and Powered calls ReadShip before it clicks Ship Powering, so
''' Powered results always come from a freshly read file. Every test uses the default form instance
''' from My.Forms and the shared FOC state, so each read overwrites the previous one. The assembly
''' attribute in StartTests keeps tests from running in parallel over this shared state.
''' </summary>
Public Class PoweringTests

    ''' <summary>
    ''' Goes up four folder levels from the folder the test assembly runs in, then into examples.
    ''' </summary>
    Friend Shared ReadOnly Examples As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "examples"))

    ''' <summary>
    ''' Shows the program's Ship Powering window and reads the example file into it, as a user
    ''' does with a typed path and Read Data.
    ''' </summary>
    Friend Shared Function ReadShip(ByVal file As String) As Ship_Powering
        ' My.Forms keeps one default instance and gives it back on each call until it is disposed,
        ' so every caller gets the same window.
        Dim form = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        form.Show()
        ' Button.PerformClick raises Click only when the button can be selected, so the Input tab
        ' is brought forward first to make the buttons on it visible.
        form.TabControlResult.SelectedTab = form.Input
        form.Txt_Input_Address.Text = Path.Combine(Examples, file)
        form.Txt_Output_Address.Text = Path.GetTempPath()
        form.Btn_Read_Data.PerformClick()
        Return form
    End Function

    ''' <summary>
    ''' Read Data, then Ship Powering.
    ''' </summary>
    Friend Shared Function Powered(ByVal file As String) As Ship_Powering
        Dim form = ReadShip(file)
        ' The Input tab is selected again so that Btn_Powering can be clicked, whichever tab Read
        ' Data left showing.
        form.TabControlResult.SelectedTab = form.Input
        form.Btn_Powering.PerformClick()
        Return form
    End Function

    ''' <summary>
    ''' CDbl parses the cell text with the current culture.
    ''' </summary>
    Private Shared Function Cell(ByVal view As ListView, ByVal row As Integer, ByVal column As Integer) As Double
        Return CDbl(view.Items(row).SubItems(column).Text)
    End Function

    <Fact>
    Public Sub ReadData_ParsesEachBlockAndShowsTheDrivesPanel()
        Dim form = ReadShip("rudder_ship.txt")
        Assert.Equal(File.ReadAllText(Path.Combine(Examples, "rudder_ship.txt")), form.TxtDimension.Text)
        With FOC.Ship_Dimensions
            Assert.Equal({"Sea_Swallow", "Rudder", "Surabaya-Makassar"}, {.SName, .Drive, .Route})
            ' The ! suffix makes these Single literals, so each array is compared element by
            ' element as Single values.
            Assert.Equal({100.0!, 18.0!, 0.7!, -1.0!, 6.5!, 2430.0!, 4.5!, 11.0!, 25.0!, 0.98!, 4500.0!, 170.0!, 14.0!, 3.8!, 0.55!},
                         {.LPP, .Beam, .CB, .LCB, .Dm, .WSurf, .R_Span, .R_Area, .Kzz, .Eta_T, .BHP, .rpm, .Vs, .Dp, .AE})
            Assert.Equal(4, .Z)
            Assert.Equal(1.0!, .Cpcurves(1, 5))
        End With
        Assert.Equal(10, FOC.Hull.Section)
        form.TabControlResult.SelectedTab = form.Ship_Resistance_Powering
        Assert.True(form.GBox_Resistance.Visible)

        ' A path that does not exist reads nothing.
        form.Txt_Input_Address.Text = Path.Combine(Examples, "no_such_ship.txt")
        ' A failed read must leave the data from the previous read in place.
        form.Btn_Read_Data.PerformClick()
        Assert.Equal("Sea_Swallow", FOC.Ship_Dimensions.SName)

        ' The return value is not needed, because ReadShip hands back the same default instance
        ' that form already refers to.
        ReadShip("podded_ship.txt")
        Assert.Equal("Podded", FOC.Ship_Dimensions.Drive)
        form.TabControlResult.SelectedTab = form.Ship_Resistance_Powering
        Assert.True(form.GBox_Add_Resistance.Visible)

        ' A machine whose locale writes decimals with a comma reads the file's dot decimals as they stand.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma. A read that depended on the culture would misparse
        ' values such as 0.7, and Finally puts the original culture back for later tests.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ReadShip("rudder_ship.txt")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        With FOC.Ship_Dimensions
            Assert.Equal({100.0!, 18.0!, 0.7!, 6.5!, 0.98!}, {.LPP, .Beam, .CB, .Dm, .Eta_T})
        End With
    End Sub

    <Fact>
    Public Sub ShipPowering_FillsTheResultsAndTheTables()
        Dim form = Powered("rudder_ship.txt")
        For Each box In New TextBox() {form.TxtCf, form.TxtCw, form.TxtWake, form.TxtThd, form.TxtEta_R, form.TxtEta_O, form.TxtHull,
                                       form.TxtDp, form.TxtPd, form.TxtAE, form.TxtAdj, form.TxtRFriction, form.TxtRwave, form.TxtRAdd}
            Assert.True(CDbl(box.Text) > 0 AndAlso CDbl(box.Text) < Double.PositiveInfinity, box.Name & " = " & box.Text)
        Next
        Dim vmcr = CDbl(form.TxtVMCR.Text)
        Assert.Equal(7, form.PoweringView.Items.Count)
        Assert.Equal(25, form.PoweringView.Items(0).SubItems.Count)
        For i = 0 To 6
            ' The seven rows step by one knot around the converged speed. For example, with vmcr
            ' 13.6 the first row is CInt(10.6) = 11 and the last is 17.
            Assert.Equal(CInt(i - 3 + vmcr), Cell(form.PoweringView, i, 0))
        Next
        Assert.Equal(0.0, Cell(form.Propeller_Performance, 0, 0))
        Assert.Equal(12, form.PropellerGeometry.Items.Count)
        Assert.NotEqual("", form.TxtOffsets.Text)
        ' Each radius's pitch angle is atan(P/D / (pi r/R)) in degrees.
        For i = 0 To 11
            ' Column 10 holds P/D, column 11 holds r/R and column 12 holds the angle in degrees,
            ' checked to within 0.1.
            Assert.Equal(System.Math.Atan(Cell(form.PropellerGeometry, i, 10) / (System.Math.PI * Cell(form.PropellerGeometry, i, 11))) * 180 / System.Math.PI,
                         Cell(form.PropellerGeometry, i, 12), 0.1)
        Next

        ' The speed Powering converged on takes the engine's MCR on the table's power curve.
        Dim row = CInt(vmcr) - CInt(Cell(form.PoweringView, 0, 0))
        ' vmcr - CInt(vmcr) falls between -0.5 and 0.5, and it scales the step in column 24 from
        ' the row to the next row. With vmcr 13.6 and a first row of 11, row is 3 and the fraction
        ' is -0.4.
        Dim power = Cell(form.PoweringView, row, 24) + (vmcr - CInt(vmcr)) * (Cell(form.PoweringView, row + 1, 24) - Cell(form.PoweringView, row, 24))
        Assert.InRange(power / CDbl(form.TxtMCR.Text), 0.95, 1.05)

        ' NOR is 90 % of MCR and the margin point NOR / 1.15, each read off the table between its rows.
        Assert.Equal(Format(CDbl(form.TxtMCR.Text) * 0.9, "0"), form.TxtNOR.Text)
        ' Format "0" rounds to whole numbers, so the text has to match exactly.
        Assert.Equal(Format(CDbl(form.TxtNOR.Text) / 1.15, "0"), form.Txt15MCR.Text)
        Assert.InRange(CDbl(form.TxtVNOR.Text), Cell(form.PoweringView, 0, 0), vmcr)
        Assert.InRange(CDbl(form.TxtV15.Text), Cell(form.PoweringView, 0, 0), CDbl(form.TxtVNOR.Text))
        ' Column 23 of the first row is the lower bound for the margin-point value.
        Assert.InRange(CDbl(form.TxtR15.Text), Cell(form.PoweringView, 0, 23), CDbl(form.TxtRNOR.Text))
    End Sub

    <Fact>
    Public Sub ShipPowering_ConvergesForThePoddedShip()
        Dim form = Powered("podded_ship.txt")
        Assert.Equal(7, form.PoweringView.Items.Count)
        Assert.True(CDbl(form.TxtRtStrut.Text) > 0 AndAlso CDbl(form.TxtRtbody.Text) > 0)
        ' The added resistance is the sum of the five pod components, rounded to whole units.
        Assert.Equal(Format(CDbl(form.TxtRtStrut.Text) + CDbl(form.TxtRtbody.Text) + CDbl(form.TxtRtFin.Text) +
                            CDbl(form.TxtRtInteraction.Text) + CDbl(form.TxtRtWhirling.Text), "0"), form.TxtRAdd.Text)
    End Sub

    <Fact>
    Public Sub SaveData_WritesThePoweringTableToTheOutputFolder()
        Dim form = Powered("rudder_ship.txt")
        ' A random folder guarantees that no earlier OutPowering.txt is still lying there.
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        form.Txt_Output_Address.Text = folder
        form.TabControlResult.SelectedTab = form.Input
        form.Btn_Save_Data.PerformClick()
        Dim lines = File.ReadAllLines(Path.Combine(folder, "OutPowering.txt"))
        ' One header line plus the seven speed rows.
        Assert.Equal(8, lines.Length)
        Assert.StartsWith("Vs [knot]", lines(0))
        For i = 0 To 6
            ' Each line is split on spaces, so it matches only if no cell text contains a space.
            Assert.Equal(form.PoweringView.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text), lines(i + 1).Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
        Next
    End Sub

    <Fact>
    Public Sub Back_ClosesTheWindowAndThePictureOpensItAgain()
        Dim form = ReadShip("rudder_ship.txt")
        form.Btn_Back.PerformClick()
        Assert.True(form.IsDisposed)
        Dim main = Ship_Performance_Pro.My.MyProject.Forms.MDIParent
        main.Show()
        ' The click handler is private, so it is found by reflection and invoked with a left click
        ' at (10, 10).
        main.GetType().GetMethod("Picture_Earth_MouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(main, {main.Picture_Earth, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
        Dim again = Ship_Performance_Pro.My.MyProject.Forms.Ship_Powering
        ' Back disposed the first window, so My.Forms must create a new instance.
        Assert.NotSame(form, again)
        Assert.True(again.Visible)
    End Sub
End Class
