' Builds a propeller's blade geometry for one of two propeller types chosen by Tipe. Both types
' set twelve radial stations and per-station coefficients from fitted polynomials, and load
' section tables. Both then pass everything to Design. Type 1 first derives Np and the four
' efficiency, thrust and torque arrays from experimental data. Whenever NR has been set, the
' result goes to Propeller_Geometry.
Partial Public Class Prop_Design
    ''' <summary>
    ''' Filled by JKTKQ for type 1 and handed on to Design; index 0 is never used.
    ''' </summary>
    Dim AdjE(15), KTE(15), KQE(15), Eta(15) As Single
    Dim obj As Object
    Dim RotPoint As FOC.TDPoint

    Public Sub Prop_Design(ByVal Tipe, ByVal IZ, ByVal Dprop, ByVal AE, ByVal PD)
        Dim i As Integer
        Dim cdo(15), Cpo(15) As Single
        Dim f_r(15), Camb_r(15) As Single
        Dim SectionData(15, 25), s_thick(15, 25), Camb_Dist(15, 25), POD(11, 8, 8), QOD(11, 8, 8), TIND(8) As Single
        Dim Np As Integer
        Dim RakeAngle As Single

        ' Design receives the diameter only after it has been multiplied by 1000.
        Dprop = Dprop * 1000

        ' Indices 0 to 12; stations 1 to 12 run from 0.18 to the tip at 1.0, and index 0 stays
        ' unused.
        ReDim FOC.Prop.r_R(12)

        FOC.Prop.r_R(1) = 0.18 : FOC.Prop.r_R(2) = 0.2 : FOC.Prop.r_R(3) = 0.25 : FOC.Prop.r_R(4) = 0.3
        FOC.Prop.r_R(5) = 0.4 : FOC.Prop.r_R(6) = 0.5 : FOC.Prop.r_R(7) = 0.6 : FOC.Prop.r_R(8) = 0.7
        FOC.Prop.r_R(9) = 0.8 : FOC.Prop.r_R(10) = 0.9 : FOC.Prop.r_R(11) = 0.95 : FOC.Prop.r_R(12) = 1.0

        RakeAngle = 5

        If Tipe = 1 Then
            Call Expdata(POD, QOD, TIND)
            ' Must run before Design, because it fills Np and the field arrays that Design
            ' receives.
            Call JKTKQ(IZ, POD, QOD, TIND, PD, AE, Np, AdjE, KTE, KQE, Eta)

            FOC.Prop.NR = 12 : FOC.Prop.NC = 17
            For i = 1 To FOC.Prop.NR
                ' At r_R = 1.0 this gives cdo = 0.3324, and Cpo below gives 0.1202.
                cdo(i) = (-6.3599 * FOC.Prop.r_R(i) ^ 4 + 10.481 * FOC.Prop.r_R(i) ^ 3 _
                     - 7.1839 * FOC.Prop.r_R(i) ^ 2 + 3.1423 * FOC.Prop.r_R(i) + 0.2529)
                Cpo(i) = (-4.0421 * FOC.Prop.r_R(i) ^ 4 + 7.3233 * FOC.Prop.r_R(i) ^ 3 _
                          - 4.8571 * FOC.Prop.r_R(i) ^ 2 + 1.216 * FOC.Prop.r_R(i) + 0.4801)

                ' Overrides the polynomial so that Cpo is exactly zero at the tip.
                If i = FOC.Prop.NR Then Cpo(i) = 0.0
                f_r(i) = 1 : Camb_r(i) = 0
            Next i

            ' An IZ other than 4 or 5 leaves the section arrays at zero.
            If IZ = 4 Then Call MAUCOEF4(SectionData, s_thick, Camb_Dist)
            If IZ = 5 Then Call MAUCOEF5(SectionData, s_thick, Camb_Dist)
            Call Design(Dprop, PD, AE, RakeAngle, IZ, FOC.Prop.NR, FOC.Prop.NC, cdo, Cpo, f_r, Camb_r, SectionData, s_thick, Camb_Dist, Tipe, Np, AdjE, KTE, KQE, Eta)
        End If

        If Tipe = 2 Then
            FOC.Prop.NR = 12 : FOC.Prop.NC = 13
            For i = 1 To FOC.Prop.NR
                cdo(i) = (-0.4409 * (FOC.Prop.r_R(i)) ^ 3 + 0.1456 * FOC.Prop.r_R(i) ^ 2 + 0.9361 * FOC.Prop.r_R(i) + 0.4823)
                Cpo(i) = (-0.2992 * FOC.Prop.r_R(i) ^ 3 + 0.3161 * FOC.Prop.r_R(i) ^ 2 + 0.2363 * FOC.Prop.r_R(i) + 0.3114)
                f_r(i) = 1 : Camb_r(i) = 0
            Next i
            Call Kaplan(SectionData, s_thick, Camb_Dist)
            Call Design(Dprop, PD, AE, RakeAngle, IZ, FOC.Prop.NR, FOC.Prop.NC, cdo, Cpo, f_r, Camb_r, SectionData, s_thick, Camb_Dist, Tipe, Np, AdjE, KTE, KQE, Eta)
        End If

        Propeller_Geometry(Ship_Powering.PropellerGeometry, FOC.Prop.NR)

    End Sub
End Class
