' Draws the face side of every propeller blade onto a Graphics surface as a projected wireframe,
' with optional shaded panels. Face_Side first builds a 3D point for each blade, section and chord
' point from the section tables in Prop, and scales it. It then turns the point to its blade
' angle, then to the view angles, and shifts it to the centre of the drawing area. A second pass
' draws chord lines between neighbouring points. A third pass runs only when CheckSurface is True
' and fills quadrilaterals between adjacent sections, shaded by thickness ratio.
Imports Ship_Performance_Pro.Numerics
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Drawing2D
Imports System.Drawing
Partial Public Class Prop_Design

    Private Sub Face_Side(ByVal g, ByVal p, ByVal Collormax, ByVal Collormin, ByVal No_Section, ByVal No_Lines, ByVal No_Point, ByVal XRotate, ByVal YRotate, ByVal ZRotate, ByVal XYZskala, ByVal GridZoom, ByVal CheckSurface, ByVal N)
        ' Angles arrive in degrees; N is subtracted from the Y view angle before all three are
        ' converted to radians.
        XRotate = (XRotate * Pi) / 180
        YRotate = ((YRotate - N) * Pi) / 180
        ZRotate = (ZRotate * Pi) / 180
        ' Blades are indexed from 0 to Z-1, while sections and chord points are indexed from 1.
        Dim MX(Ship_Dimensions.Z, Prop.NR, Prop.NC) As Single
        Dim MY(Ship_Dimensions.Z, Prop.NR, Prop.NC) As Single
        Dim MZ(Ship_Dimensions.Z, Prop.NR, Prop.NC) As Single
        Dim ColorR(Prop.NR, Prop.NC) As Single
        Dim ColorG(Prop.NR, Prop.NC) As Single
        Dim ColorB(Prop.NR, Prop.NC) As Single
        Dim penface As New Pen(Color.Yellow, 0.1)

        For I = 0 To Ship_Dimensions.Z - 1
            ' Blades are spaced evenly around the hub: with Z = 4, blade 1 sits at 90 degrees,
            ' which is Pi/2.
            Dim t As Single = (360 / Ship_Dimensions.Z * I * Pi / 180)

            For i1 = 1 To Prop.NR
                For j = 1 To Prop.NC

                    Dim ZK As Single = Prop.GlLe(i1)
                    Dim YK As Single
                    Dim ZK1 As Single = (System.Math.Cos(Prop.PAngle(i1) * Pi / 180) * (ZK - Prop.Xo(i1, j)))
                    ' Example: rad = 1 and ZK1 = 1 give ZNorm = 45 degrees and YKhor of about
                    ' 0.707.
                    Dim ZNorm As Single = System.Math.Atan(ZK1 / Prop.rad(i1))
                    Dim CosZNorm As Single = System.Math.Cos(ZNorm)
                    Dim SinZNorm As Single = System.Math.Sin(ZNorm)
                    Dim YKhor As Single = CosZNorm * ZK1

                    MX(I, i1, j) = GridZoom * XYZskala * Prop.rad(i1)
                    MY(I, i1, j) = GridZoom * XYZskala * Prop.Yo(i1, j)
                    MZ(I, i1, j) = GridZoom * XYZskala * YKhor

                    ' Colour is linear in |Yo/Tmax|: with a minimum red of 0, a maximum red of 200
                    ' and a ratio of 0.5, red becomes 100.
                    Dim differenceR As Single = (Collormax.R - Collormin.R) * System.Math.Abs((Prop.Yo(i1, j) / Prop.Tmax(i1)))
                    Dim differenceG As Single = (Collormax.G - Collormin.G) * System.Math.Abs((Prop.Yo(i1, j) / Prop.Tmax(i1)))
                    Dim differenceB As Single = (Collormax.B - Collormin.B) * System.Math.Abs((Prop.Yo(i1, j) / Prop.Tmax(i1)))

                    ColorR(i1, j) = (Collormin.R + differenceR)
                    ColorG(i1, j) = (Collormin.G + differenceG)
                    ColorB(i1, j) = (Collormin.B + differenceB)


                    obj = New Math
                    ' Each point is turned to its own blade angle first, and only then to the
                    ' shared view angles.
                    obj.MatrixBuild(0, t, 0)

                    RotPoint = RotatePoint(MX(I, i1, j), MY(I, i1, j), MZ(I, i1, j))

                    obj.MatrixBuild(XRotate, YRotate, ZRotate)

                    RotPoint = RotatePoint(RotPoint.X, RotPoint.Y, RotPoint.Z)

                    ' Screen X is offset by half the width, and screen Z is flipped about half the
                    ' height because the surface's y axis points down.
                    MX(I, i1, j) = (p.Width / 2) + RotPoint.X
                    MY(I, i1, j) = (p.Width / 2) + RotPoint.Y
                    MZ(I, i1, j) = (p.Height / 2) - RotPoint.Z

                Next
            Next
        Next

        For i = 0 To Ship_Dimensions.Z - 1
            For iL = 1 To Prop.NR
                For j = 1 To Prop.NC - 1
                    Dim p1 As New PointF(MX(i, iL, j), MZ(i, iL, j))
                    Dim p2 As New PointF(MX(i, iL, j + 1), MZ(i, iL, j + 1))
                    Dim PointesH() As PointF = {p1, p2}
                    ' A two-point polygon draws a single segment between neighbouring chord points
                    ' of one section.
                    g.DrawPolygon(penface, PointesH)
                Next
            Next
        Next

        ' Panels are painted after the lines, so they cover them where they overlap.
        If CheckSurface = True Then

            For i = 0 To Ship_Dimensions.Z - 1
                For iL = 1 To Prop.NR - 1
                    For j = 1 To Prop.NC - 1

                        Dim p1 As New PointF(MX(i, iL, j), MZ(i, iL, j))
                        Dim p2 As New PointF(MX(i, iL, j + 1), MZ(i, iL, j + 1))
                        Dim p3 As New PointF(MX(i, iL + 1, j + 1), MZ(i, iL + 1, j + 1))
                        Dim p4 As New PointF(MX(i, iL + 1, j), MZ(i, iL + 1, j))

                        Dim Pointesf() As PointF = {p1, p2, p3, p4}

                        ' Each panel takes the colour stored for its corner at section iL, point
                        ' j.
                        Dim panelColor As Color = Color.FromArgb(CInt(ColorR(iL, j)), CInt(ColorG(iL, j)), CInt(ColorB(iL, j)))
                        Dim brushFill As SolidBrush = New SolidBrush(panelColor)
                        g.FillPolygon(brushFill, Pointesf)
                        ' The brush is disposed after each panel, while the pen is released once
                        ' after all drawing is done.
                        brushFill.Dispose()
                    Next
                Next
            Next

        End If
        penface.Dispose()
    End Sub
End Class
