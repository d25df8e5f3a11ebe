Imports Ship_Performance_Pro.Numerics
Public Class Rudder

    Private obj As Object
    Private RotPoint As FOC.TDPoint

    ''' <summary>
    ''' Applies the shared 3x4 matrix FOC.RM to the point: the first three columns rotate it and the
    ''' fourth column adds a translation. The result depends on whichever matrix is current when
    ''' this is called, so ReadData builds the matrix just before each call.
    ''' </summary>
    Private Function RotatePoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As FOC.TDPoint
        RotatePoint.X = X * FOC.RM(0, 0) + Y * FOC.RM(0, 1) + Z * FOC.RM(0, 2) + FOC.RM(0, 3)
        RotatePoint.Y = X * FOC.RM(1, 0) + Y * FOC.RM(1, 1) + Z * FOC.RM(1, 2) + FOC.RM(1, 3)
        RotatePoint.Z = X * FOC.RM(2, 0) + Y * FOC.RM(2, 1) + Z * FOC.RM(2, 2) + FOC.RM(2, 3)
    End Function

    ''' <summary>
    ''' Sums panel areas over a grid of NWL rows by NCl columns. Each panel's X step between
    ''' columns, averaged over its two rows, is multiplied by the length of its step between rows in
    ''' the other two coordinates. Example: an X step of 2 with steps of 3 and 4 gives a length of 5
    ''' and an area of 10.
    ''' </summary>
    Private Function Wsurface(ByVal NWL, ByVal NCl, ByVal XHydro, ByVal YHydro, ByVal ZHydro) As Double

        Dim XYsl, YYsl, ZYsl As Single
        Dim sl As Double = 0
        Dim YZsl, Asl As Single
        For i = 1 To NWL - 1
            For j = 1 To NCl - 1
                XYsl = 0.5 * (XHydro(i + 1, j + 1) + XHydro(i, j + 1)) - 0.5 * (XHydro(i + 1, j) + XHydro(i, j))
                YYsl = YHydro(i + 1, j) - YHydro(i, j)
                ZYsl = 0.5 * (ZHydro(i + 1, j) - ZHydro(i, j) + (ZHydro(i + 1, j + 1) - ZHydro(i, j + 1)))
                YZsl = (ZYsl ^ 2 + YYsl ^ 2) ^ 0.5
                ' Abs keeps each panel's area positive whichever way the rows or columns run.
                sl = sl + System.Math.Abs(XYsl * YZsl)
            Next
        Next
        Wsurface = sl
    End Function
    Public Sub ReadData(ByVal Rudder, ByVal Pod, ByRef Chord_Strut, ByRef Thick_Strut, ByRef Span_Strut, ByRef Area_Strut, ByRef Chord_Pod, ByRef Span_Pod, ByRef Area_Pod)

        '======Define Variables
        Dim XHydroo(3, System.Math.Max(Rudder.Items.Count, Pod.Items.Count)) As Single
        Dim YHydroo(3, System.Math.Max(Rudder.Items.Count, Pod.Items.Count)) As Single
        Dim ZHydroo(3, System.Math.Max(Rudder.Items.Count, Pod.Items.Count)) As Single
        ' Row 0 is skipped, so index 0 of these arrays stays unused.
        Dim YCl(0 To Rudder.Items.Count) As Single
        'End Variables
        Dim Rad, RadY, RadZ As Single

        Dim Cl, WL As Integer 'Number of waterlines
        ' Item 0 of the list is skipped, so rows 1 to Count-1 are read, and each row holds two
        ' points.
        Cl = Rudder.Items.Count - 1 'No of columns
        WL = 2
        For i = 1 To Cl
            XHydroo(1, i) = Rudder.Items(i).SubItems(1).Text
            YHydroo(1, i) = Rudder.Items(i).SubItems(2).Text
            ZHydroo(1, i) = Rudder.Items(i).SubItems(3).Text
            XHydroo(2, i) = Rudder.Items(i).SubItems(4).Text
            YHydroo(2, i) = Rudder.Items(i).SubItems(5).Text
            ZHydroo(2, i) = Rudder.Items(i).SubItems(6).Text
            YCl(i) = YHydroo(2, i)
        Next

        ' Chord is the X distance from the first to the last column on the second waterline. Span
        ' is the Z drop at the last column.
        Chord_Strut = (XHydroo(WL, 1) - XHydroo(WL, Cl))
        obj = New Math
        ' Thickness is twice whatever obj.Max returns over the Y values of the second waterline.
        Thick_Strut = 2 * obj.Max(YCl, Cl)
        Span_Strut = (ZHydroo(1, Cl) - ZHydroo(WL, Cl))
        ' Two waterlines give one strip of Cl-1 panels, and the arrays are passed in the order X,
        ' Z, Y.
        Area_Strut = Wsurface(WL, Cl, XHydroo, ZHydroo, YHydroo)

        'Transverese Strut Area Calculation
        Dim XCl(0 To Pod.Items.Count) As Single
        Dim YCl1(0 To Pod.Items.Count) As Single
        Dim ZCL(0 To Pod.Items.Count) As Single
        'Total Span Calculation--------------
        Cl = Pod.Items.Count - 1 'No of columns
        WL = 3
        For c = 1 To Cl
            XCl(c) = Pod.Items(c).SubItems(1).Text
            ZCL(c) = Pod.Items(c).SubItems(2).Text
            ' Y is taken relative to the last pod row, so that row sits at zero before rotation.
            ' The offset is added back after rotating.
            YCl1(c) = Pod.Items(c).SubItems(3).Text - Pod.Items(Cl).SubItems(3).Text
            '--------------------------------------------

            For i = 1 To WL

                ' (i-1)×360/3 places three copies of each point at 0, 120 and 240 degrees.
                Rad = ((i - 1) * (360 / (WL)) * FOC.Pi / 180)
                RadY = 0
                RadZ = 0

                obj = New Math
                obj.MatrixBuild(Rad, RadY, RadZ)

                RotPoint = RotatePoint(XCl(c), YCl1(c), ZCL(c))

                ' Overwrites the strut values; the arrays are sized for the longer of the two lists.
                XHydroo(i, c) = RotPoint.X
                YHydroo(i, c) = RotPoint.Y + Pod.Items(Cl).SubItems(3).Text
                ZHydroo(i, c) = RotPoint.Z

            Next
        Next

        Chord_Pod = (XCl(1) - XCl(Cl))

        obj = New Math
        Span_Pod = 2 * obj.Max(YCl1, Cl)

        ' With WL = 3, the sum covers the panels between the 0 and 120 degree copies and those
        ' between the 120 and 240 degree copies.
        Area_Pod = Wsurface(WL, Cl, XHydroo, ZHydroo, YHydroo)

    End Sub
    Public Sub R_Rudder(ByVal Vaw, ByVal Area, ByVal Height, ByRef Rtotalm)
        Dim Ds, CTh As Single
        Dim Rey, Cf, Rts, Vj As Single

        ' Ds is area divided by span, a mean chord that serves as the length in the Reynolds
        ' number.
        Ds = FOC.Ship_Dimensions.R_Area / FOC.Ship_Dimensions.R_Span
        CTh = 0.5

        ' With CTh = 0.5, Vj = Vaw × √1.5, so 10 becomes about 12.25.
        Vj = Vaw * (1 + CTh) ^ 0.5
        Rey = (Vj * Ds / FOC.Visc)
        ' This is the ITTC-1957 friction line: a Rey of 10^7 gives 0.075/(7-2)^2 = 0.003. The
        ' denominator is positive only while Rey exceeds 100.
        Cf = 0.075 / ((System.Math.Log(Rey) / System.Math.Log(10)) - 2) ^ 2
        Rts = 500 * Cf * (Vj ^ 2) * FOC.Ship_Dimensions.R_Area
        ' The force is divided by 1000 before it is returned through Rtotalm.
        Rtotalm = Rts / 1000

    End Sub
  
End Class
