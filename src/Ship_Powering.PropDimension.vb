' Derives per-radius blade section data and writes it to two text tables. PROPDIMENSION copies the
' diameter, blade count and the radial and chordwise section geometry out of FOC into local
' arrays. For each radius it corrects the pitch ratio for the tilt of the section's mean line,
' finds the peak mean-line offset and thickness over the chord, and scales each station by those
' peaks. The scaled values are passed through Linin and Lidif together with the chordwise grid X
' taken from the first radius, and the results are stored in the caller's station-by-radius
' arrays. Those arrays are then written to Propeller\OutProptbl.txt and Propeller\OutPropCamb.txt
' under the current directory.
Imports System.IO
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every parameter is ByRef Object. Dia, Z, NRAD and NCHO are overwritten for the caller, and
    ''' the rest are used late-bound as 1-based arrays. CMM, CEMM, RMM, RKMM, DMMM, WMMM and PDCOR
    ''' need room for NRAD entries and X for NCHO entries, while DTHICK, WCHAM and DWSTAC must be
    ''' two-dimensional, indexed (station, radius).
    ''' </summary>
    Public Sub PROPDIMENSION(ByRef NRAD As Object, ByRef NCHO As Object, ByRef Z As Object, ByRef Dia As Object, ByRef RMM As Object, ByRef X As Object, ByRef CMM As Object, ByRef CEMM As Object, ByRef DMMM As Object, ByRef RKMM As Object, ByRef PDCOR As Object, ByRef WMMM As Object, ByRef DTHICK As Object, ByRef WCHAM As Object, ByRef DWSTAC As Object)
        '*************************************************
        'This subroutine calculates the propeller dimensions
        '*************************************************
        Dim PHI As Single
        Dim PSI As Single
        Dim YOA As Single
        Dim RP As Single
        Dim TEK As Single
        Dim DIRM As Single
        Dim WEIRM As Single
        Dim RAKRD As Single
        Dim MAXROW As Single
        Dim MAXCH As Single
        Dim MINROW As Single
        Dim MINCH As Single
        ' Radial work arrays below stop at index 20 and chordwise ones at 40 or 50, so FOC.Prop.NR
        ' or NC above those bounds raises an index error.
        Dim DMAX(40) As Single
        Dim DMAXM(40) As Single
        Dim WMAXM(40) As Single
        Dim XW(40) As Single
        Dim YD(40) As Single
        Dim lngth(50) As Single
        Dim MAXIND As Integer
        Dim Xmax(40) As Single
        Dim XMAXR(20) As Single
        Dim DTMM(50) As Single
        Dim CHORDM(20) As Single
        Dim GLLEM(20) As Single
        Dim RADM(20) As Single
        Dim RAKEM(20) As Single
        Dim RRELM(20) As Single
        Dim RADPIT(20) As Single
        Dim SKEW(20) As Single
        Dim DT(20) As Single
        Dim CF(20) As Single
        Dim PARFIN(20) As Single
        Dim PANG(20) As Single
        Dim TEQM(20) As Single
        Dim PDYMM(20) As Single
        Dim XO(40) As Single
        Dim YO(40) As Single
        Dim YU(40) As Single
        Dim YW(50) As Single

        '  For propeller dimensions##########################

        Dim NCHO1 As Integer
        Dim NRAD1 As Integer


        ' The diameter is scaled by 1000 before use, and PHI and r/R below divide by this scaled
        ' value.
        Dia = FOC.Ship_Dimensions.Dp * 1000
        PR = FOC.Ship_Dimensions.Pd
        AE = FOC.Ship_Dimensions.AE
        Z = FOC.Ship_Dimensions.Z

        NRAD = FOC.Prop.NR
        NCHO = FOC.Prop.NC
        RAKRD = FOC.Prop.Rake(FOC.Prop.NR)

        ' Copies FOC's per-radius data into local 1-based arrays, keeping FOC.Prop's radius order.
        For NRAD1 = 1 To NRAD
            RADM(NRAD1) = FOC.Prop.rad(NRAD1)
            CHORDM(NRAD1) = FOC.Prop.Chord(NRAD1)
            GLLEM(NRAD1) = FOC.Prop.GlLe(NRAD1)
            RADPIT(NRAD1) = FOC.Prop.Pitchm(NRAD1)
            RAKEM(NRAD1) = FOC.Prop.Rake(NRAD1)
            XMAXR(NRAD1) = 0
            SKEW(NRAD1) = FOC.Prop.Skew(NRAD1)
            DT(NRAD1) = FOC.Prop.Tmax(NRAD1)
            CF(NRAD1) = FOC.Prop.Fmax(NRAD1)
            PARFIN(NRAD1) = FOC.Prop.Pitch(NRAD1)
            ' r/R is the section radius over half the scaled diameter, so radius 2100 with Dia
            ' 6000 gives 0.7; rad must be in the same units as the scaled Dia.
            RRELM(NRAD1) = (FOC.Prop.rad(NRAD1) / (Dia / 2))
            PANG(NRAD1) = FOC.Prop.PAngle(NRAD1)
        Next

        ' These sentinels are set once, outside the radius loop, so the extremes gathered further
        ' down span all radii rather than one section.
        MAXROW = -1000000.0
        MAXCH = -1000000.0
        MINROW = 1000000.0
        MINCH = 1000000.0

        For NRAD1 = 1 To NRAD

            ' Chord, GlLe, rake and r/R go straight into the caller's arrays. The rest of the loop
            ' only adds the pitch correction and the chordwise results.
            CMM(NRAD1) = CHORDM(NRAD1)
            CEMM(NRAD1) = GLLEM(NRAD1)

            TEQM(NRAD1) = RADPIT(NRAD1)
            RKMM(NRAD1) = RAKEM(NRAD1)
            RMM(NRAD1) = RRELM(NRAD1)
            ' This is r/R, that is 2r/D. Multiplied by pi, it turns a pitch ratio into the
            ' tangent of the pitch angle.
            PDYMM(NRAD1) = RMM(NRAD1)

            ' Loads this radius's stations. YO minus YU is the thickness used below, and their
            ' average is the mean line.
            For NCHO1 = 1 To CInt(NCHO)
                XO(NCHO1) = FOC.Prop.Xo(NRAD1, NCHO1)
                YO(NCHO1) = FOC.Prop.Yo(NRAD1, NCHO1)
                YU(NCHO1) = FOC.Prop.Yu(NRAD1, NCHO1)
            Next

            '  For propeller pitch diameter ratio####################
            YOA = 0.5 * (YO(NCHO) + YU(NCHO))
            ' YOA is the mean line at the last station, and RP is the drop from the first
            ' station's mean line to it. That is the rise of the straight line joining the mean
            ' line's end points.
            RP = (0.5 * (YO(1) + YU(1))) - YOA
            ' VB divides left to right, so this is (pitch / Dia) / (pi * 2r/D), which is atan(P /
            ' (2 pi r)). For example, pitch 4200 with Dia 6000 gives 0.7; at r/R 0.7 that is
            ' atan(0.7 / 2.199), about 0.308 rad.
            PHI = Math.Atan(TEQM(NRAD1) / Dia / (FOC.Pi * PDYMM(NRAD1)))
            ' PSI is the angle of that end-to-end line over the chord length. With mean-line ends
            ' 2 and 0 and a chord of 1000, PSI = atan(0.002) ≈ 0.002 rad.
            PSI = Math.Atan(RP / CMM(NRAD1))
            ' Adding PSI to the geometric pitch angle and converting back gives the corrected
            ' pitch ratio. Continuing the example, tan(0.308 + 0.002) × π × 0.7 ≈ 0.3205 × 2.199 ≈
            ' 0.705 instead of 0.7.
            PDCOR(NRAD1) = Math.Tan(PHI + PSI) * FOC.Pi * PDYMM(NRAD1)
            '  For convergence and maximum thickness##############

            DIRM = 1.0
            WEIRM = 1.0

            DMMM(NRAD1) = 0.0
            WMMM(NRAD1) = 0.0

            ' Pass 1 records the peak mean-line offset (WMMM) and the peak thickness (DMMM). Pass
            ' 2 reruns the same station loop dividing by those peaks, so WMAXM and DMAXM end with
            ' a maximum of 1. Because the peaks start at 0, all-zero or all-negative values leave
            ' a peak of 0, and pass 2 then yields zeros instead of dividing by zero.
            For MAXIND = 1 To 2
                If MAXIND = 2 Then
                    DIRM = DMMM(NRAD1)
                    WEIRM = WMMM(NRAD1)
                End If

                For NCHO1 = 1 To CInt(NCHO)

                    ' The first radius's normalised stations become the grid X that is passed to
                    ' Linin for every radius and that heads both output files.
                    If NRAD1 = 1 Then X(NCHO1) = XO(NCHO1) / XO(CInt(NCHO))

                    ' Stations are divided by the last XO, so the last station becomes 1; XO(NCHO)
                    ' must be nonzero.
                    Xmax(NCHO1) = XO(NCHO1) / XO(CInt(NCHO))
                    ' TEK is the straight line through the mean line's end points: RP + YOA at
                    ' Xmax 0 and YOA at Xmax 1. With RP 2 and YOA 0, TEK is 1 at Xmax 0.5, so a
                    ' station with YO 3 and YU 1 (mean 2) has an offset of 1 and a thickness of 2
                    ' on pass 1.
                    TEK = RP * (1.0 - Xmax(NCHO1)) + YOA

                    If WEIRM = 0.0 Then WMAXM(NCHO1) = 0.0
                    If WEIRM <> 0.0 Then WMAXM(NCHO1) = (0.5 * (YO(NCHO1) + YU(NCHO1)) - TEK) / WEIRM

                    ' Outside pass 2 the divisor is 1, so these zero checks only matter when a
                    ' pass 1 peak stayed 0.
                    If DIRM = 0.0 Then DMAXM(NCHO1) = 0.0
                    If DIRM <> 0.0 Then DMAXM(NCHO1) = (YO(NCHO1) - YU(NCHO1)) / DIRM

                    If MAXIND = 1 Then

                        ' Only positive values can raise the peaks, since both start at 0 for each
                        ' radius.
                        If WMAXM(NCHO1) > WMMM(NRAD1) Then WMMM(NRAD1) = WMAXM(NCHO1)
                        If DMAXM(NCHO1) > DMMM(NRAD1) Then DMMM(NRAD1) = DMAXM(NCHO1)

                    End If

                Next
            Next


            '           For computing the results
            '           Take the highest maximum value

            For NCHO1 = 1 To CInt(NCHO)
                If MAXROW < YO(NCHO1) Then MAXROW = YO(NCHO1)
                If MINROW > YU(NCHO1) Then MINROW = YU(NCHO1)
                If MINCH > XO(NCHO1) Then MINCH = XO(NCHO1)
                If MAXCH < XO(NCHO1) Then MAXCH = XO(NCHO1)
            Next
            ' Linin receives the grid X, an output array, this radius's stations Xmax and the
            ' scaled values. XW, built from the offsets, and DMAX, built from the thicknesses, are
            ' what the final loop stores.
            Linin(X, XW, Xmax, WMAXM, NCHO, NCHO)
            Linin(X, DMAX, Xmax, DMAXM, NCHO, NCHO)
            '           Compute the modify thickness and maximum line

            lngth(NCHO) = Xmax(NCHO)

            For NCHO1 = 1 To CInt(NCHO) - 1
                ' lngth holds the midpoints between consecutive stations, so 0.1 and 0.2 give
                ' 0.15, and it ends at the last station itself. These positions go to Lidif with
                ' the scaled offsets, then to Linin as the stations for DTMM.
                lngth(NCHO1) = Xmax(NCHO1) + 0.5 * (Xmax(NCHO1 + 1) - Xmax(NCHO1))
            Next
            '           Inperpolate the new maximum thickness
            Lidif(lngth, YW, DTMM, Xmax, WMAXM, NCHO, NCHO)

            '           Inperpolated the modify thickness
            Linin(X, YD, lngth, DTMM, NCHO, NCHO)
            '           Compute the final dimensions
            For NCHO1 = 1 To CInt(NCHO)
                ' Each radius fills one column: DTHICK from thickness, WCHAM from the offset, and
                ' DWSTAC from the lngth-based values, all indexed (station, radius).
                DTHICK(NCHO1, NRAD1) = DMAX(NCHO1)
                WCHAM(NCHO1, NRAD1) = XW(NCHO1)
                DWSTAC(NCHO1, NRAD1) = YD(NCHO1)
            Next
        Next
        ' The path is relative to the working directory, so a Propeller folder must exist there
        ' for the StreamWriter to open. An existing file is overwritten.
        outfiles = System.Environment.CurrentDirectory & "\Propeller\OutProptbl.txt"
        Using fileout As New System.IO.StreamWriter(outfiles)
            sb.AppendLine("Thickness distrib. according contents of" & Format((Now.Date), "") & "")
            sb.AppendLine(Format(NRAD, "0") & "")
            sb.AppendLine(Format(NCHO, "0") & "")


            sb.AppendLine("  ")
            ' Rows are written only for 13 or 17 stations, eight values per line. Any other NCHO
            ' leaves the file with just the header lines.
            If NCHO = 13 Then
                sb.AppendLine("      " & Format(X(1), "0.0000") & "      " & Format(X(2), "0.0000") & "      " & Format(X(3), "0.0000") & "      " & Format(X(4), "0.0000") & "      " & Format(X(5), "0.0000") & "      " & Format(X(6), "0.0000") & "      " & Format(X(7), "0.0000") & "      " & Format(X(8), "0.0000") & "")
                sb.AppendLine("      " & Format(X(9), "0.0000") & "      " & Format(X(10), "0.0000") & "      " & Format(X(11), "0.0000") & "      " & Format(X(12), "0.0000") & "      " & Format(X(13), "0.0000") & "")
                sb.AppendLine("  ")

                ' Each radius adds its r/R line followed by its thickness values at the grid
                ' stations.
                For NRAD1 = 1 To NRAD
                    sb.AppendLine(Format(RMM(NRAD1), "0.0000000 ") & "")
                    sb.AppendLine("      " & Format(DTHICK(1, NRAD1), "0.0000") & "      " & Format(DTHICK(2, NRAD1), "0.0000") & "      " & Format(DTHICK(3, NRAD1), "0.0000") & "      " & Format(DTHICK(4, NRAD1), "0.0000") & "      " & Format(DTHICK(5, NRAD1), "0.0000") & "      " & Format(DTHICK(6, NRAD1), "0.0000") & "      " & Format(DTHICK(7, NRAD1), "0.0000") & "      " & Format(DTHICK(8, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DTHICK(9, NRAD1), "0.0000") & "      " & Format(DTHICK(10, NRAD1), "0.0000") & "      " & Format(DTHICK(11, NRAD1), "0.0000") & "      " & Format(DTHICK(12, NRAD1), "0.0000") & "      " & Format(DTHICK(13, NRAD1), "0.0000") & "")

                Next
            End If

            ' Seventeen stations need a third line for the single 17th value. Unlike the
            ' 13-station case, no blank line follows the X rows.
            If NCHO = 17 Then

                sb.AppendLine("      " & Format(X(1), "0.0000") & "      " & Format(X(2), "0.0000") & "      " & Format(X(3), "0.0000") & "      " & Format(X(4), "0.0000") & "      " & Format(X(5), "0.0000") & "      " & Format(X(6), "0.0000") & "      " & Format(X(7), "0.0000") & "      " & Format(X(8), "0.0000") & "")
                sb.AppendLine("      " & Format(X(9), "0.0000") & "      " & Format(X(10), "0.0000") & "      " & Format(X(11), "0.0000") & "      " & Format(X(12), "0.0000") & "      " & Format(X(13), "0.0000") & "      " & Format(X(14), "0.0000") & "      " & Format(X(15), "0.0000") & "      " & Format(X(16), "0.0000") & "")
                sb.AppendLine("      " & Format(X(17), "0.0000") & "")

                For NRAD1 = 1 To NRAD
                    sb.AppendLine(Format(RMM(NRAD1), "0.0000000 ") & "")
                    sb.AppendLine("      " & Format(DTHICK(1, NRAD1), "0.0000") & "      " & Format(DTHICK(2, NRAD1), "0.0000") & "      " & Format(DTHICK(3, NRAD1), "0.0000") & "      " & Format(DTHICK(4, NRAD1), "0.0000") & "      " & Format(DTHICK(5, NRAD1), "0.0000") & "      " & Format(DTHICK(6, NRAD1), "0.0000") & "      " & Format(DTHICK(7, NRAD1), "0.0000") & "      " & Format(DTHICK(8, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DTHICK(9, NRAD1), "0.0000") & "      " & Format(DTHICK(10, NRAD1), "0.0000") & "      " & Format(DTHICK(11, NRAD1), "0.0000") & "      " & Format(DTHICK(12, NRAD1), "0.0000") & "      " & Format(DTHICK(13, NRAD1), "0.0000") & "      " & Format(DTHICK(14, NRAD1), "0.0000") & "      " & Format(DTHICK(15, NRAD1), "0.0000") & "      " & Format(DTHICK(16, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DTHICK(17, NRAD1), "0.0000") & "")

                Next

            End If
            ' All appended text is written in one call, and sb.Clear runs before the camber file
            ' appends to sb, so the thickness table is not repeated there.
            fileout.Write(sb.ToString())
            sb.Clear()
        End Using

        'For Camber Formula

        outfiles = System.Environment.CurrentDirectory & "\Propeller\OutPropCamb.txt"
        ' Same date, NRAD and NCHO header and 13/17 restriction as the thickness table, but two
        ' blank lines precede the X rows. Each radius carries two blocks: its WCHAM values, then
        ' its DWSTAC values.
        Using fileout2 As New System.IO.StreamWriter(outfiles)
            sb.AppendLine("Thickness distrib. according contents of" & Format((Now.Date), "") & "")
            sb.AppendLine(Format(NRAD, "0") & "")
            sb.AppendLine(Format(NCHO, "0") & "")

            sb.AppendLine("  ")
            sb.AppendLine("  ")
            If NCHO = 13 Then
                sb.AppendLine("      " & Format(X(1), "0.0000") & "      " & Format(X(2), "0.0000") & "      " & Format(X(3), "0.0000") & "      " & Format(X(4), "0.0000") & "      " & Format(X(5), "0.0000") & "      " & Format(X(6), "0.0000") & "      " & Format(X(7), "0.0000") & "      " & Format(X(8), "0.0000") & "")
                sb.AppendLine("      " & Format(X(9), "0.0000") & "      " & Format(X(10), "0.0000") & "      " & Format(X(11), "0.0000") & "      " & Format(X(12), "0.0000") & "      " & Format(X(13), "0.0000") & "")


                For NRAD1 = 1 To NRAD
                    sb.AppendLine(Format(RMM(NRAD1), "0.0000000 ") & "")
                    sb.AppendLine("      " & Format(WCHAM(1, NRAD1), "0.0000") & "      " & Format(WCHAM(2, NRAD1), "0.0000") & "      " & Format(WCHAM(3, NRAD1), "0.0000") & "      " & Format(WCHAM(4, NRAD1), "0.0000") & "      " & Format(WCHAM(5, NRAD1), "0.0000") & "      " & Format(WCHAM(6, NRAD1), "0.0000") & "      " & Format(WCHAM(7, NRAD1), "0.0000") & "      " & Format(WCHAM(8, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(WCHAM(9, NRAD1), "0.0000") & "      " & Format(WCHAM(10, NRAD1), "0.0000") & "      " & Format(WCHAM(11, NRAD1), "0.0000") & "      " & Format(WCHAM(12, NRAD1), "0.0000") & "      " & Format(WCHAM(13, NRAD1), "0.0000") & "")
                    ' The DWSTAC block follows straight after the WCHAM block with no separator,
                    ' so a reader needs NCHO to know where each block ends.
                    sb.AppendLine("      " & Format(DWSTAC(1, NRAD1), "0.0000") & "      " & Format(DWSTAC(2, NRAD1), "0.0000") & "      " & Format(DWSTAC(3, NRAD1), "0.0000") & "      " & Format(DWSTAC(4, NRAD1), "0.0000") & "      " & Format(DWSTAC(5, NRAD1), "0.0000") & "      " & Format(DWSTAC(6, NRAD1), "0.0000") & "      " & Format(DWSTAC(7, NRAD1), "0.0000") & "      " & Format(DWSTAC(8, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DWSTAC(9, NRAD1), "0.0000") & "      " & Format(DWSTAC(10, NRAD1), "0.0000") & "      " & Format(DWSTAC(11, NRAD1), "0.0000") & "      " & Format(DWSTAC(12, NRAD1), "0.0000") & "      " & Format(DWSTAC(13, NRAD1), "0.0000") & "")

                Next

            End If

            If NCHO = 17 Then
                sb.AppendLine("      " & Format(X(1), "0.0000") & "      " & Format(X(2), "0.0000") & "      " & Format(X(3), "0.0000") & "      " & Format(X(4), "0.0000") & "      " & Format(X(5), "0.0000") & "      " & Format(X(6), "0.0000") & "      " & Format(X(7), "0.0000") & "      " & Format(X(8), "0.0000") & "")
                sb.AppendLine("      " & Format(X(9), "0.0000") & "      " & Format(X(10), "0.0000") & "      " & Format(X(11), "0.0000") & "      " & Format(X(12), "0.0000") & "      " & Format(X(13), "0.0000") & "      " & Format(X(14), "0.0000") & "      " & Format(X(15), "0.0000") & "      " & Format(X(16), "0.0000") & "")
                sb.AppendLine("      " & Format(X(17), "0.0000") & "")


                For NRAD1 = 1 To NRAD
                    sb.AppendLine(Format(RMM(NRAD1), "0.0000000 ") & "")
                    sb.AppendLine("      " & Format(WCHAM(1, NRAD1), "0.0000") & "      " & Format(WCHAM(2, NRAD1), "0.0000") & "      " & Format(WCHAM(3, NRAD1), "0.0000") & "      " & Format(WCHAM(4, NRAD1), "0.0000") & "      " & Format(WCHAM(5, NRAD1), "0.0000") & "      " & Format(WCHAM(6, NRAD1), "0.0000") & "      " & Format(WCHAM(7, NRAD1), "0.0000") & "      " & Format(WCHAM(8, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(WCHAM(9, NRAD1), "0.0000") & "      " & Format(WCHAM(10, NRAD1), "0.0000") & "      " & Format(WCHAM(11, NRAD1), "0.0000") & "      " & Format(WCHAM(12, NRAD1), "0.0000") & "      " & Format(WCHAM(13, NRAD1), "0.0000") & "      " & Format(WCHAM(14, NRAD1), "0.0000") & "      " & Format(WCHAM(15, NRAD1), "0.0000") & "      " & Format(WCHAM(16, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(WCHAM(17, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DWSTAC(1, NRAD1), "0.0000") & "      " & Format(DWSTAC(2, NRAD1), "0.0000") & "      " & Format(DWSTAC(3, NRAD1), "0.0000") & "      " & Format(DWSTAC(4, NRAD1), "0.0000") & "      " & Format(DWSTAC(5, NRAD1), "0.0000") & "      " & Format(DWSTAC(6, NRAD1), "0.0000") & "      " & Format(DWSTAC(7, NRAD1), "0.0000") & "      " & Format(DWSTAC(8, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DWSTAC(9, NRAD1), "0.0000") & "      " & Format(DWSTAC(10, NRAD1), "0.0000") & "      " & Format(DWSTAC(11, NRAD1), "0.0000") & "      " & Format(DWSTAC(12, NRAD1), "0.0000") & "      " & Format(DWSTAC(13, NRAD1), "0.0000") & "      " & Format(DWSTAC(14, NRAD1), "0.0000") & "      " & Format(DWSTAC(15, NRAD1), "0.0000") & "      " & Format(DWSTAC(16, NRAD1), "0.0000") & "")
                    sb.AppendLine("      " & Format(DWSTAC(17, NRAD1), "0.0000") & "")


                Next
            End If
            fileout2.Write(sb.ToString())
        End Using

    End Sub
End Class
