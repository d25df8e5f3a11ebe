' Plots curves from the rows of PoweringView, taking column 2 as the horizontal value and column e
' as the vertical one. Each method maps the rows to pixel arrays and passes them to a new DrawLine
' object in obj, which draws a gold line. It then draws one dotted white grid line per row in each
' direction and labels them through PowerXBoxes and PowerYBoxes. The first and last rows set the
' horizontal range.
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Public Sub EHP_Curve(ByVal e, ByVal g, ByVal p)

        PowerTitle.Text = "Effective Horse Power [kW]"

        ' Pixels per unit of column 2, so the first row maps to x = 0 and the last row to p.Width.
        Dim a As Single = p.Width / (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text)
        Dim d As Single = p.Height / (PoweringView.Items(PoweringView.Items.Count - 1).SubItems.Item(e).Text - PoweringView.Items(0).SubItems.Item(e).Text)
        Dim xPixel(), yPixel() As Single
        ReDim xPixel(PoweringView.Items.Count)
        ReDim yPixel(PoweringView.Items.Count)

        For i As Integer = 0 To PoweringView.Items.Count - 1 Step +1

            xPixel(i) = a * (PoweringView.Items(i).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text)
            ' Subtracting from p.Height flips the axis so larger values are drawn higher, and the
            ' first row lands on the bottom edge.
            yPixel(i) = p.Height - d * (PoweringView.Items(i).SubItems.Item(e).Text - PoweringView.Items(0).SubItems.Item(e).Text)

        Next

        obj = New DrawLine()
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xPixel, yPixel)

        Dim Br As New SolidBrush(Color.White)
        Dim Pn As New Pen(Br)
        Pn.Width = 0.1
        Pn.DashCap = DashCap.Round
        Pn.DashStyle = DashStyle.DashDotDot

        ' The label step splits each range into Count - 1 equal parts. For example, 5 rows with
        ' column 2 running from 0.10 to 0.30 give e1 = 0.05 and labels 0.10, 0.15 up to 0.30.
        Dim e1 As Single = (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text) / (PoweringView.Items.Count - 1)
        Dim f1 As Single = (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(e).Text - PoweringView.Items(0).SubItems(e).Text) / (PoweringView.Items.Count - 1)
        Dim xGrid, yGrid, i1 As Single
        For i As Integer = 0 To PoweringView.Items.Count - 1 Step +1

            xGrid = p.Width * i / (PoweringView.Items.Count - 1)
            g.DrawLine(Pn, xGrid, 0, xGrid, p.Height)
            i1 = PoweringView.Items(0).SubItems(2).Text + e1 * i
            Call PowerXBoxes(xGrid, 5, i1)

            yGrid = p.Height * (1 - i / (PoweringView.Items.Count - 1))
            g.DrawLine(Pn, 0, yGrid, p.Width, yGrid)

            i1 = PoweringView.Items(0).SubItems(e).Text + f1 * i
            Call PowerYBoxes(3, yGrid, i1, e)
        Next
        Pn.Dispose() : Br.Dispose()

    End Sub

    Public Sub Op_Eff_Curve(ByVal e, ByVal g, ByVal p)

        PowerTitle.Text = "Opean Water Efficiency [Op.Eff]"
        Dim a As Single = p.Width / (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text)
        ' The vertical scale is fixed at one full height per unit, so efficiency is plotted on a 0
        ' to 1 axis whatever the data range.
        Dim a1 As Single = p.Height / 1
        Dim b As Single = p.Height - (a1 * PoweringView.Items(0).SubItems(e).Text)
        Dim bb As Single = p.Location.X + a * (FOC.Ship_Dimensions.Fn - PoweringView.Items(0).SubItems(2).Text)
        ' Adding p.Location moves the point into the form's coordinates. c reduces to p.Location.Y
        ' + p.Height - a1 * TxtEta_O.
        Dim c As Single = p.Location.Y + b + a1 * (PoweringView.Items(0).SubItems(e).Text - TxtEta_O.Text)
        ' The marker is shifted right by half its width and lifted by its full height, so its
        ' bottom edge sits at the point.
        PictureMarker.Location = New Point(bb + PictureMarker.Size.Width / 2, c - PictureMarker.Size.Height)
        Dim xPixel(), yPixel() As Single
        ReDim xPixel(PoweringView.Items.Count)
        ReDim yPixel(PoweringView.Items.Count)

        For i As Integer = 0 To PoweringView.Items.Count - 1 Step +1

            xPixel(i) = a * (PoweringView.Items(i).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text)
            ' This reduces to p.Height - a1 * value, so 0 is at the bottom edge and 1 at the top.
            yPixel(i) = b + a1 * (PoweringView.Items(0).SubItems.Item(e).Text - PoweringView.Items(i).SubItems.Item(e).Text)

        Next

        obj = New DrawLine()
        obj.DrawLine(g, p, Color.Gold, PoweringView.Items.Count - 1, xPixel, yPixel)

        Dim Br As New SolidBrush(Color.White)
        Dim Pn As New Pen(Br)
        Pn.Width = 0.1
        Pn.DashCap = DashCap.Round
        Pn.DashStyle = DashStyle.DashDotDot

        Dim e1 As Single = (PoweringView.Items(PoweringView.Items.Count - 1).SubItems(2).Text - PoweringView.Items(0).SubItems(2).Text) / (PoweringView.Items.Count - 1)
        Dim f1 As Single = p.Height / (PoweringView.Items.Count - 1)
        Dim xGrid, yGrid, i1 As Single
        For i As Integer = 0 To PoweringView.Items.Count - 1 Step +1

            xGrid = p.Width * i / (PoweringView.Items.Count - 1)
            g.DrawLine(Pn, xGrid, 0, xGrid, p.Height)
            i1 = PoweringView.Items(0).SubItems(2).Text + e1 * i
            Call PowerXBoxes(xGrid, 5, i1)

            yGrid = p.Height - f1 * i
            g.DrawLine(Pn, 0, yGrid, p.Width, yGrid)

            ' The Y labels are even fractions of 1. With 5 rows they read 0, 0.25, 0.5, 0.75 and
            ' 1, matching yGrid as it rises from p.Height to 0.
            i1 = (1 / (PoweringView.Items.Count - 1)) * i
            Call PowerYBoxes(3, yGrid, i1, e)
        Next
        Pn.Dispose() : Br.Dispose()

    End Sub

End Class
