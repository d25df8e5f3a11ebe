' Draws a chosen blade section with a scaled grid, loads ship data from a file and runs a
' propeller performance sweep whose report goes to both a text file and TxtSimulation. A click on
' a PropellerGeometry row scales that section's offsets from FOC.Prop into PropellerDesign and
' rebuilds the numeric scale labels. Blade_Simulation builds two offset grids with PROPDOFFSET,
' calls KTKQPROP once per advance coefficient and collects the results in the form-level arrays
' and sb. The model and ship result arrays, xij, cppl and cpmi are reallocated on every run, so
' they hold only the latest sweep.
Imports System
Imports System.IO
Imports System.Text
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report path, set on each run to the output folder plus "\OutPropPerf.txt".
    ''' </summary>
    Dim outfiles As String
    ''' <summary>
    ''' The results run from index 1 to nSteps. Index 0 is never written.
    ''' </summary>
    Dim JModel As Single()
    Dim KtModel As Single()
    Dim KqModel As Single()
    Dim JShip As Single()
    Dim KtShip As Single()
    Dim KqShip As Single()
    Dim EtaShip As Single()
    ''' <summary>
    ''' Filled by the first PROPDOFFSET call. The pressure table prints xij(2) to xij(11) beside
    ''' chord steps 1 to 10.
    ''' </summary>
    Dim xij As Single()

    ''' <summary>
    ''' Filled by KTKQPROP and printed as the "Suction +" and "Pressure -" columns, indexed as
    ''' (radius step, chord step) from 1 to 10.
    ''' </summary>
    Dim cppl(,) As Single
    Dim cpmi(,) As Single
    Dim sb As StringBuilder

    Friend WithEvents TxtSimulation As System.Windows.Forms.TextBox
    Friend WithEvents TxtMinAdj As System.Windows.Forms.TextBox
    Friend WithEvents TxtMaxAdj As System.Windows.Forms.TextBox
    Friend WithEvents TxtSteps As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Profile_Position is the number in the selected row's first column. It serves as a 1-based
    ''' row index (minus 1) into PropellerGeometry and as the section index into FOC.Prop.
    ''' </summary>
    Private Sub PropellerGeometry_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PropellerGeometry.MouseClick

        Dim Profile_Position As Integer
        If PropellerGeometry.SelectedItems.Count > 0 Then
            Profile_Position = PropellerGeometry.SelectedItems(0).SubItems(0).Text
        End If

        ProfileTitle.Visible = True
        ProfileTitle.Text = "Propeller Profile at radius " & PropellerGeometry.Items(Profile_Position - 1).SubItems(1).Text & " [mm]"
        ProfileTitle.Location = New System.Drawing.Point(CInt(PropellerDesign.Width / 2 - ProfileTitle.Width / 2), ProfileTitle.Location.Y)

        Dim g As Graphics = PropellerDesign.CreateGraphics
        Dim pic As PictureBox
        pic = PropellerDesign

        Dim xoi(FOC.Prop.NC) As Single, yoi(FOC.Prop.NC) As Single, yui(FOC.Prop.NC) As Single
        ' Column 2 spans the full picture width, and twice column 8 spans its height. For example,
        ' a width of 400 px with column 2 at 200 gives 2 px per unit.
        Dim Scaleboxx As Single = pic.Width / PropellerGeometry.Items(Profile_Position - 1).SubItems(2).Text
        Dim Scaleboxy As Single = pic.Height / (2 * PropellerGeometry.Items(Profile_Position - 1).SubItems(8).Text)
        Dim yoCentre As Single = pic.Height / 2
        Dim yuCentre As Single = pic.Height / 2
        Dim kk As Integer

        ' Offsets are taken relative to point 0, so the section starts at the left edge and centre
        ' line. Y is subtracted because screen y grows downward.
        For kk = 0 To FOC.Prop.NC
            xoi(kk) = Scaleboxx * (FOC.Prop.Xo(Profile_Position, kk) - FOC.Prop.Xo(Profile_Position, 0))
            yoi(kk) = yoCentre - Scaleboxy * (FOC.Prop.Yo(Profile_Position, kk) - FOC.Prop.Yo(Profile_Position, 0))
            yui(kk) = yuCentre - Scaleboxy * (FOC.Prop.Yu(Profile_Position, kk) - FOC.Prop.Yu(Profile_Position, 0))
        Next

        obj = New DrawLine

        With obj
            ' The upper and lower surfaces share the same x positions and differ only in colour.
            .DrawLine(g, pic, Color.LimeGreen, FOC.Prop.NC, xoi, yoi)
            .DrawLine(g, pic, Color.YellowGreen, FOC.Prop.NC, xoi, yui)
        End With

        ''------------------------------------------------------------Adding texts to numeric scales ---------------------
        Dim MyBrush As New SolidBrush(System.Drawing.Color.White)
        Dim MyPen As New System.Drawing.Pen(MyBrush)
        MyPen.Width = 0.05
        MyPen.DashCap = Drawing2D.DashCap.Round
        MyPen.DashStyle = Drawing.Drawing2D.DashStyle.DashDotDot
        ' Nine lines give eight equal intervals in each direction.
        Dim nom As Integer = 9
        Dim j As Integer
        Dim boxwidhx As Single = pic.Width / (nom - 1)
        Dim boxwidhy As Single = pic.Height / (nom - 1)
        Dim x, y, text As Single

        ' Old labels are cleared first, so repeated clicks don't stack them.
        Remove_Prop_Design()
        For j = 0 To nom - 1
            x = boxwidhx * j
            g.DrawLine(MyPen, x, 0, x, pic.Height)
            ' The label at line j reads j/8 of column 2. With column 2 at 200, the labels run 0,
            ' 25, ..., 200.
            text = PropellerGeometry.Items(Profile_Position - 1).SubItems(2).Text / (nom - 1) * j
            PropDesignXBoxes(x, 0, text)
            y = pic.Height - boxwidhy * j
            g.DrawLine(MyPen, 0, y, pic.Width, y)
            ' This runs from -col8/2 to +col8/2 and is doubled when passed, so the labels span
            ' ±col8 to match Scaleboxy. With col8 at 10, the bottom line (j = 0) reads -10 and the
            ' top reads +10.
            text = PropellerGeometry.Items(Profile_Position - 1).SubItems(8).Text / (nom - 1) * j - PropellerGeometry.Items(Profile_Position - 1).SubItems(8).Text / 2
            PropDesignYBoxes(3, y, 2 * text)
        Next
        MyPen.Dispose()
        MyBrush.Dispose()
        g.Dispose()
    End Sub
    Private Sub Prop_Design_Y_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Prop_Design_Y.Resize
        ' Keeps the label strip 20 px shorter than its group box. Setting the same height again
        ' fires Resize without changing anything.
        Prop_Design_Y.Height = GBox_Prop_Design.Height - 20
    End Sub
    Private Sub Prop_Design_X_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Prop_Design_X.Resize
        Prop_Design_X.Width = GBox_Prop_Design.Width - 50
    End Sub
    Sub Remove_Prop_Design()
        Dim ctr As Integer
        ' Removal runs backwards because each removal shifts the later indices down.
        For ctr = Prop_Design_Y.Controls.Count - 1 To 0 Step -1
            ' Each label owns the Font created for it, so the font is released together with the
            ' box.
            Dim box As Control = Prop_Design_Y.Controls(ctr), boxFont As Font = box.Font
            box.Dispose() : boxFont.Dispose()
        Next
        For ctr = Prop_Design_X.Controls.Count - 1 To 0 Step -1
            Dim box As Control = Prop_Design_X.Controls(ctr), boxFont As Font = box.Font
            box.Dispose() : boxFont.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Each scale label is a borderless read-only-looking text box. Format "0" rounds the value to
    ''' a whole number.
    ''' </summary>
    Private Sub PropDesignYBoxes(ByVal LocationX As Object, ByVal LocationY As Object, ByVal Text As Object)
        Dim textbox As New TextBox
        textbox.Text = Format(Text, "0")
        textbox.Location = New Point(LocationX, LocationY)
        textbox.Size = New Size(30, 20)
        textbox.BackColor = Color.Black
        textbox.ForeColor = Color.White
        textbox.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
        textbox.BorderStyle = BorderStyle.None
        Prop_Design_Y.Controls.Add(textbox)
        Prop_Design_Y.Visible = True
    End Sub
    Private Sub PropDesignXBoxes(ByVal LocationX As Object, ByVal LocationY As Object, ByVal Text As Object)
        Dim textbox As New TextBox
        textbox.Text = Format(Text, "0")
        textbox.Location = New Point(LocationX, LocationY)
        textbox.Size = New Size(30, 20)
        textbox.BackColor = Color.Black
        textbox.ForeColor = Color.White
        textbox.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
        textbox.BorderStyle = BorderStyle.None
        Prop_Design_X.Controls.Add(textbox)
        Prop_Design_X.Visible = True
    End Sub
    ''' <summary>
    ''' Double-clicking clears the labels and title shown by the last profile click.
    ''' </summary>
    Private Sub PropellerDesign_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropellerDesign.DoubleClick
        Remove_Prop_Design()
        PropellerDesign.Image = Nothing
        ProfileTitle.Visible = False
    End Sub
    Private Sub Btn_Read_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Read_Data.Click

        Dim Open_Data As OpenFileDialog
        Try

            ' A typed path is read directly. Otherwise a dialog asks for the file, and cancelling
            ' it loads nothing.
            If Txt_Input_Address.Text = "" Then

                Open_Data = New OpenFileDialog()
                Open_Data.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                Open_Data.Filter = "All Files  (*.*)|*.*"

                If Open_Data.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If File.Exists(Open_Data.FileName) Then
                        obj = New Offset_Data
                        obj.Read_Dimension_Data(Open_Data.FileName)
                    End If

                End If

            Else

                obj = New Offset_Data
                obj.Read_Dimension_Data(Txt_Input_Address.Text)

            End If

            ' "Rudder" and "Podded" each reveal their own panel. Any other value reveals neither,
            ' and panels shown earlier stay visible.
            If FOC.Ship_Dimensions.Drive = "Rudder" Then
                GBox_Resistance.Visible = True
                PictureResistance.Visible = True
            ElseIf FOC.Ship_Dimensions.Drive = "Podded" Then
                GBox_Add_Resistance.Visible = True
                PicturePod.Visible = True

            End If

        Catch ex As Exception

            MsgBox("Please check the input file name")
        Finally
        End Try
    End Sub
    Private Sub Btn_Back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Back.Click
        Me.Close()
    End Sub
    Private Sub Btn_Simulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Simulation.Click
        ' The wait cursor is restored after the Try, so it returns to the arrow even when the
        ' simulation fails.
        Me.Cursor = Cursors.WaitCursor
        Me.Text = Nothing
        Try
            Blade_Simulation()
        Catch ex As Exception
            MsgBox("Please check the input file name")
        End Try
        Me.Cursor = Cursors.Arrow
        Me.Text = Nothing
    End Sub
    Private Sub Blade_Simulation()
        Dim r0 As Single
        Dim nSteps As Integer
        Dim dJ As Single
        If TxtAdj.Text = "" Then
            ' CInt and CDbl throw on non-numeric text, and the caller reports that as its message
            ' box.
            nSteps = CInt(TxtSteps.Text)
            ' When TxtAdj is empty the sweep splits the range into nSteps steps starting at
            ' the minimum, so the maximum itself is never run. For example, min 0.2, max 1.0 and 4
            ' steps give dJ = 0.2 and J = 0.2, 0.4, 0.6, 0.8.
            dJ = (CDbl(TxtMaxAdj.Text) - CDbl(TxtMinAdj.Text)) / nSteps
        Else
            ' A value in TxtAdj means one run at exactly that advance coefficient, so the sweep
            ' range boxes are ignored.
            nSteps = 1
            dJ = 0
        End If
        ' The fixed sizes match the 10×10 grid and the chord table read later.
        ReDim JModel(nSteps), KtModel(nSteps), KqModel(nSteps), JShip(nSteps), KtShip(nSteps), KqShip(nSteps), EtaShip(nSteps), xij(30), cppl(10, 10), cpmi(10, 10)

        Dim J As Single
        Dim i, j1, k1 As Integer
        Dim nBlades As Single
        Dim Kti(), Kqi(), Etai() As Single

        ' Working arrays are sized 30, or 3×30×30, and PROPDOFFSET fills only the part the grid
        ' counts need.
        Dim rij(30), cij(30), pdij(30) As Single
        Dim rtetij(30, 30) As Single
        Dim pij(3, 30, 30), noij(3, 30, 30) As Single
        Dim notet(30, 30), nor(30, 30), tmn(30, 30) As Single
        Dim lij(3, 30, 30) As Single
        Dim rmn(30), cmn(30), tgmn(30), hmn(30), xmn(30) As Single
        Dim rtmn(30, 30) As Single
        Dim qmn(3, 30, 30) As Single
        Dim tmn2(30, 30) As Single
        Dim nomn(3, 30, 30) As Single

        ' The 10×10 grid and a coarser 5×5 grid (the "k" arrays) are both built before the sweep,
        ' and KTKQPROP receives both sets.
        PROPDOFFSET(10, 10, rij, cij, pdij, xij, rtetij, pij, noij, notet, nor, tmn, lij, rmn, cmn, tgmn, hmn, xmn, rtmn, qmn, tmn2, nomn, r0)

        Dim rijk(30), cijk(30), pdijk(30), xijk(30) As Single
        Dim rtetijk(30, 30) As Single
        Dim pijk(3, 30, 30), noijk(3, 30, 30) As Single
        Dim notetk(30, 30), nork(30, 30), tmnk(30, 30) As Single
        Dim lijk(3, 30, 30) As Single
        Dim rmnk(30), cmnk(30), tgmnk(30), hmnk(30), xmnk(30) As Single
        Dim rtmnk(30, 30) As Single
        Dim qmnk(3, 30, 30) As Single
        Dim tmn2k(30, 30) As Single
        Dim nomnk(3, 30, 30) As Single

        PROPDOFFSET(5, 5, rijk, cijk, pdijk, xijk, rtetijk, pijk, noijk, notetk, nork, tmnk, lijk, rmnk, cmnk, tgmnk, hmnk, xmnk, rtmnk, qmnk, tmn2k, nomnk, r0)

        ' Only indices 1 and 2 of these are read.
        ReDim Etai(2), Kti(2), Kqi(2)
        outfiles = Txt_Output_Address.Text + "\OutPropPerf.txt"
        ' The writer is created before the Try, so a bad output folder throws straight to
        ' Btn_Simulation_Click. The file is created or overwritten.
        Dim objWriter As New System.IO.StreamWriter(outfiles)
        Try
            ' The report starts afresh after the propeller tables that PROPDIMENSION wrote.
            sb = New StringBuilder
            sb.AppendLine(" Diameter    Adj       Kt Model    10 Kq Model      Eta Model       Kt FShip    10 Kq FShip      Eta FShip")

            ' nBlades holds the number of blades, which KTKQPROP takes as k0 with each J.
            nBlades = FOC.Ship_Dimensions.Z
            For j1 = 1 To nSteps
                If TxtAdj.Text = "" Then
                    J = CDbl(TxtMinAdj.Text) + (j1 - 1) * dJ
                Else
                    ' In single-run mode, dJ is 0 and j1 is only 1, so J equals the TxtAdj value.
                    J = CDbl(TxtAdj.Text) + (j1 - 1) * dJ
                End If

                KTKQPROP(nBlades, 10, 10, J, rij, cij, pdij, xij, rtetij, pij, noij, notet, nor, r0, tmn, lij, rmn, cmn, tgmn, hmn, xmn, rtmn, qmn, tmn2, nomn, rijk, cijk, pdijk, xijk, rtetijk, pijk, noijk, notetk, nork, tmnk, lijk, rmnk, cmnk, tgmnk, hmnk, xmnk, rtmnk, qmnk, tmn2k, nomnk, Kti, Kqi, Etai, cppl, cpmi)

                ' The result arrays are filled from index 1 to nSteps, so each one must
                ' already hold index nSteps. Index 1 of KTKQPROP's results is the full-size
                ' propeller and index 2 the model.
                JModel(j1) = J
                KtModel(j1) = Kti(2)
                KqModel(j1) = Kqi(2)
                JShip(j1) = J
                KtShip(j1) = Kti(1)
                ' KTKQPROP returns 10 Kq already, as the report header has it.
                KqShip(j1) = Kqi(1)
                EtaShip(j1) = Etai(1)
                ' One row per J: the diameter (2·r0), J, then the model Kt, Kq and efficiency,
                ' then the ship values, each right-aligned in fixed widths.
                sb.AppendLine(Format(2 * r0, "0.000").PadLeft(9) + Format(JModel(j1), "0.000").PadLeft(7) + Format(KtModel(j1), "0.0000").PadLeft(15) + Format(KqModel(j1), "0.0000").PadLeft(15) + Format(Etai(2), "0.0000").PadLeft(15) + Format(KtShip(j1), "0.0000").PadLeft(15) + Format(KqShip(j1), "0.0000").PadLeft(15) + Format(EtaShip(j1), "0.0000").PadLeft(15))
            Next
            sb.AppendLine(" ----------------------------------------------------------------------------------------------------------------------")
            sb.AppendLine("  Pressure distribution ")
            sb.AppendLine(" ------------------------- ")
            ' For each of the 10 radius steps, the radius ratio is printed, followed by ten chord
            ' rows of suction and pressure values.
            For i = 1 To 10
                sb.AppendLine(" r/R :        " + Format(rij(i), "0.0000") + "")
                sb.AppendLine("  cj/Ci     Suction +  Pressure - ")
                For k1 = 1 To 10
                    sb.AppendLine(" " + Format(xij(k1 + 1), "0.0000") + "     " + Format(cppl(i, k1), "0.0000") + "     " + Format(cpmi(i, k1), "0.0000") + "")
                Next
            Next
            ' The whole report is written in one call and also shown in TxtSimulation.
            objWriter.Write(sb.ToString())
            TxtSimulation.Text = sb.ToString()
        Finally
            ' Disposing the writer in Finally closes the file even when building the report
            ' throws.
            If objWriter IsNot Nothing Then
                objWriter.Dispose()
            End If
        End Try
    End Sub

End Class
