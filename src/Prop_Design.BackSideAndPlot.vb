' Projects propeller blade section points onto a Graphics surface and draws them. Both routines
' build 3D points from per-radius section data in Prop and pass each point through RotatePoint
' after a call to obj.MatrixBuild. They then centre the result on p and connect neighbouring chord
' points into lines. Back_Side repeats this for every blade at evenly spaced angles and can fill
' coloured quads, while Plot_Propeller draws one blade from data divided by 1000.
Imports Ship_Performance_Pro.Numerics
Partial Public Class Prop_Design
    ''' <summary>
    ''' Point arrays are indexed (blade, radius, chord), with radius and chord starting at 1, so
    ''' index 0 of those stays unused; angles arrive in degrees, and N is subtracted from the Y
    ''' angle before conversion.
    ''' </summary>
    Private Sub Back_Side(ByVal g, ByVal p, ByVal Collormax, ByVal Collormin, ByVal No_Section, ByVal No_Lines, ByVal No_Point, ByVal XRotate, ByVal YRotate, ByVal ZRotate, ByVal XYZskala, ByVal GridZoom, ByVal CheckSurface, ByVal N)
        XRotate = (XRotate * Pi) / 180
        YRotate = ((YRotate - N) * Pi) / 180
        ZRotate = (ZRotate * Pi) / 180

        Dim X(Ship_Dimensions.Z, Prop.NR, Prop.NC), Y(Ship_Dimensions.Z, Prop.NR, Prop.NC), Z(Ship_Dimensions.Z, Prop.NR, Prop.NC) As Single
        Dim ColR(Prop.NR, Prop.NC), ColG(Prop.NR, Prop.NC), ColB(Prop.NR, Prop.NC) As Single
        Dim Pen As New Pen(Color.Yellow, 0.1)
        For i = 0 To Ship_Dimensions.Z - 1
            Dim alpha As Single
            ' Blades are spread evenly: with Ship_Dimensions.Z = 4, blade i = 1 sits at 90
            ' degrees, converted here to radians.
            alpha = (360 / Ship_Dimensions.Z) * i * Pi / 180
            For R = 1 To Prop.NR
                For CR = 1 To Prop.NC
                    Dim k As Single
                    Dim Arcsin_K, kOS, kYB, kZB, kG, CBR, CBG, CBB As Single
                    kG = Prop.GlLe(R)
                    ' The section offset from GlLe is projected by the cosine of PAngle; k then
                    ' scales it by the cosine of the angle whose tangent is kOS/rad.
                    kOS = System.Math.Cos(Prop.PAngle(R) * Pi / 180) * (kG - Prop.Xo(R, CR))
                    Arcsin_K = System.Math.Atan(kOS / Prop.rad(R))
                    kYB = System.Math.Cos(Arcsin_K)
                    kZB = System.Math.Sin(Arcsin_K)
                    k = kYB * kOS

                    X(i, R, CR) = GridZoom * XYZskala * Prop.rad(R)
                    Y(i, R, CR) = GridZoom * XYZskala * Prop.Yu(R, CR)
                    Z(i, R, CR) = GridZoom * XYZskala * k
                    ' Colour is interpolated linearly by |Yu/Tmax|: with a ratio of 0.5, a minimum
                    ' red of 0 and a maximum red of 200, red becomes 100.
                    CBR = (Collormax.R - Collormin.R) * System.Math.Abs(Prop.Yu(R, CR) / Prop.Tmax(R))
                    CBG = (Collormax.G - Collormin.G) * System.Math.Abs(Prop.Yu(R, CR) / Prop.Tmax(R))
                    CBB = (Collormax.B - Collormin.B) * System.Math.Abs(Prop.Yu(R, CR) / Prop.Tmax(R))
                    ColR(R, CR) = Collormin.R + CBR
                    ColG(R, CR) = Collormin.G + CBG
                    ColB(R, CR) = Collormin.B + CBB

                    ' The point is rotated twice, first with only alpha in the second angle slot
                    ' to place the blade, then with the view angles; RotatePoint reads RM, and
                    ' each MatrixBuild call comes before the RotatePoint it pairs with.
                    obj = New Math
                    obj.MatrixBuild(0, alpha, 0)
                    RotPoint = RotatePoint(X(i, R, CR), Y(i, R, CR), Z(i, R, CR))
                    obj.MatrixBuild(XRotate, YRotate, ZRotate)
                    RotPoint = RotatePoint(RotPoint.X, RotPoint.Y, RotPoint.Z)
                    ' Screen mapping centres on p and flips the vertical axis: with width 400,
                    ' height 300, rotated X 10 and Z 20, the point lands at (210, 130); only X and
                    ' Z are drawn.
                    X(i, R, CR) = p.Width / 2 + RotPoint.X
                    Y(i, R, CR) = p.Width / 2 + RotPoint.Y
                    Z(i, R, CR) = p.Height / 2 - RotPoint.Z
                Next
            Next
        Next
        For i = 0 To Ship_Dimensions.Z - 1
            For R = 1 To Prop.NR
                ' Each radius becomes a line along the chord, drawn as two-point polygons between
                ' neighbouring chord points.
                For CR = 1 To Prop.NC - 1
                    Dim Point1, Point2 As New System.Drawing.PointF
                    Point1 = New System.Drawing.PointF(X(i, R, CR), Z(i, R, CR))
                    Point2 = New System.Drawing.PointF(X(i, R, CR + 1), Z(i, R, CR + 1))
                    Dim Points() As System.Drawing.PointF = {Point1, Point2}
                    g.DrawPolygon(Pen, Points)
                Next
            Next
        Next
        If CheckSurface = True Then
            For i = 0 To Ship_Dimensions.Z - 1
                For R = 1 To Prop.NR - 1
                    ' Each quad spans two adjacent radii and chords and takes the colour of its
                    ' (R, CR) corner; the brush is disposed after each quad.
                    For CR = 1 To Prop.NC - 1
                        Dim Point1, Point2, Point3, Point4 As New System.Drawing.PointF
                        Point1 = New System.Drawing.PointF(X(i, R, CR), Z(i, R, CR))
                        Point2 = New System.Drawing.PointF(X(i, R, CR + 1), Z(i, R, CR + 1))
                        Point3 = New System.Drawing.PointF(X(i, R + 1, CR + 1), Z(i, R + 1, CR + 1))
                        Point4 = New System.Drawing.PointF(X(i, R + 1, CR), Z(i, R + 1, CR))
                        Dim Points() As System.Drawing.PointF = {Point1, Point2, Point3, Point4}
                        Dim myColor As System.Drawing.Color = Color.FromArgb(CInt(ColR(R, CR)), CInt(ColG(R, CR)), CInt(ColB(R, CR)))
                        Dim myBrush As New SolidBrush(myColor)
                        g.FillPolygon(myBrush, Points)
                        myBrush.Dispose()
                    Next
                Next
            Next
        End If
        Pen.Dispose()
    End Sub
    ''' <summary>
    ''' Draws only blade index 1 with the view rotation alone, using Yo for height where Back_Side
    ''' uses Yu.
    ''' </summary>
    Public Sub Plot_Propeller(ByVal g, ByVal p, ByVal Collormax, ByVal Collormin, ByVal IZ, ByVal XRotate, ByVal YRotate, ByVal ZRotate)
        XRotate = (XRotate * Pi) / 180
        YRotate = (YRotate * Pi) / 180
        ZRotate = (ZRotate * Pi) / 180
        Dim X(IZ, Prop.NR, Prop.NC), Y(IZ, Prop.NR, Prop.NC), Z(IZ, Prop.NR, Prop.NC) As Single
        ' BldAng gets upper bound IZ, but only BldAng(1) is set, to (1-1)*(360/IZ) = 0.
        ReDim Prop.BldAng(IZ)
        Dim Pen As New Pen(Color.Yellow, 0.1)
        For i = 1 To 1
            For R = 1 To Prop.NR
                For CR = 1 To Prop.NC
                    Dim Arcsin_K, kOS, kYB, kZB, kG, kCosPA, kRad As Single
                    ' GlLe, rad, Xo and Yo are divided by 1000 before use, and no GridZoom or
                    ' XYZskala scaling is applied here.
                    kG = Prop.GlLe(R) / 1000
                    kCosPA = System.Math.Cos(Prop.PAngle(R) * Pi / 180)
                    kRad = Prop.rad(R) / 1000
                    kOS = kCosPA * (kG - (Prop.Xo(R, CR) / 1000))
                    Arcsin_K = System.Math.Atan(kOS / kRad)
                    kYB = System.Math.Cos(Arcsin_K)
                    kZB = System.Math.Sin(Arcsin_K)
                    X(i, R, CR) = kYB * kOS
                    Y(i, R, CR) = kYB * kRad
                    Z(i, R, CR) = Prop.Yo(R, CR) / 1000
                    Prop.BldAng(i) = (i - 1) * (360 / IZ)

                    obj = New Math
                    obj.MatrixBuild(XRotate, YRotate, ZRotate)
                    RotPoint = RotatePoint(X(i, R, CR), Y(i, R, CR), Z(i, R, CR))
                    X(i, R, CR) = p.Width / 2 + RotPoint.X
                    Y(i, R, CR) = p.Width / 2 + RotPoint.Y
                    Z(i, R, CR) = p.Height / 2 - RotPoint.Z
                Next
            Next
        Next
        For i = 1 To 1
            For R = 1 To Prop.NR
                For CR = 1 To Prop.NC - 1
                    Dim Point1, Point2 As New System.Drawing.PointF
                    Point1 = New System.Drawing.PointF(X(i, R, CR), Z(i, R, CR))
                    Point2 = New System.Drawing.PointF(X(i, R, CR + 1), Z(i, R, CR + 1))
                    Dim Points() As System.Drawing.PointF = {Point1, Point2}
                    g.DrawPolygon(Pen, Points)
                Next
            Next
        Next

        Pen.Dispose()
    End Sub
    ''' <summary>
    ''' Applies the 3x4 matrix RM as an affine transform: the first three columns multiply the
    ''' coordinates and the fourth adds an offset.
    ''' </summary>
    Private Function RotatePoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As TDPoint
        RotatePoint.X = X * RM(0, 0) + Y * RM(0, 1) + Z * RM(0, 2) + RM(0, 3)
        RotatePoint.Y = X * RM(1, 0) + Y * RM(1, 1) + Z * RM(1, 2) + RM(1, 3)
        RotatePoint.Z = X * RM(2, 0) + Y * RM(2, 1) + Z * RM(2, 2) + RM(2, 3)
    End Function
End Class
