' Reads strut and pod geometry from two list controls, turns it into chord, thickness, span and
' wetted-area figures, and then converts those figures into resistance components. ReadData fills
' the station arrays XP, YP and ZP and passes them to Wsurface, which sums panel areas. For the
' pod it first revolves the section through a rotation matrix built on a late-bound Math object
' and applied by RotatePoint. R_Pod takes ReadData's outputs, scales them by Skala, and combines
' friction lines and form factors into strut, pod, fin and interaction terms.
Imports Ship_Performance_Pro.Numerics
Imports System.Math

Public Class Pod
    ''' <summary>
    ''' Declared As Object, so the Max and MatrixBuild calls are resolved at run time.
    ''' </summary>
    Dim obj As Object
    Dim RotPoint As TDPoint
    Public Sub ReadData(Rudder, Pod, ByRef Chord_Strut, ByRef Thick_Strut, ByRef Span_Strut, ByRef Area_Strut, ByRef Chord_Pod, ByRef Span_Pod, ByRef Area_Pod)

        Dim i As Integer, j As Integer
        ' The first index is the section (1 to 3 are used) and the second is the row; the arrays
        ' are sized to the longer list so both the strut pass and the pod pass fit.
        Dim XP(3, Max(Rudder.Items.Count, Pod.Items.Count)) As Single
        Dim YP(3, Max(Rudder.Items.Count, Pod.Items.Count)) As Single
        Dim ZP(3, Max(Rudder.Items.Count, Pod.Items.Count)) As Single
        Dim Thick(Rudder.Items.Count) As Single
        ' Rows 1 to Count - 1 are read and row 0 is skipped; each Text converts implicitly to
        ' Single, so non-numeric text throws.
        i = Rudder.Items.Count - 1
        j = 2
        For k = 1 To i
            XP(1, k) = Rudder.Items(k).SubItems(1).Text
            ZP(1, k) = Rudder.Items(k).SubItems(2).Text
            YP(1, k) = Rudder.Items(k).SubItems(3).Text

            XP(2, k) = Rudder.Items(k).SubItems(4).Text
            ZP(2, k) = Rudder.Items(k).SubItems(5).Text
            YP(2, k) = Rudder.Items(k).SubItems(6).Text

            Thick(k) = ZP(2, k)
        Next k
        ' j = 2 selects the second section: chord is its first-row X minus its last-row X, and the
        ' area is summed over sections 1 to 2.
        Chord_Strut = XP(j, 1) - XP(j, i)
        obj = New Math
        ' Thickness is twice the value Max returns over the second section's Z values.
        Thick_Strut = 2 * obj.Max(Thick, i)
        Span_Strut = YP(1, i) - YP(j, i)
        Area_Strut = Wsurface(j, i, XP, YP, ZP)

        Dim X(Pod.Items.Count) As Single
        Dim Y(Pod.Items.Count) As Single
        Dim Z(Pod.Items.Count) As Single
        i = Pod.Items.Count - 1
        j = 3
        For P = 1 To i
            X(P) = Pod.Items(P).SubItems(1).Text
            Z(P) = Pod.Items(P).SubItems(2).Text
            ' Y is shifted so the last row sits at Y = 0; rotating about the X axis then keeps
            ' that row fixed, and the offset is added back when storing YP.
            Y(P) = Pod.Items(P).SubItems(3).Text - Pod.Items(i).SubItems(3).Text

            For k = 1 To j
                ' With j = 3 the copies lie at 0, 120 and 240 degrees, converted to radians.
                Dim Xangleunit As Single = (k - 1) * (360 / j) * FOC.Pi / 180
                Dim Yangleunit As Single = 0 * FOC.Pi / 180
                Dim Zangleunit As Single = 0 * FOC.Pi / 180
                obj = New Math
                ' RotatePoint reads RM, so the matrix is rebuilt before each rotation.
                obj.MatrixBuild(Xangleunit, Yangleunit, Zangleunit)

                RotPoint = RotatePoint(X(P), Y(P), Z(P))
                XP(k, P) = RotPoint.X
                YP(k, P) = RotPoint.Y + Pod.Items(i).SubItems(3).Text
                ZP(k, P) = RotPoint.Z
            Next k
        Next P
        Chord_Pod = X(1) - X(i)
        obj = New Math
        ' Span_Pod is twice the value Max returns over the unrotated Y values.
        Span_Pod = 2 * obj.Max(Y, i)
        Area_Pod = Wsurface(j, i, XP, YP, ZP)
    End Sub
    Private Function RotatePoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As TDPoint
        With RotatePoint
            ' Each coordinate is one row of RM times (X, Y, Z, 1), so the fourth column acts as a
            ' translation.
            .X = X * RM(0, 0) + Y * RM(0, 1) + Z * RM(0, 2) + RM(0, 3)
            .Y = X * RM(1, 0) + Y * RM(1, 1) + Z * RM(1, 2) + RM(1, 3)
            .Z = X * RM(2, 0) + Y * RM(2, 1) + Z * RM(2, 2) + RM(2, 3)
        End With
    End Function

    ''' <summary>
    ''' Each cell spans sections I, I+1 and rows j, j+1: Dxi is the change in mean X, Dyi and Dzi
    ''' are the steps between sections, and the area is |Dxi| times the length of (Dyi, Dzi). For
    ''' example, Dxi 0.5, Dyi 0.3 and Dzi 0.4 give 0.5 × 0.5 = 0.25.
    ''' </summary>
    Private Function Wsurface(ByVal NWL, ByVal NCl, ByVal XHydro, ByVal YHydro, ByVal ZHydro) As Double
        Dim I, j
        Dim SumSs As Double
        Dim Dxi, Dzi, Dyi As Single
        Dim AWavg As Single
        For I = 1 To NWL - 1
            For j = 1 To NCl - 1
                Dxi = 0.5 * (XHydro(I + 1, j + 1) + XHydro(I, j + 1)) - 0.5 * (XHydro(I + 1, j) + XHydro(I, j))
                Dyi = YHydro(I + 1, j) - YHydro(I, j)
                Dzi = 0.5 * ((ZHydro(I + 1, j) - ZHydro(I, j)) + (ZHydro(I + 1, j + 1) - ZHydro(I, j + 1)))
                AWavg = (Dzi ^ 2 + Dyi ^ 2) ^ 0.5
                SumSs += Abs(Dxi * AWavg)
            Next j
        Next I
        Wsurface = SumSs
    End Function

    Public Sub R_Pod(ByVal Skala, ByVal Dp, ByVal Vaw, ByVal Chord_Strut, ByVal Thick_Strut, ByVal Span_Strut, ByVal Area_Strut, ByVal Chord_Pod, _
                 ByVal Span_Pod, ByVal Area_Pod, ByVal Chord_Fin, ByVal Span_Fin, ByVal Area_Fin, ByRef RPod, ByRef Rstrut, ByRef Rfin, ByRef Rintm, ByRef RWhirm, ByRef Rtotalm)

        Dim k, Rn, Ker, IntF, Kw, ReStrut, Cd, Fout, lS, Fslip, RnI, A, C1, AA, Va, Cfric As Single

        Dim Bp As Single = Span_Pod * Skala  'Pod Width
        Dim Lp As Single = Chord_Pod * Skala  'Pod Length
        Dim Hs As Single = Span_Strut * Skala 'Span Panjang strut
        Dim Ts As Single = Thick_Strut * Skala 'Strut thickness
        Dim Cs As Single = Chord_Strut * Skala 'Chord panjang Strut

        Dim Cfin As Single = Chord_Fin * Skala 'Chord length of Fin
        Dim Hfin As Single = (Area_Fin * Skala) * 2 'Panjang Fin

        Dim CTh, Dprop, Bk As Single
        Dprop = Dp * Skala
        CTh = 0.5
        ' With CTh = 0.5, Va = Vaw * sqrt(1.5) ≈ 1.2247 * Vaw.
        Va = Vaw * ((1 + CTh) ^ 0.5)
        'Hole Bifield drag of frictional resistance due to the Bilge keels)
        k = 4 + 2 * (Ts / Cs) + 120 * (Ts / Cs) ^ 3
        ' The strut is split at Dprop/2: the part below takes the slipstream speed Va, and the
        ' rest takes the wake speed Vaw.
        lS = (Dprop / 2 - Bp / 2) * Cs * 2 'strut wetted area
        Bk = (Hs - Dprop / 2 - Bp / 2) * Cs * 2
        RnI = Va * Cs / FOC.Visc
        ' Log(x)/Log(10) is log10, so this is the ITTC-57 line; Rn = 1e7 gives 0.075 / 5^2 =
        ' 0.003.
        Cfric = 0.075 / (Log(RnI) / Log(10) - 2) ^ 2
        Cd = Cfric * k
        Fslip = 500 * Va ^ 2 * lS * Cd
        Rn = Vaw * Cs / FOC.Visc
        Cfric = 0.075 / (Log(Rn) / Log(10) - 2) ^ 2
        Cd = Cfric * k
        Fout = 500.0 * Vaw ^ 2 * Bk * Cd
        ' 500 × V^2 is half of 1000 × V^2, and dividing by 1000 rescales the force, as is done for
        ' RPod and Rfin.
        Rstrut = (Fslip + Fout) / 1000

        'Hole Form drag of Streamlined body
        AA = 3 * (Lp / Bp) + 4.5 * (1 / (Lp / Bp)) ^ 0.5 + 21 * (1 / (Lp / Bp)) ^ 2
        ' The area of a circle of diameter Bp, so the form drag acts on the pod's frontal area.
        A = FOC.Pi / 4 * (Bp) ^ 2
        RnI = Va * Lp / FOC.Visc
        Cfric = 0.075 / (Log(RnI) / Log(10) - 2) ^ 2
        Kw = Cfric * AA
        RPod = 500.0 * Kw * (Va ^ 2) * A / 1000

        'Drag of struts (based on Hollenbach)
        C1 = -0.4928 * Va + 1.0037 'friction factors
        ReStrut = -0.8311 * Vaw + 0.9211
        Ker = 0.7429 * (500 * Va ^ 2 * ((Cs * Ts / Cs) ^ 2) * C1)
        IntF = -1.1955 * (500.0 * Vaw ^ 2 * ((Cs * Ts / Cs) ^ 2) * ReStrut)

        'Holtrop's intermediate Rintm
        Rintm = (16.55 * (RPod + Rstrut)) / 1000 'end
        ' Both interaction terms are fixed multiples of RPod + Rstrut, divided by 1000 once more.
        RWhirm = (14.655 * (RPod + Rstrut)) / 1000 'inner
        Rn = Va * Cfin / FOC.Visc
        Cfric = (0.075 / ((Log(Rn) / Log(10)) - 2) ^ 2)
        ' Fin area scales with Skala squared, while its Reynolds number uses the scaled chord
        ' Cfin.
        Rfin = ((500.0 * Cfric * Va ^ 2) * Area_Fin * Skala ^ 2) / 1000
        Rtotalm = RPod + Rstrut + RWhirm + Rintm + Rfin
    End Sub
End Class
