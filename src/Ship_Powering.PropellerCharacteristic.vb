' Plots open-water propeller curves from the rows of the Propeller_Performance list onto
' PicturePropeller, and also builds a propeller-station list header and starts a propeller design
' run. The view button makes a Graphics object, places the title and axis caption, and passes both
' to PropellerKtKq_Curve. That routine scales columns 1 to 3 of each row against column 0, hands
' three point sets to a DrawLine object held in the shared obj field, and overlays a grid. It
' labels the grid with text boxes added to the Propeller_X and Propeller_Y panels, which
' Remove_Prop and the clear handlers remove or hide.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

#Region "Propeller_Subroutine"

#Region "Propeller_Picture"
    ''' <summary>
    ''' The Graphics object is created here and disposed once the curve routine returns, so
    ''' PropellerKtKq_Curve must not keep it.
    ''' </summary>
    Private Sub Btn_View_Propeller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_View_Propeller.Click
        Dim g As Graphics = PicturePropeller.CreateGraphics
        ' Centres the title over the picture; CInt rounds the half-width difference to a whole
        ' pixel.
        PropTitle.Location = New Point(CInt(PicturePropeller.Width / 2 - PropTitle.Width / 2), PropTitle.Location.Y)
        PropXaxe.Location = New Point(CInt(PicturePropeller.Width / 2), PicturePropeller.Location.Y + PicturePropeller.Height + PropXaxe.Height)
        PropellerKtKq_Curve(g, PicturePropeller)
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Both parameters are untyped, so member calls on g and p are late-bound. Row 0 of
    ''' Propeller_Performance is read before any loop, so the list must hold at least one row of
    ''' four numeric columns or CDbl throws.
    ''' </summary>
    Public Sub PropellerKtKq_Curve(ByVal g, ByVal p)
        'RH title
        PropTitle.Visible = True
        PropTitle.Text = "Open Water Propeller Performance"

        PropXaxe.Visible = True

        Dim xJ(Propeller_Performance.Items.Count), xKT(Propeller_Performance.Items.Count), xKQ(Propeller_Performance.Items.Count), xETA(Propeller_Performance.Items.Count) As Single

        Dim Xpic As Single = p.Width / 1
        Dim Ypic As Single = p.Height / 1
        ' The value from row 0 is added back in the loop, so each curve point ends up at
        ' Height*(1-value). A value of 0 sits on the bottom edge and 1 on the top; with Height
        ' 400, KT = 0.25 gives y = 300.
        Dim yKt As Single = p.Height - (Ypic * CDbl(Propeller_Performance.Items(0).SubItems(1).Text))
        Dim yKq As Single = p.Height - (Ypic * CDbl(Propeller_Performance.Items(0).SubItems(2).Text))
        Dim yETA As Single = p.Height - (Ypic * CDbl(Propeller_Performance.Items(0).SubItems(3).Text))
        For i = 0 To (Propeller_Performance.Items.Count - 1)
            ' X is shifted so the first row's advance value lies on the left edge. With width 500,
            ' a first value of 0 and a row value of 0.4, x = 200.
            xJ(i) = Xpic * (CDbl(Propeller_Performance.Items(i).SubItems(0).Text) - CDbl(Propeller_Performance.Items(0).SubItems(0).Text))
            xKT(i) = yKt + (Ypic * (CDbl(Propeller_Performance.Items(0).SubItems(1).Text) - CDbl(Propeller_Performance.Items(i).SubItems(1).Text)))
            xKQ(i) = yKq + (Ypic * (CDbl(Propeller_Performance.Items(0).SubItems(2).Text) - CDbl(Propeller_Performance.Items(i).SubItems(2).Text)))
            xETA(i) = yETA + (Ypic * (CDbl(Propeller_Performance.Items(0).SubItems(3).Text) - CDbl(Propeller_Performance.Items(i).SubItems(3).Text)))
        Next i
        ' The shared obj field is replaced on every draw. All three curves reuse xJ, and the last
        ' argument is the highest array index, one less than the row count.
        obj = New DrawLine
        obj.DrawLine(g, p, Color.LimeGreen, Propeller_Performance.Items.Count - 1, xJ, xKT)
        obj.DrawLine(g, p, Color.YellowGreen, Propeller_Performance.Items.Count - 1, xJ, xKQ)
        obj.DrawLine(g, p, Color.Maroon, Propeller_Performance.Items.Count - 1, xJ, xETA)
        Dim cc As New SolidBrush(Color.White)
        Dim pn As New Pen(cc)
        pn.Width = 0.1
        pn.DashCap = DashCap.Round
        pn.DashStyle = Drawing2D.DashStyle.DashDotDot
        ' With m = 9 there are nine lines each way, width/8 and height/8 apart, labelled 0.000,
        ' 0.125 … 1.000 in both directions.
        Dim m As Integer = 9
        Dim PPi As Single = p.Width / (m - 1)
        Dim PPiY As Single = p.Height / (m - 1)
        ' Labels from an earlier draw are removed first, so repeated clicks do not stack duplicate
        ' text boxes.
        Remove_Prop()
        For T = 0 To (m - 1)

            Dim pX As Single = Ppi * T
            g.DrawLine(pn, pX, 0, pX, p.Height)
            PropXBoxes(pX, 5, CSng(1 / (m - 1) * T))
            Dim pY As Single = p.Height - (PPiY * T)
            g.DrawLine(pn, 0, pY, p.Width, pY)
            PropYBoxes(3, pY, CSng(1 / (m - 1) * T))
        Next T
        pn.Dispose() : cc.Dispose()
    End Sub

    ''' <summary>
    ''' Adds one value label to the Propeller_Y panel at the given position and makes the panel
    ''' visible.
    ''' </summary>
    Private Sub PropYBoxes(ByVal LocationX, ByVal LocationY, ByVal Text)
        Dim myTextBox As New TextBox()
        myTextBox.Text = Format(Text, "0.000")

        myTextBox.Location = New Point(LocationX, LocationY)
        myTextBox.Size = New Size(30, 20)
        myTextBox.BackColor = Color.Black
        myTextBox.ForeColor = Color.White
        myTextBox.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
        myTextBox.BorderStyle = BorderStyle.None
        Propeller_Y.Controls.Add(myTextBox)
        Propeller_Y.Visible = True
    End Sub
    ''' <summary>
    ''' Same as PropYBoxes, but for the Propeller_X panel with a slightly taller box.
    ''' </summary>
    Private Sub PropXBoxes(ByVal LocationX, ByVal LocationY, ByVal Text)
        Dim myTextBox As New TextBox()
        myTextBox.Text = Format(Text, "0.000")

        myTextBox.Location = New Point(LocationX, LocationY)
        myTextBox.Size = New Size(30, 23)
        myTextBox.BackColor = Color.Black
        myTextBox.ForeColor = Color.White
        myTextBox.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
        myTextBox.BorderStyle = BorderStyle.None
        Propeller_X.Controls.Add(myTextBox)
        Propeller_X.Visible = True
    End Sub

    ''' <summary>
    ''' Any resize snaps the panel back to 20 pixels taller than the picture, keeping the Y labels
    ''' aligned with the grid.
    ''' </summary>
    Private Sub Propeller_Y_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Propeller_Y.Resize
        Propeller_Y.Height = PicturePropeller.Height + 20
    End Sub

    ''' <summary>
    ''' Any resize snaps the panel back to 30 pixels wider than the picture, leaving room for the
    ''' last X label at the right edge.
    ''' </summary>
    Private Sub Propeller_X_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Propeller_X.Resize
        Propeller_X.Width = PicturePropeller.Width + 30
    End Sub

    Private Sub PicturePropeller_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicturePropeller.DoubleClick
        PicturePropeller.Image = Nothing ' allows user to clear image
        PropTitle.Visible = False
        PropXaxe.Visible = False
        Remove_Prop()
    End Sub

    ''' <summary>
    ''' Loops run backwards because disposing a child control removes it from its parent's Controls
    ''' collection, which would shift forward indices. Each font is captured before its box is
    ''' disposed, then disposed as well.
    ''' </summary>
    Sub Remove_Prop()
        For j = Propeller_Y.Controls.Count - 1 To 0 Step -1
            Dim box As Control = Propeller_Y.Controls.Item(j), boxFont As Font = box.Font
            box.Dispose() : boxFont.Dispose()
        Next
        For j = Propeller_X.Controls.Count - 1 To 0 Step -1
            Dim box As Control = Propeller_X.Controls.Item(j), boxFont As Font = box.Font
            box.Dispose() : boxFont.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Unlike the double-click handler, this only hides the label panels and leaves their text
    ''' boxes in place until the next draw or double-click.
    ''' </summary>
    Private Sub Btn_Clear_Propeller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear_Propeller.Click
        PicturePropeller.Image = Nothing ' allows user to clear image
        PropTitle.Visible = False
        Propeller_X.Visible = False
        Propeller_Y.Visible = False
        PropXaxe.Visible = False
    End Sub
#End Region
#Region "Propeller_ListView"

#End Region
#End Region


#Region "Propeller_Subroutine"
    ''' <summary>
    ''' Fills the shared Headers, TagName, TagPosition and TagWidth arrays, then adds one column to
    ''' the given list view for each entry and stores the TagName value in the column's Tag.
    ''' </summary>
    Private Sub HeaderPropeller(ByVal View0)
        Ndata = 13
        ' ReDim with Ndata gives indices 0 to 13. The loop below uses only 0 to 12, matching the
        ' 13 headers set.
        ReDim Headers(Ndata), TagName(Ndata), TagPosition(Ndata), TagWidth(Ndata)
        ' Stations
        Headers(0) = "No" : TagWidth(0) = 100 : TagPosition(0) = HorizontalAlignment.Center : TagName(0) = "Numeric"
        Headers(1) = "Radius [mm]" : TagWidth(1) = 125 : TagPosition(1) = HorizontalAlignment.Left : TagName(1) = "Numeric"
        Headers(2) = "Chord" : TagWidth(2) = 125 : TagPosition(2) = HorizontalAlignment.Left : TagName(2) = "Numeric"
        Headers(3) = "CE" : TagWidth(3) = 125 : TagPosition(3) = HorizontalAlignment.Left : TagName(3) = "Numeric"
        Headers(4) = "Pitch [mm]" : TagWidth(4) = 125 : TagPosition(4) = HorizontalAlignment.Left : TagName(4) = "Numeric"
        Headers(5) = "Rake" : TagWidth(5) = 125 : TagPosition(5) = HorizontalAlignment.Left : TagName(5) = "Numeric"
        Headers(6) = "LER" : TagWidth(6) = 125 : TagPosition(6) = HorizontalAlignment.Left : TagName(6) = "Numeric"
        Headers(7) = "Skew" : TagWidth(7) = 125 : TagPosition(7) = HorizontalAlignment.Left : TagName(7) = "Numeric"
        Headers(8) = "T-max" : TagWidth(8) = 125 : TagPosition(8) = HorizontalAlignment.Left : TagName(8) = "Numeric"
        Headers(9) = "Camber" : TagWidth(9) = 125 : TagPosition(9) = HorizontalAlignment.Left : TagName(9) = "Numeric"
        Headers(10) = "P/D" : TagWidth(10) = 125 : TagPosition(10) = HorizontalAlignment.Left : TagName(10) = "Numeric"
        Headers(11) = "r/R" : TagWidth(11) = 125 : TagPosition(11) = HorizontalAlignment.Left : TagName(11) = "Numeric"
        Headers(12) = "P-tang" : TagWidth(12) = 125 : TagPosition(12) = HorizontalAlignment.Left : TagName(12) = "Numeric"

        With View0
            .View() = View.Details
            For p = 0 To Ndata - 1
                .Columns.Add(Headers(p), TagWidth(p), TagPosition(p))
                .Columns(p).Tag = TagName(p)
            Next p
        End With
    End Sub

    ''' <summary>
    ''' Always passes a propeller count of 2 together with four values from Ship_Dimensions. It also
    ''' replaces the shared obj field, the same field the curve drawing uses.
    ''' </summary>
    Private Sub Prop_Design()
        Dim Npropeller As Integer = 2
        obj = New Prop_Design
        obj.Prop_Design(Npropeller, Ship_Dimensions.Z, Ship_Dimensions.Dp, Ship_Dimensions.AE, Ship_Dimensions.Pd)
    End Sub
#End Region


End Class ' Ship_Powering
