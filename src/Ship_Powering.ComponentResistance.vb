' Works out each resistance component's percentage share from the form's text boxes and draws the
' shares as a pie chart. It also sets up the 25 columns of the powering results list view and
' draws a selected performance curve next to its axis labels. In both pie routines, each text box
' value is divided by the summed total and the rounded percentage is written to a label. The label
' texts then become an Integer array, which goes to Piechart together with a colour array, a
' graphics surface, a centre point and a square size. The curve button passes a column index that
' matches the header layout built in HeaderPowering.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureMarker As System.Windows.Forms.PictureBox
    Friend WithEvents CmbCurve As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' g and p are late-bound, so p must expose Height and Width. Example: inputs 2, 5, 2 and 1
    ''' give a total of 10, so the labels read 20, 50, 20 and 10.
    ''' </summary>
    Public Sub Component_Resistance(ByVal g As Object, ByVal p As Object)
        Dim total As Single
        Dim rv As Integer()
        Dim col() As Color
        Dim ptn As Point
        Dim szn As Size
        Dim gr As Graphics
        total = Convert.ToSingle(TxtRDelta.Text) + Convert.ToSingle(TxtRFriction.Text) + _
                Convert.ToSingle(TxtRwave.Text) + Convert.ToSingle(TxtRAdd.Text)
        LblDcf.Text = Format(CDbl(TxtRDelta.Text) / total * 100, "0")
        LblCf.Text = Format(CDbl(TxtRFriction.Text) / total * 100, "0")
        LblCw.Text = Format(CDbl(TxtRwave.Text) / total * 100, "0")
        LblAdd.Text = Format(CDbl(TxtRAdd.Text) / total * 100, "0")
        ' The label strings are converted implicitly to Integer, so the pie gets the rounded
        ' percentages. These need not add up to 100: shares of 1, 1, 1 and 0 give 33, 33, 33 and
        ' 0.
        rv = {LblDcf.Text, LblCf.Text, LblCw.Text, LblAdd.Text}
        col = {Color.Blue, Color.Yellow, Color.Red, Color.Green}
        gr = g
        ' The pie fits in a square sized from the control's height, so it draws as a circle rather
        ' than an ellipse.
        szn = New Size(p.Height, p.Height)
        ' Centres the square: a 300 by 200 control gives a 200 by 200 square at (50, 0).
        ptn = New Point(p.Width / 2 - szn.Width / 2, p.Height / 2 - szn.Height / 2)
        ' A new Piechart is assigned to the shared obj field on every call.
        obj = New Piechart
        obj.Piechart(rv, col, gr, ptn, szn)

    End Sub


    Private Sub PicturePod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicturePod.Click
        Dim g As Graphics

        ' Draws straight onto the control surface through a temporary Graphics, which is disposed
        ' once the pie is drawn.
        g = PicturePod.CreateGraphics
        Additional_Resistance(g, PicturePod)
        g.Dispose()
    End Sub
    Private Sub PicturePod_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicturePod.DoubleClick
        PicturePod.Image = Nothing
    End Sub

    Public Sub Additional_Resistance(ByVal g As Object, ByVal p As Object)
        Dim total As Single
        Dim rv As Integer()
        Dim col() As Color
        Dim ptn As Point
        Dim szn As Size
        Dim gr As Graphics

        ' Clears the surface to black first, so the new pie replaces the previous one instead of
        ' being drawn over it.
        g.Clear(Color.Black)
        total = Convert.ToSingle(TxtRtStrut.Text) + Convert.ToSingle(TxtRtbody.Text) + _
                Convert.ToSingle(TxtRtFin.Text) + Convert.ToSingle(TxtRtInteraction.Text) + _
                Convert.ToSingle(TxtRtWhirling.Text)
        LblStrut.Text = Format(CDbl(TxtRtStrut.Text) / total * 100, "0")
        LblBody.Text = Format(CDbl(TxtRtbody.Text) / total * 100, "0")
        LblFin.Text = Format(CDbl(TxtRtFin.Text) / total * 100, "0")
        LblInter.Text = Format(CDbl(TxtRtInteraction.Text) / total * 100, "0")
        LblWhirl.Text = Format(CDbl(TxtRtWhirling.Text) / total * 100, "0")
        ' Five components here, so the colour array needs five entries in the same order as the
        ' labels.
        rv = {LblStrut.Text, LblBody.Text, LblFin.Text, LblInter.Text, LblWhirl.Text}
        col = {Color.Blue, Color.Yellow, Color.Red, Color.Green, Color.Pink}
        gr = g
        ' The 5-pixel reduction leaves a margin, so a 200-pixel-high control gets a 195 by 195
        ' square.
        szn = New Size(p.Height - 5, p.Height - 5)
        ptn = New Point(p.Width / 2 - szn.Width / 2, p.Height / 2 - szn.Height / 2)
        obj = New Piechart
        obj.Piechart(rv, col, gr, ptn, szn)

    End Sub

    ''''Header Performance Curve ''''
    Private Sub HeaderPowering(ByVal View0 As Object)
        ' The arrays get indices 0 to 25, but only 0 to 24 are filled, and the loop below adds
        ' exactly Ndata columns.
        Ndata = 25
        ReDim Headers(Ndata), TagName(Ndata), TagPosition(Ndata), TagWidth(Ndata)
        ' Each index is the column position that Btn_View_Characteristic later passes to the curve
        ' and axis routines. Column 0 is centred and the rest are left-aligned.
        Headers(0) = "Vs [knot]" : TagWidth(0) = 100
        TagPosition(0) = HorizontalAlignment.Center : TagName(0) = "Numeric"

        Headers(1) = "Vm [m/s]" : TagWidth(1) = 100
        TagPosition(1) = HorizontalAlignment.Left : TagName(1) = "Numeric"

        Headers(2) = "Fn" : TagWidth(2) = 100
        TagPosition(2) = HorizontalAlignment.Left : TagName(2) = "Numeric"
        Headers(3) = "Rn" : TagWidth(3) = 100
        TagPosition(3) = HorizontalAlignment.Left : TagName(3) = "Numeric"
        Headers(4) = "Cfs [e-3]" : TagWidth(4) = 100
        TagPosition(4) = HorizontalAlignment.Left : TagName(4) = "Numeric"
        Headers(5) = "Cws [e-3]" : TagWidth(5) = 100
        TagPosition(5) = HorizontalAlignment.Left : TagName(5) = "Numeric"
        Headers(6) = "Cts [e-3]" : TagWidth(6) = 100
        TagPosition(6) = HorizontalAlignment.Left : TagName(6) = "Numeric"
        Headers(7) = "Rts [kN]" : TagWidth(7) = 100
        TagPosition(7) = HorizontalAlignment.Left : TagName(7) = "Numeric"

        Headers(8) = "EHP [kw]" : TagWidth(8) = 100
        TagPosition(8) = HorizontalAlignment.Left : TagName(8) = "Numeric"
        Headers(9) = "CadmE" : TagWidth(9) = 100
        TagPosition(9) = HorizontalAlignment.Left : TagName(9) = "Numeric"
        Headers(10) = "1-td" : TagWidth(10) = 100
        TagPosition(10) = HorizontalAlignment.Left : TagName(10) = "Numeric"
        Headers(11) = "1-Wm" : TagWidth(11) = 100
        TagPosition(11) = HorizontalAlignment.Left : TagName(11) = "Numeric"
        Headers(12) = "Ei" : TagWidth(12) = 100
        TagPosition(12) = HorizontalAlignment.Left : TagName(12) = "Numeric"
        Headers(13) = "1-Ws" : TagWidth(13) = 100
        TagPosition(13) = HorizontalAlignment.Left : TagName(13) = "Numeric"
        Headers(14) = "Va" : TagWidth(14) = 100
        TagPosition(14) = HorizontalAlignment.Left : TagName(14) = "Numeric"
        Headers(15) = "Adv [J]" : TagWidth(15) = 100
        TagPosition(15) = HorizontalAlignment.Left : TagName(15) = "Numeric"
        Headers(16) = "Kt/J2" : TagWidth(16) = 100
        TagPosition(16) = HorizontalAlignment.Left : TagName(16) = "Numeric"
        Headers(17) = "Kt" : TagWidth(17) = 100
        TagPosition(17) = HorizontalAlignment.Left : TagName(17) = "Numeric"
        Headers(18) = "Kq" : TagWidth(18) = 100
        TagPosition(18) = HorizontalAlignment.Left : TagName(18) = "Numeric"
        Headers(19) = "Eta.O" : TagWidth(19) = 100
        TagPosition(19) = HorizontalAlignment.Left : TagName(19) = "Numeric"
        Headers(20) = "Eta.R" : TagWidth(20) = 100
        TagPosition(20) = HorizontalAlignment.Left : TagName(20) = "Numeric"
        Headers(21) = "Eta.Hull" : TagWidth(21) = 100
        TagPosition(21) = HorizontalAlignment.Left : TagName(21) = "Numeric"
        Headers(22) = "Eta.D" : TagWidth(22) = 100
        TagPosition(22) = HorizontalAlignment.Left : TagName(22) = "Numeric"
        Headers(23) = "rpm" : TagWidth(23) = 100
        TagPosition(23) = HorizontalAlignment.Left : TagName(23) = "Numeric"
        Headers(24) = "Bhp [kw]" : TagWidth(24) = 100
        TagPosition(24) = HorizontalAlignment.Left : TagName(24) = "Numeric"

        ' Columns and their headers only show in Details view.
        View0.View = View.Details
        For i As Integer = 0 To Ndata - 1
            View0.Columns.Add(Headers(i), TagWidth(i), _
                                    TagPosition(i))
            ' Columns(i) refers to the column just added only if View0 had no columns before this
            ' call.
            View0.Columns(i).Tag = TagName(i)
        Next

    End Sub


    Private Sub Btn_View_Characteristic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_View_Characteristic.Click
        Dim g As Graphics
        Dim p As PictureBox
        PowerTitle.Visible = True
        PowerYaxe.Visible = True
        PowerXaxe.Visible = True
        PictureMarker.Visible = True
        PicturePowering.Visible = True


        ' Centres the title horizontally over the plot and keeps its current vertical position.
        PowerTitle.Location = New Point(PicturePowering.Location.X + PicturePowering.Width / 2 - _
                               PowerTitle.Width / 2, PowerTitle.Location.Y)
        ' Pins the Y-axis label to x = 5, centred on the plot's vertical midline.
        PowerYaxe.Location = New Point(5, PicturePowering.Location.Y + _
                                        PicturePowering.Height / 2 - PowerYaxe.Height / 2)
        ' Centres the X-axis label under the plot, one label-height below its bottom edge.
        PowerXaxe.Location = New Point(PicturePowering.Location.X + PicturePowering.Width / 2 - _
                                     PowerXaxe.Width / 2, PicturePowering.Location.Y + _
                                     PicturePowering.Height + PowerXaxe.Height)
        g = PicturePowering.CreateGraphics
        p = PicturePowering
        ' The combo text must match a case exactly. Any other text draws nothing, but g is still
        ' disposed. Each number is a column index from HeaderPowering, for example 4 is Cfs, 19 is
        ' Eta.O and 24 is Bhp, and Yaxes gets the same index.
        Select Case CmbCurve.Text
            Case "Friction resistance"
                Cf_Curve(4, g, p)
                Yaxes(4)

            Case "Wave resistance"
                Cw_Curve(5, g, p)
                Yaxes(5)
            Case "Effective horse power"
                EHP_Curve(8, g, p)
                Yaxes(8)
            Case "Open water efficiency"
                Op_Eff_Curve(19, g, p)
                Yaxes(19)
            Case "Rotative efficiency"
                Rot_Eff_Curve(20, g, p)
                Yaxes(20)
            Case "Hull efficiency"
                Hull_Eff_Curve(21, g, p)
                Yaxes(21)
            Case "Engine speed"
                rpm_Curve(23, g, p)
                Yaxes(23)
            Case "Break horse power"
                BHP_Curve(24, g, p)
                Yaxes(24)
        End Select
        ' Releases the Graphics created above, after whichever curve was drawn.
        g.Dispose()
    End Sub

End Class
