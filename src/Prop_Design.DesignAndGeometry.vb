' Builds a propeller blade's geometry and presents it. Design reads the r/R values already stored
' in FOC.Prop.r_R. From them it fills the per-radius arrays in FOC.Prop, at indices 1 to NR, with
' section offsets. It also writes an offsets table into Ship_Powering.TxtOffsets and derives a
' weight and moment when none are set. Propeller_Geometry only reads those arrays, so it must run
' after Design. Propeller_Line passes its drawing arguments to Face_Side and then Back_Side.
Partial Public Class Prop_Design

    Public Sub Design(ByVal Dprop, ByVal PD, ByVal AE, ByVal Deg, ByVal IZ, ByVal NR, ByVal NC, ByVal ChFact, ByVal CeFact, ByVal PrFact, ByVal ThFact, ByVal Cx, ByVal Co, ByVal Cu,
                      ByVal Tipe, ByVal Nadj, ByVal AdjE, ByVal KTE, ByVal KQE, ByVal Eta)
        ReDim FOC.Prop.rad(NR)
        ReDim FOC.Prop.Chord(NR)
        ReDim FOC.Prop.GlLe(NR)
        ReDim FOC.Prop.Pitch(NR)
        ReDim FOC.Prop.Pitchm(NR)
        ReDim FOC.Prop.Thick(NR)
        ReDim FOC.Prop.PAngle(NR)
        ReDim FOC.Prop.Skew(NR)
        ReDim FOC.Prop.Rake(NR)
        ReDim FOC.Prop.Tmax(NR)
        ReDim FOC.Prop.Fmax(NR)
        ReDim FOC.Prop.Xo(NR, NC)
        ReDim FOC.Prop.Yo(NR, NC)
        ReDim FOC.Prop.Yu(NR, NC)

        Dim Rp_C, ChordFact, BerP, JumP, DD, CVolume, Wa, bar, Thick, CL, Ttb, Void_Sum As Single
        Dim Sect_Thk_Ary, Sect_Camber_Ary As Single(,)
        Dim I, J As Integer
        Dim L As Single
        Dim OFS As New Text.StringBuilder
        Dim bd, be, bf As Single
        Sect_Thk_Ary = New Single(12, 23) {}
        Sect_Camber_Ary = New Single(12, 23) {}
        ' Example: Dprop=4, AE=0.5, IZ=4 gives 0.226·4·0.5/0.4 = 1.13. Each ChFact(I) then scales
        ' this into a chord.
        ChordFact = 0.226 * Dprop * AE / (0.1 * IZ)
        L = Dprop / 2
        OFS.AppendLine("! No.Radius :  " + Format(NR, "0") + "")
        OFS.AppendLine("! No.Chord  :  " + Format(NC, "0") + "")
        OFS.AppendLine("------------------- Profile of Propeller ------------------------ ")

        For I = 1 To NR

            FOC.Prop.rad(I) = L * FOC.Prop.r_R(I)
            FOC.Prop.Chord(I) = ChordFact * ChFact(I)
            If Tipe = 1 Then
                If I = NR Then
                    ' For Tipe 1 the outermost chord is 20% of the previous one. This needs NR ≥
                    ' 2, or it reads the unused index 0.
                    FOC.Prop.Chord(I) = FOC.Prop.Chord(I - 1) * 0.2
                End If
            End If
            FOC.Prop.GlLe(I) = FOC.Prop.Chord(I) * CeFact(I)
            FOC.Prop.Pitch(I) = PrFact(I) * PD
            FOC.Prop.Pitchm(I) = FOC.Prop.Pitch(I) * Dprop

            If Tipe = 1 Then
                Rp_C = 0.05 * Dprop
                Wa = 0.003 * Dprop
                ' Thickness falls linearly from 0.05·D at the axis to 0.003·D at r = L. Example:
                ' D=4 gives 0.2 at the axis, 0.106 at L/2 and 0.012 at the tip.
                FOC.Prop.Thick(I) = Rp_C - (Rp_C - Wa) * FOC.Prop.rad(I) / L
            End If

            ' For any Tipe other than 1 or 2, Thick keeps the 0 left by ReDim, so all offsets Yo
            ' and Yu become 0.
            If Tipe = 2 Then
                ' The cubic is in r/R. At r/R=1 the bracket is 0.0619−0.0881−0.0152+0.0462 =
                ' 0.0048, so the tip thickness is 0.0048·D.
                FOC.Prop.Thick(I) = Dprop * (0.0619 * FOC.Prop.r_R(I) ^ 3 - 0.0881 * FOC.Prop.r_R(I) ^ 2 - 0.0152 * FOC.Prop.r_R(I) + 0.0462)
            End If

            FOC.Prop.PAngle(I) = Math.Atan(FOC.Prop.Pitch(I) / (FOC.Pi * FOC.Prop.r_R(I))) * 180.0# / FOC.Pi
            ' Skew is the offset of GlLe from the mid-chord point.
            FOC.Prop.Skew(I) = FOC.Prop.GlLe(I) - FOC.Prop.Chord(I) / 2.0#
            OFS.AppendLine(Format(FOC.Prop.rad(I), "0.000") + "                  ! Radius at r/R :  " + Format(FOC.Prop.r_R(I), "0.000") + "")
            OFS.AppendLine("---------------------------------------------")
            OFS.AppendLine(" No         Chord             (Face)                (Back) ")

            ' Rake grows linearly with radius at the fixed angle Deg.
            FOC.Prop.Rake(I) = Math.Tan(Deg * FOC.Pi / 180.0#) * FOC.Prop.rad(I)

            ' These maxima restart for each section and start at 0, so Tmax and Fmax never go
            ' negative.
            Thick = 0
            CL = 0
            For J = 1 To NC
                FOC.Prop.Xo(I, J) = Cx(I, J) * FOC.Prop.Chord(I)
                FOC.Prop.Yo(I, J) = Co(I, J) * FOC.Prop.Thick(I)
                FOC.Prop.Yu(I, J) = Cu(I, J) * FOC.Prop.Thick(I)
                Sect_Thk_Ary(I, J) = FOC.Prop.Yo(I, J) - FOC.Prop.Yu(I, J)
                ' Camber is the midpoint between the face and back ordinates.
                Sect_Camber_Ary(I, J) = FOC.Prop.Yo(I, J) - Sect_Thk_Ary(I, J) / 2

                If Sect_Thk_Ary(I, J) > Thick Then Thick = Sect_Thk_Ary(I, J)
                If Sect_Camber_Ary(I, J) > CL Then CL = Sect_Camber_Ary(I, J)
                OFS.AppendLine("  " + Format(J, "0") + "          " + Format(FOC.Prop.Xo(I, J), "0.000") + "  " + Format(FOC.Prop.Yo(I, J), "0.000") + "           " + Format(FOC.Prop.Yu(I, J), "0.000") + "")
            Next
            FOC.Prop.Tmax(I) = Thick
            FOC.Prop.Fmax(I) = CL
            OFS.AppendLine("  ")


        Next

        ' Replaces the text box contents with the complete table.
        Ship_Powering.TxtOffsets.Text = OFS.ToString

        bd = Dprop / 1000
        JumP = 153 * bd ^ 3 * 0.7853981635 * AE / 1000

        ' A weight already set (non-zero) is kept. Only 0 triggers the estimate.
        If FOC.Prop.PWeight = 0 Then FOC.Prop.PWeight = JumP  'Ganti Timbangan sendiri

        DD = ((0.002566 * bd) + 0.004868)
        bf = 0.05 * bd
        Ttb = (2.26 * AE) / IZ
        CVolume = (0.15 * (bf + DD) / bf) - 0.089
        bar = 0.09924459999999999 * CVolume * FOC.DenProp * AE * bd ^ 5
        be = 26.130094731153193 * bd ^ 5 * IZ * (PD ^ 1.445) * Ttb ^ 1.786
        BerP = bar + be

        Void_Sum = ((BerP / bar) - 1) * 100

        ' Likewise, an existing non-zero PMoment is left untouched.
        If FOC.Prop.PMoment = 0 Then FOC.Prop.PMoment = BerP * FOC.Gravity / 10000
    End Sub
    Private Sub Propeller_Geometry(ByVal VView As Object, ByVal NR As Object)

        For I = 1 To NR
            Dim LVI As ListViewItem = VView.Items.Add(Format(I, "0.00"))
            LVI.SubItems.Add(Format(FOC.Prop.rad(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.Chord(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.GlLe(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.Pitchm(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.Rake(I), "0.000"))
            LVI.SubItems.Add(Format(0, "0"))
            LVI.SubItems.Add(Format(FOC.Prop.Skew(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.Tmax(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.Fmax(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.Pitch(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.r_R(I), "0.000"))
            LVI.SubItems.Add(Format(FOC.Prop.PAngle(I), "0.000"))


        Next




    End Sub
    ''' <summary>
    ''' The face surface is drawn before the back, both with the same arguments.
    ''' </summary>
    Sub Propeller_Line(ByVal g, ByVal p, ByVal Collormax, ByVal Collormin, ByVal No_Section, ByVal No_Lines, ByVal No_Point, ByVal XRotate, ByVal YRotate, ByVal ZRotate, ByVal XYZskala, ByVal GridZoom, ByVal CheckSurface, ByVal N)
        Face_Side(g, p, Collormax, Collormin, No_Section, No_Lines, No_Point, XRotate, YRotate, ZRotate, XYZskala, GridZoom, CheckSurface, N)
        Back_Side(g, p, Collormax, Collormin, No_Section, No_Lines, No_Point, XRotate, YRotate, ZRotate, XYZskala, GridZoom, CheckSurface, N)
    End Sub


End Class
