' Plots the friction and wave coefficient columns of the PoweringView list against column 2 on a
' drawing surface p, using the Graphics g. Each routine scales the range between the first and
' last rows to p's size and places PictureMarker at the current FOC.Ship_Dimensions.Fn and the
' TxtCf or TxtCw value. It then hands the pixel arrays to a DrawLine object and draws an evenly
' spaced dashed grid, labelled through PowerXBoxes and PowerYBoxes. Both routines expect the first
' and last rows to hold the ends of each plotted range.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Sub Cf_Curve(ByVal e, ByVal g, ByVal p)
        PowerTitle.Text = "Friction Coefficient [Cf]"
        Dim brush As SolidBrush, gridPen As Pen, xGrid, X1, Y1, X2, Y2, XSpacing, YSpacing, YSpacing2, yGrid As Single
        ' Pixels per unit of column 2, with the cell strings turned into numbers by late binding.
        ' For example, values from 0.1 to 0.4 across a 300-pixel width give 1000 pixels per unit.
        XSpacing = p.Width / (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(2).Text - PoweringView.Items.Item(0).SubItems.Item(2).Text)
        ' The Cf axis runs from the last row's value at the bottom to the first row's value at the
        ' top, so the column is taken to fall down the list.
        YSpacing = p.Height / (PoweringView.Items.Item(0).SubItems.Item(e).Text - PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(e).Text)
        ' X1 and Y1 add p.Location, so the marker is placed in the coordinates of p's container,
        ' while the curve below uses coordinates local to p. At the example scale, Fn 0.25 lands
        ' 150 pixels right of p's left edge.
        X1 = p.Location.X + XSpacing * (FOC.Ship_Dimensions.Fn - PoweringView.Items.Item(0).SubItems.Item(2).Text)
        Y1 = p.Location.Y + YSpacing * (PoweringView.Items.Item(0).SubItems.Item(e).Text - TxtCf.Text)
        ' Shifts the marker half its width to the right and its full height up from the computed
        ' point.
        PictureMarker.Location = New Point(X1 + PictureMarker.Size.Width / 2, Y1 - PictureMarker.Size.Height)
        ' xPixel takes horizontal and yPixel vertical positions; both have one element beyond the
        ' last row.
        Dim xPixel(PoweringView.Items.Count) As Single
        Dim yPixel(PoweringView.Items.Count) As Single
        For ithe = 0 To PoweringView.Items.Count - 1
            xPixel(ithe) = XSpacing * (PoweringView.Items.Item(ithe).SubItems.Item(2).Text - PoweringView.Items.Item(0).SubItems.Item(2).Text)
            ' Measured down from the top, since the first row holds the largest Cf.
            yPixel(ithe) = YSpacing * (PoweringView.Items.Item(0).SubItems.Item(e).Text - PoweringView.Items.Item(ithe).SubItems.Item(e).Text)
        Next
        obj = New DrawLine
        ' Passes the last used index, not the row count, to the curve drawer.
        obj.DrawLine(g, p, Color.WhiteSmoke, PoweringView.Items.Count - 1, xPixel, yPixel)
        ' X2 and YSpacing2 are label steps that split each axis range into Count - 1 equal
        ' intervals, matching the grid spacing.
        X2 = (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(2).Text - PoweringView.Items.Item(0).SubItems.Item(2).Text) / (PoweringView.Items.Count - 1)
        YSpacing2 = (PoweringView.Items.Item(0).SubItems.Item(e).Text - PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(e).Text) / (PoweringView.Items.Count - 1)
        brush = New SolidBrush(Color.White)
        gridPen = New Pen(brush)
        gridPen.Width = 0.1
        gridPen.DashCap = Drawing2D.DashCap.Round
        gridPen.DashStyle = Drawing2D.DashStyle.DashDotDot
        For ithe = 0 To PoweringView.Items.Count - 1
            ' With four rows, the vertical lines fall at 0, 100, 200 and 300 pixels of a 300-pixel
            ' width and are labelled 0.1 to 0.4 in the example.
            xGrid = p.Width * ithe / (PoweringView.Items.Count - 1)
            g.DrawLine(gridPen, xGrid, 0, xGrid, p.Height)
            Y2 = PoweringView.Items.Item(0).SubItems.Item(2).Text + X2 * (ithe)
            PowerXBoxes(xGrid, 5, Y2)
            ' Horizontal lines start at the bottom edge, so their labels count up from the last
            ' row's Cf.
            yGrid = p.Height * (1 - ithe / (PoweringView.Items.Count - 1))
            g.DrawLine(gridPen, 0, yGrid, p.Width, yGrid)
            Y2 = PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(e).Text + YSpacing2 * (ithe)
            PowerYBoxes(3, yGrid, Y2, e)
        Next
        ' The pen and brush are freed here, while the DrawLine object stays referenced by obj.
        gridPen.Dispose() : brush.Dispose()
    End Sub

    Sub Cw_Curve(ByVal e, ByVal g, ByVal p)
        PowerTitle.Text = "Wave Coefficient [Cw]"
        Dim brush As SolidBrush, gridPen As Pen, xGrid, X1, Y1, X2, Y2, XSpacing, YSpacing, YSpacing2, yGrid As Single
        XSpacing = p.Width / (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(2).Text - PoweringView.Items.Item(0).SubItems.Item(2).Text)
        ' Unlike Cf_Curve, this reads column 5 directly, and its range runs from the first row at
        ' the bottom to the last row at the top. Here e is only passed on to PowerYBoxes.
        YSpacing = p.Height / (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(5).Text - PoweringView.Items.Item(0).SubItems.Item(5).Text)
        X1 = p.Location.X + XSpacing * (FOC.Ship_Dimensions.Fn - PoweringView.Items.Item(0).SubItems.Item(2).Text)
        Y1 = p.Location.Y + YSpacing * (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(5).Text - TxtCw.Text)
        PictureMarker.Location = New Point(X1 + PictureMarker.Width / 2, Y1 - PictureMarker.Height)
        Dim xPixel(PoweringView.Items.Count) As Single
        Dim yPixel(PoweringView.Items.Count) As Single
        For ithe = 0 To PoweringView.Items.Count - 1
            xPixel(ithe) = XSpacing * (PoweringView.Items.Item(ithe).SubItems.Item(2).Text - PoweringView.Items.Item(0).SubItems.Item(2).Text)
            ' Subtracting from p.Height flips the scale so that larger Cw values plot higher.
            yPixel(ithe) = p.Height - YSpacing * (PoweringView.Items.Item(ithe).SubItems.Item(5).Text - PoweringView.Items.Item(0).SubItems.Item(5).Text)
        Next
        obj = New DrawLine
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xPixel, yPixel)
        brush = New SolidBrush(Color.White)
        gridPen = New Pen(brush)
        gridPen.Width = 0.1
        gridPen.DashCap = Drawing2D.DashCap.Round
        gridPen.DashStyle = Drawing2D.DashStyle.DashDotDot
        X2 = (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(2).Text - PoweringView.Items.Item(0).SubItems.Item(2).Text) / (PoweringView.Items.Count - 1)
        YSpacing2 = (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(5).Text - PoweringView.Items.Item(0).SubItems.Item(5).Text) / (PoweringView.Items.Count - 1)
        For ithe = 0 To PoweringView.Items.Count - 1
            xGrid = p.Width * ithe / (PoweringView.Items.Count - 1)
            g.DrawLine(gridPen, xGrid, 0, xGrid, p.Height)
            Y2 = PoweringView.Items.Item(0).SubItems.Item(2).Text + X2 * (ithe)
            PowerXBoxes(xGrid, 5, Y2)
            yGrid = p.Height * (1 - ithe / (PoweringView.Items.Count - 1))
            g.DrawLine(gridPen, 0, yGrid, p.Width, yGrid)
            ' Labels rise from the first row's Cw at the bottom line.
            Y2 = PoweringView.Items.Item(0).SubItems.Item(5).Text + YSpacing2 * (ithe)
            PowerYBoxes(3, yGrid, Y2, e)
        Next
        gridPen.Dispose() : brush.Dispose()
    End Sub

End Class
