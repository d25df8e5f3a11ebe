' Plots an engine-speed curve into panel p on graphics g. Column 2 of PoweringView gives x and
' column e gives y. The first and last rows set each axis range, and values are mapped linearly
' onto p's width and height, with y flipped so larger values sit higher. A marker is placed at the
' point given by FOC.Ship_Dimensions.Fn and TxtRMCR, and the curve is drawn through DrawLine. A
' dashed grid with one line per row is then labelled through PowerXBoxes and PowerYBoxes.
Imports System.Drawing.Drawing2D

Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtRMCR As System.Windows.Forms.TextBox

    Sub rpm_Curve(ByVal e, ByVal g, ByVal p)
        Dim xdraw_rpm!(), ydraw_rpm!()
        Dim a_rpmtm! 'draw a  rpm line
        Dim c_rpmac! 'draw x coordinate rpm line 
        Dim d_rpmac!
        Dim yb!, ya!
        Dim factor_rpmac!, factor_rpmtm!
        Dim w_pen As SolidBrush, pen As Pen

        PowerTitle.Text = "Engine Speed [rpm]"

        ReDim xdraw_rpm(PoweringView.Items.Count), ydraw_rpm(PoweringView.Items.Count)

        ' Pixels per x unit. For example, a width of 400 over values 0.10 to 0.30 gives 2000
        ' pixels per unit.
        Dim xaxis_factor_rpm! = p.Width / (CDbl(PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(2).Text) - CDbl(PoweringView.Items.Item(0).SubItems.Item(2).Text))
        Dim yaxis_factor_rpm! = p.Height / (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(e).Text - PoweringView.Items.Item(0).SubItems.Item(e).Text)

        a_rpmtm = p.Height

        c_rpmac = p.Location.X + xaxis_factor_rpm * (FOC.Ship_Dimensions.Fn - CDbl(PoweringView.Items.Item(0).SubItems.Item(2).Text))
        ' Screen y grows downward, so values above the first row's move up from the bottom edge
        ' p.Height.
        d_rpmac = p.Location.Y + a_rpmtm + (yaxis_factor_rpm * (PoweringView.Items.Item(0).SubItems.Item(e).Text - TxtRMCR.Text))

        PictureMarker.Location = New Point(c_rpmac + PictureMarker.Size.Width / 2, d_rpmac - PictureMarker.Size.Height)

        For i As Integer = 0 To PoweringView.Items.Count - 1
            xdraw_rpm(i) = xaxis_factor_rpm * (CDbl(PoweringView.Items.Item(i).SubItems.Item(2).Text) - CDbl(PoweringView.Items.Item(0).SubItems.Item(2).Text))
            ' Row 0 lands at the bottom (p.Height) and the last row at the top (0).
            ydraw_rpm(i) = p.Height - (yaxis_factor_rpm * (PoweringView.Items.Item(i).SubItems.Item(e).Text - PoweringView.Items.Item(0).SubItems.Item(e).Text))
        Next


        obj = New DrawLine()
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xdraw_rpm, ydraw_rpm)

        w_pen = New SolidBrush(Color.White)
        pen = New Pen(w_pen)

        pen.Width = 0.1
        pen.DashCap = System.Drawing.Drawing2D.DashCap.Round 'line cap type, in this case round
        pen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot

        ' The value step between labels splits the range into Count-1 equal intervals, so 0.2 over
        ' 5 rows gives 0.05.
        factor_rpmac = (CDbl(PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(2).Text) - CDbl(PoweringView.Items.Item(0).SubItems.Item(2).Text)) / (PoweringView.Items.Count - 1)
        factor_rpmtm = (PoweringView.Items.Item(PoweringView.Items.Count - 1).SubItems.Item(e).Text - PoweringView.Items.Item(0).SubItems.Item(e).Text) / (PoweringView.Items.Count - 1)

        For i As Integer = 0 To PoweringView.Items.Count - 1

            ' Lines are evenly spaced in pixels and labels yb are evenly spaced in value, so they
            ' stay aligned even when row values are uneven.
            Dim distance_rpmac! = p.Width * i / (PoweringView.Items.Count - 1)

            g.DrawLine(pen, distance_rpmac, 0, distance_rpmac, p.Height)

            yb = CDbl(PoweringView.Items.Item(0).SubItems.Item(2).Text) + factor_rpmac * i

            PowerXBoxes(distance_rpmac, 5, yb)

            ' Horizontal lines run from the bottom at i=0 up to the top, matching the flipped y of
            ' the curve.
            ya = p.Height * (1 - i / (PoweringView.Items.Count - 1))
            g.DrawLine(pen, 0, ya, p.Width, ya)

            yb = PoweringView.Items.Item(0).SubItems.Item(e).Text + factor_rpmtm * i

            PowerYBoxes(3, ya, yb, e)


        Next
        ' The pen and brush are created on each call, so they are released here.
        pen.Dispose() : w_pen.Dispose()




    End Sub

End Class
