' Draws a power curve and its grid from the rows of the PoweringView list into a picture box. It
' also places numeric tick labels as borderless text boxes in the Power_X and Power_Y panels and
' writes a rotated axis caption. Column 2 of each row gives the x value and column index e gives
' the y value, and the first and last rows fix both scales. The labels pile up in the panels until
' Remove_Power disposes them; the clear button calls it and hides the title, axis and marker. A
' separate routine sets up four propeller-coefficient columns in a list view.
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Imports System.Drawing.Bitmap
Imports Ship_Performance_Pro.FOC
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BHP_Curve reads its text as the y value of the marker, in the units of column e.
    ''' </summary>
    Friend WithEvents TxtMCR As System.Windows.Forms.TextBox

    ''' <summary>
    ''' e is the list-view column for y, and g draws on the picture box p. This needs at least two
    ''' rows whose first and last values differ in both columns, or the scales divide by zero. Cell
    ''' text is converted by late binding, so it must parse as a number in the current culture.
    ''' </summary>
    Sub BHP_Curve(ByVal e, ByVal g, ByVal p)
        Me.PowerTitle.Text = "Break Horse Power [kW]"
        Dim yPixel(), xPixel() As Single, counter As Integer
        Dim xStep As Single
        ' Pixels per x unit, from the span of column 2 between the first and last row. For
        ' example, a width of 400 over 0.10 to 0.30 gives 2000.
        Dim Hsp As Single = (p.Width / (CDbl(PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text) - CDbl(PoweringView.Items(0).SubItems(2).Text)))
        Dim Wsp As Single = p.Height / (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(e).Text - PoweringView.Items(0).SubItems(e).Text)
        Dim Oy As Single = p.Height
        Dim Ax As Single = p.Location.X + Hsp * (Ship_Dimensions.Fn - CDbl(PoweringView.Items(0).SubItems(2).Text))
        ' Vertical pixel of the MCR value on the form. It is p's top plus its height, minus Wsp
        ' times how far MCR lies above the first row's value, which matches how yPixel is
        ' computed.
        Dim Ay As Single = p.Location.Y + Oy + Wsp * (PoweringView.Items(0).SubItems(e).Text - TxtMCR.Text)
        ' The marker's bottom edge sits on the MCR row.
        PictureMarker.Location = New Point((Ax + PictureMarker.Size.Width / 2), Ay - PictureMarker.Size.Height)
        ReDim xPixel(0 To PoweringView.Items.Count), yPixel(0 To PoweringView.Items.Count)
        For counter = 0 To PoweringView.Items.Count - 1
            ' x is measured from the first row, so the first point lands at 0 and the last at
            ' p.Width; y is flipped so larger values draw higher.
            xPixel(counter) = (Hsp * (CDbl(PoweringView.Items(counter).SubItems(2).Text) - CDbl(PoweringView.Items(0).SubItems(2).Text)))
            yPixel(counter) = p.Height - Wsp * (PoweringView.Items(counter).SubItems(e).Text - PoweringView.Items(0).SubItems(e).Text)
        Next
        obj = New DrawLine
        ' Passes the last valid index, not the count; the arrays hold one spare slot.
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xPixel, yPixel)
        Dim brush As New SolidBrush(Color.White)
        Dim pp As Pen = New Pen(brush)
        pp.Width = 0.1
        pp.DashCap = System.Drawing.Drawing2D.DashCap.Round
        pp.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
        ' The grid splits the first-to-last range into Count-1 equal parts, so labels are evenly
        ' spaced values, not the rows' own values. For example, 5 rows spanning 0.10 to 0.30 give
        ' xStep 0.05 and labels 0.100 to 0.300 at Px 0, 100, ... 400 on a 400-pixel box.
        xStep = (CDbl(PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text) - CDbl(PoweringView.Items(0).SubItems(2).Text)) / (PoweringView.Items.Count - 1)
        Dim yStep As Single = (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(e).Text - PoweringView.Items(0).SubItems(e).Text) / (PoweringView.Items.Count - 1)
        For counter = 0 To PoweringView.Items.Count - 1
            Dim Px As Single = (((p.Width) * (counter)) / ((PoweringView.Items.Count - 1)))
            g.DrawLine(pp, Px, 0, Px, p.Height)
            Dim PC As Single = CDbl(PoweringView.Items(0).SubItems(2).Text) + xStep * (counter)
            ' Each call adds a new text box, so Remove_Power has to run before a redraw or the
            ' labels stack.
            PowerXBoxes(Px, 5, PC)
            ' Counted from the bottom so that the line for counter k lines up with its label,
            ' first + yStep * k.
            Dim Py As Single = (p.Height) * (1 - (counter / (PoweringView.Items.Count - 1)))
            g.DrawLine(pp, 0, Py, p.Width, Py)
            Dim Py2 As Single = (PoweringView.Items(0).SubItems(e).Text + yStep * (counter))
            PowerYBoxes(3, Py, Py2, e)
        Next
        pp.Dispose() : brush.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the caption from the same column index e used for the curve; any other e draws
    ''' nothing. Text drawn through CreateGraphics is not kept, so it lasts only until the box
    ''' repaints.
    ''' </summary>
    Sub Yaxes(ByVal e)
        Dim Fy As New FontFamily("Times New Roman")
        Dim Fs As New Font(Fy, 9, FontStyle.Bold, GraphicsUnit.Point)
        Dim StrF As New StringFormat()
        Dim X = New PointF(10, 0)
        Dim brush As New SolidBrush(Color.White)
        PowerYaxe.BackColor = Color.Black
        ' Draws the label rotated to run down the axis. Mono's libgdiplus draws no
        ' DirectionVertical text at a point, so the graphics are turned instead.
        Dim g = PowerYaxe.CreateGraphics()
        ' Moving the origin to the top-right corner before the 90-degree turn makes the text run
        ' downward along the right edge, starting 10 pixels from the top because of X.
        g.TranslateTransform(PowerYaxe.Width, 0)
        g.RotateTransform(90)
        If e = 4 Then
            g.DrawString("Cf [e-3]", Fs, brush, X, StrF)
        ElseIf e = 5 Then
            g.DrawString("Cw [e-3]", Fs, brush, X, StrF)
        ElseIf e = 8 Then
            g.DrawString("EHP [kW]", Fs, brush, X, StrF)
        ElseIf e = 19 Then
            g.DrawString("Op. Eff", Fs, brush, X, StrF)
        ElseIf e = 20 Then
            g.DrawString("Rot. Eff", Fs, brush, X, StrF)
        ElseIf e = 21 Then
            g.DrawString("Hull. Eff", Fs, brush, X, StrF)
        ElseIf e = 23 Then
            g.DrawString("Speed [rpm]", Fs, brush, X, StrF)
        ElseIf e = 24 Then
            g.DrawString("BHP [kW]", Fs, brush, X, StrF)
        End If
        g.Dispose() : Fs.Dispose() : Fy.Dispose() : brush.Dispose() : StrF.Dispose()
    End Sub

    Private Sub PowerXBoxes(ByVal LocationX, ByVal LocationY, ByVal [Text])
        Dim PowerBoxX As New TextBox
        ' Three decimals for every x label.
        PowerBoxX.Text = Format([Text], "0.000")
        PowerBoxX.Location = New Point(LocationX, LocationY)
        PowerBoxX.Size = New Size(30, 23)
        PowerBoxX.BackColor = Color.Black
        PowerBoxX.ForeColor = Color.Yellow
        ' Each box gets its own font, which Remove_Power disposes along with the box.
        PowerBoxX.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        PowerBoxX.BorderStyle = BorderStyle.None
        Power_X.Controls.Add(PowerBoxX)
        Power_X.Visible = True
    End Sub

    Private Sub PowerYBoxes(ByVal LocationX, ByVal LocationY, ByVal [Text], ByVal e)
        Dim PowerBoxY As New TextBox
        ' Coefficient, efficiency and rpm columns get three decimals, and power columns 8 and 24
        ' get whole numbers. Any other e leaves the box empty.
        If e = 4 Or e = 5 Or e = 19 Or e = 20 Or e = 21 Or e = 23 Then PowerBoxY.Text = Format([Text], "0.000")
        If e = 8 Or e = 24 Then PowerBoxY.Text = Format([Text], "0")
        PowerBoxY.Location = New Point(LocationX, LocationY)
        PowerBoxY.Size = New Size(30, 20)
        PowerBoxY.BackColor = Color.Black
        PowerBoxY.ForeColor = Color.Yellow
        PowerBoxY.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        PowerBoxY.BorderStyle = BorderStyle.None
        Power_Y.Controls.Add(PowerBoxY)
        Power_Y.Visible = True
    End Sub

    Private Sub Btn_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear.Click
        Remove_Power()
        Me.PicturePowering.Image = Nothing
        PowerTitle.Visible = False
        ' Repainting wipes the axis text; hiding the box would make the next View Graphic's
        ' Visible = True repaint it after the text is drawn.
        PowerYaxe.Invalidate()
        PowerXaxe.Visible = False
        PictureMarker.Visible = False
    End Sub

    Sub Remove_Power()
        Dim counter As Integer
        ' Walks backward because disposing a control removes it from the panel's Controls and
        ' shifts the later indices, so a forward loop would skip every other box. The font is read
        ' before Dispose so it can be released afterward.
        For counter = Power_Y.Controls.Count - 1 To 0 Step -1
            Dim box As Control = Power_Y.Controls(counter), boxFont As Font = box.Font
            box.Dispose() : boxFont.Dispose()
        Next
        For counter = Power_X.Controls.Count - 1 To 0 Step -1
            Dim box As Control = Power_X.Controls(counter), boxFont As Font = box.Font
            box.Dispose() : boxFont.Dispose()
        Next
    End Sub

    Private Sub Panel_Y_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Power_Y.Resize
        ' Ties the panel to the group box. The assignment raises Resize again only when it changes
        ' the height, so it settles at once.
        Power_Y.Height = GroupPower.Height - 20
    End Sub

    Private Sub Panel_X_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Power_X.Resize
        Power_X.Width = GroupPower.Width - 25
    End Sub

    Private Sub HeaderKt_Kq(ByVal View0)
        Dim counter As Integer
        Ndata = 4
        ' ReDim(Ndata) makes five slots, 0 to 4, but only 0 to 3 are filled and used.
        ReDim Headers(Ndata)
        ReDim TagName(Ndata)
        ReDim TagPosition(Ndata)
        ReDim TagWidth(Ndata)
        Headers(0) = "Adv.No [J]"
        TagWidth(0) = 70
        TagPosition(0) = HorizontalAlignment.Center
        TagName(0) = "String"
        Headers(1) = "Thrust [Kt]"
        TagWidth(1) = 90
        TagPosition(1) = HorizontalAlignment.Center
        TagName(1) = "String"
        Headers(2) = "Torque [10Kq]"
        TagWidth(2) = 90
        TagPosition(2) = HorizontalAlignment.Center
        TagName(2) = "String"
        Headers(3) = "Eff.Prop [Eta]"
        TagWidth(3) = 90
        TagPosition(3) = HorizontalAlignment.Center
        TagName(3) = "String"

        ' Columns(counter) assumes the view starts with no columns; otherwise the tags land on
        ' earlier columns.
        With View0
            .View = View.Details
            For counter = 0 To Ndata - 1
                .Columns.Add(Headers(counter), TagWidth(counter), TagPosition(counter))
                .Columns(counter).Tag = TagName(counter)
            Next
        End With
    End Sub

End Class
