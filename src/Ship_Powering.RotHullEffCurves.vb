' Plots efficiency curves on picture area p through graphics g, taking x from column 2 and y from
' column e of each PoweringView row. Both routines follow the same path. They map the data so that
' x spans the first to the last row's column-2 value and y spans zero to a fixed top value. They
' then place PictureMarker at the current Fn and the efficiency from a text box, draw the curve
' through DrawLine, and overlay a dotted white grid labelled by PowerXBoxes and PowerYBoxes. Cell
' texts are converted to numbers implicitly, so each must hold a number.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Sub Rot_Eff_Curve(e As Object, g As Object, p As Object)

        PowerTitle.Text = "Rotative Efficiency [Rot.Eff]"

        ' If the first and last column-2 values are equal this scale is infinite, and if the last
        ' is smaller the curve is mirrored.
        Dim xScale As Single = (p.Width / (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text))
        Dim yScale As Single = p.Height / 1.2
        ' Add1 cancels the row-0 term in each y formula below, so a value v lands at p.Height -
        ' yScale * v: with height 240 (yScale 200), 0.6 plots at 120 and 1.2 at the top edge.
        Dim Add1 As Single = p.Height - (yScale * PoweringView.Items(0).SubItems(e).Text)
        Dim Xpos As Single = p.Location.X + xScale * (FOC.Ship_Dimensions.Fn - PoweringView.Items(0).SubItems(2).Text)
        Dim Ypos As Single = p.Location.Y + Add1 + yScale * (PoweringView.Items(0).SubItems(e).Text - TxtEta_R.Text)
        PictureMarker.Location = New Point(Xpos + (PictureMarker.Size.Width / 2), (Ypos - PictureMarker.Size.Height))

        ' Count + 1 elements are allocated but only indices 0 to Count - 1 are filled, matching
        ' the upper index passed to DrawLine.
        Dim xPixel(PoweringView.Items.Count) As Single
        Dim yPixel(PoweringView.Items.Count) As Single

        For i = 0 To PoweringView.Items.Count - 1
            xPixel(i) = xScale * (PoweringView.Items(i).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text)
            yPixel(i) = Add1 + yScale * (PoweringView.Items(0).SubItems(e).Text - PoweringView.Items(i).SubItems(e).Text)
        Next

        obj = New DrawLine
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xPixel, yPixel)

        Dim whitebrush As New SolidBrush(Color.White)
        Dim WhitePen As New Pen(whitebrush)
        WhitePen.Width = 0.1!
        WhitePen.DashCap = Drawing2D.DashCap.Round
        WhitePen.DashStyle = Drawing2D.DashStyle.DashDotDot
        ' Count evenly spaced grid lines run from the first to the last column-2 value; fewer than
        ' two rows makes these divisions by zero.
        Dim VertVert_inc As Single = (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text) / (PoweringView.Items.Count - 1)
        Dim SecondRes_4 As Single = p.Height / (PoweringView.Items.Count - 1)
        For z = 0 To PoweringView.Items.Count - 1
            Dim SecondRes_3 As Single = p.Width * z / (PoweringView.Items.Count - 1)
            g.DrawLine(WhitePen, SecondRes_3, 0, SecondRes_3, p.Height)

            Dim Hor_Label_Pos As Single = PoweringView.Items(0).SubItems(2).Text + VertVert_inc * z

            PowerXBoxes(SecondRes_3, 5, Hor_Label_Pos)

            Dim YPosition2 As Single = p.Height - (SecondRes_4 * z)
            g.DrawLine(WhitePen, 0, YPosition2, p.Width, YPosition2)
            ' 1.2 must match the yScale divisor so each label sits on the grid line of its value.
            Dim Hor_Label_Pos2 As Single = (1.2 / (PoweringView.Items.Count - 1)) * z

            PowerYBoxes(3, YPosition2, Hor_Label_Pos2, e)
        Next
        ' Pen and brush are created per call and released once the grid is drawn.
        WhitePen.Dispose() : whitebrush.Dispose()

    End Sub

    ''' <summary>
    ''' Same scheme as Rot_Eff_Curve, with a y range of 0 to 2 and the marker taken from TxtHull.
    ''' </summary>
    Sub Hull_Eff_Curve(e As Object, g As Object, p As Object)

        PowerTitle.Text = "Hull Efficiency [Hull.Eff]"

        Dim xScale As Single = (p.Width / (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text))
        Dim yScale As Single = p.Height / 2
        Dim Add1 As Single = p.Height - (yScale * PoweringView.Items(0).SubItems(e).Text)
        Dim Xpos As Single = p.Location.X + xScale * (FOC.Ship_Dimensions.Fn - PoweringView.Items(0).SubItems(2).Text)
        ' A TxtHull value above 2 puts the marker above the top of p.
        Dim Ypos As Single = p.Location.Y + Add1 + yScale * (PoweringView.Items(0).SubItems(e).Text - TxtHull.Text)
        PictureMarker.Location = New Point(Xpos + (PictureMarker.Size.Width / 2), (Ypos - PictureMarker.Size.Height))

        Dim xPixel(PoweringView.Items.Count) As Single
        Dim yPixel(PoweringView.Items.Count) As Single

        For i = 0 To PoweringView.Items.Count - 1
            xPixel(i) = xScale * (PoweringView.Items(i).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text)
            yPixel(i) = Add1 + yScale * (PoweringView.Items(0).SubItems(e).Text - PoweringView.Items(i).SubItems(e).Text)
        Next

        obj = New DrawLine
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xPixel, yPixel)

        Dim whitebrush As New SolidBrush(Color.White)
        Dim WhitePen As New Pen(whitebrush)
        WhitePen.Width = 0.1!
        WhitePen.DashCap = Drawing2D.DashCap.Round
        WhitePen.DashStyle = Drawing2D.DashStyle.DashDotDot
        Dim VertVert_inc As Single = (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text) / (PoweringView.Items.Count - 1)
        Dim SecondRes_4 As Single = p.Height / (PoweringView.Items.Count - 1)
        For z = 0 To PoweringView.Items.Count - 1
            Dim SecondRes_3 As Single = p.Width * z / (PoweringView.Items.Count - 1)
            g.DrawLine(WhitePen, SecondRes_3, 0, SecondRes_3, p.Height)

            Dim Hor_Label_Pos As Single = PoweringView.Items(0).SubItems(2).Text + VertVert_inc * z

            PowerXBoxes(SecondRes_3, 5, Hor_Label_Pos)

            Dim YPosition2 As Single = p.Height - (SecondRes_4 * z)
            g.DrawLine(WhitePen, 0, YPosition2, p.Width, YPosition2)
            ' Must match the 2 used for yScale.
            Dim Hor_Label_Pos2 As Single = (2 / (PoweringView.Items.Count - 1)) * z

            PowerYBoxes(3, YPosition2, Hor_Label_Pos2, e)
        Next
        WhitePen.Dispose() : whitebrush.Dispose()

    End Sub

End Class
