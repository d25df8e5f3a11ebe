' Reads a ship dimension text file and fills the shared FOC.Ship_Dimensions fields,
' FOC.Hull.Section and the Cpcurves table from it. The public Read_Dimension_Data loads the whole
' file into Ship_Powering.TxtDimension, and the private overload then parses that text box rather
' than the file, so the text box is the hand-off between the two. Parsing is by fixed line
' positions: each block of values expects its lines at set indices, and values are taken from each
' line in order. Two row helpers turn late-bound worksheet rows into ListView items with fixed
' decimal formatting.
Imports System.IO

Public Class Offset_Data

    Dim obj As Object

    Private GridZoom As Single

    Public Sub Read_Dimension_Data(ByVal FilePath As Object)

        Dim Filename As String
        Filename = CType(FilePath, String)

        ' If the file does not exist nothing happens: no error is raised, and the text box and
        ' every FOC field keep their previous values.
        If System.IO.File.Exists(Filename) = True Then
            Dim objReader As New System.IO.StreamReader(Filename)
            ' The whole file becomes the text box contents, and the parser below reads only from
            ' there, so the text shown to the user and the parsed values always come from the same
            ' load.
            Ship_Powering.TxtDimension.Text = objReader.ReadToEnd()
            objReader.Close()
            ' Parsing runs only after the reader is closed and the text box is filled, because it
            ' reads nothing but the text box.
            Read_Dimension_Data()
        End If

    End Sub

    ''' <summary>
    ''' Parses TxtDimension.Text by absolute line index, so inserting or removing a single line in
    ''' the file shifts every later block onto the wrong lines. Every index used below must exist in
    ''' the split array, or an IndexOutOfRangeException stops parsing part way, leaving the fields
    ''' set so far already changed.
    ''' </summary>
    Private Sub Read_Dimension_Data()

        Dim fstringArray1 As String()
        Dim fields() As String
        Dim SDelimiter As String
        Dim i As Integer
        Dim j As Integer
        SDelimiter = vbCrLf

        With Ship_Powering.TxtDimension.Text
            ' The indices below count from zero in this array, so the header starts at index 1 and
            ' index 0 is never read.
            fstringArray1 = .Split(SDelimiter)

            For j = 0 To 7
                ' Split() with no arguments treats each whitespace character as its own separator.
                ' With two spaces, as in "Name  Foo", fields(1) is an empty string, and a value
                ' containing spaces keeps only its first word.
                fields = fstringArray1(j + 1).Split()

                If j = 0 Then FOC.Ship_Dimensions.SName = fields(1)
                If j = 1 Then FOC.Ship_Dimensions.HullNo = fields(1)
                If j = 2 Then FOC.Ship_Dimensions.Type = fields(1)
                If j = 3 Then FOC.Ship_Dimensions.Drive = fields(1)
                If j = 4 Then FOC.Ship_Dimensions.Klass = fields(1)
                If j = 5 Then FOC.Ship_Dimensions.RegNo = fields(1)
                If j = 6 Then FOC.Ship_Dimensions.Dates = fields(1)
                If j = 7 Then FOC.Ship_Dimensions.Route = fields(1)
            Next j


            'Hull Form 
            i = 0
            For j = 0 To 6
                fields = fstringArray1(j + 11).Split()
                For u = 0 To fields.Length() - 1
                    ' Each token is narrowed to its first character, so a token counts as a value
                    ' when it starts with a digit or with punctuation such as '.' or '-'. Labels
                    ' like "LOA" or "m" are passed over.
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        ' Invariant culture means the file must use '.' as the decimal mark
                        ' whatever the machine's locale. For example, "123.4567" parses to
                        ' 123.4567, and Format with "0.000" stores "123.457".
                        If i = 0 Then FOC.Ship_Dimensions.LOA = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.LWL = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 2 Then FOC.Ship_Dimensions.LPP = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 3 Then FOC.Ship_Dimensions.LPPM = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 4 Then FOC.Ship_Dimensions.Beam = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 5 Then FOC.Ship_Dimensions.Depth = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 6 Then FOC.Ship_Dimensions.CorHull = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        ' Exit For takes only the first numeric token of each line. A line with no
                        ' such token leaves i unchanged, so the next line's value fills this slot
                        ' and every later field in the block moves up by one.
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'BlockForm
            i = 0
            For j = 0 To 6
                fields = fstringArray1(j + 20).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.CB = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 1 Then FOC.Ship_Dimensions.CP = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 2 Then FOC.Ship_Dimensions.CPA = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 3 Then FOC.Ship_Dimensions.CPF = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 4 Then FOC.Ship_Dimensions.CM = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 5 Then FOC.Ship_Dimensions.CWP = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 6 Then FOC.Ship_Dimensions.LCB = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'WeightForm
            i = 0
            For j = 0 To 7
                fields = fstringArray1(j + 29).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.Dm = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.WSurf = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.00")
                        If i = 2 Then FOC.Ship_Dimensions.DISV = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.00")
                        If i = 3 Then FOC.Ship_Dimensions.WDepth = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.00")
                        If i = 4 Then FOC.Ship_Dimensions.DWT = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 5 Then FOC.Ship_Dimensions.GT = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 6 Then FOC.Ship_Dimensions.NT = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 7 Then FOC.Ship_Dimensions.Payload = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'Appendegses []
            i = 0
            For j = 0 To 15
                fields = fstringArray1(j + 39).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.R_Span = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.R_Area = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 2 Then FOC.Ship_Dimensions.R_Chord = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 3 Then FOC.Ship_Dimensions.R_Thickness = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        ' B_Span, and W_Span further down, use the "0" format, so they are rounded
                        ' to whole numbers. For example, 2.6 is stored as "3".
                        If i = 4 Then FOC.Ship_Dimensions.B_Span = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0")
                        If i = 5 Then FOC.Ship_Dimensions.B_Area = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 6 Then FOC.Ship_Dimensions.B_Chord = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 7 Then FOC.Ship_Dimensions.B_Thickness = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 8 Then FOC.Ship_Dimensions.F_Span = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 9 Then FOC.Ship_Dimensions.F_Area = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 10 Then FOC.Ship_Dimensions.F_Chord = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 11 Then FOC.Ship_Dimensions.F_Thickness = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 12 Then FOC.Ship_Dimensions.W_Span = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0")
                        If i = 13 Then FOC.Ship_Dimensions.W_Area = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 14 Then FOC.Ship_Dimensions.W_Chord = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 15 Then FOC.Ship_Dimensions.W_Thickness = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'Gyration
            i = 0
            For j = 0 To 2
                fields = fstringArray1(j + 57).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.Kzz = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.Kxx = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 2 Then FOC.Ship_Dimensions.Kyy = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'Rudder and bulbausForm 
            i = 0
            For j = 0 To 3
                fields = fstringArray1(j + 62).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.WTAH = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.STAH = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 2 Then FOC.Ship_Dimensions.WTAA = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 3 Then FOC.Ship_Dimensions.STAA = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'KForm and Coefficients
            i = 0
            For j = 0 To 8
                fields = fstringArray1(j + 68).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.KForm = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.DCf = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 2 Then FOC.Ship_Dimensions.Cf = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 3 Then FOC.Ship_Dimensions.Cw = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 4 Then FOC.Ship_Dimensions.Thd = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 5 Then FOC.Ship_Dimensions.Wm = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 6 Then FOC.Ship_Dimensions.Ei = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 7 Then FOC.Ship_Dimensions.Eta_R = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 8 Then FOC.Ship_Dimensions.Eta_O = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'Eta 
            i = 0
            For j = 0 To 0
                fields = fstringArray1(j + 80).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.Eta_T = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'TwinSkeg 
            i = 0
            For j = 0 To 1
                fields = fstringArray1(j + 88).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.BHP = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.rpm = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'Variables 
            i = 0
            For j = 0 To 0
                fields = fstringArray1(j + 104).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.Vs = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            i = 0
            For j = 0 To 3
                fields = fstringArray1(j + 109).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.Z = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.000")
                        If i = 1 Then FOC.Ship_Dimensions.Dp = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 2 Then FOC.Ship_Dimensions.Pd = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 3 Then FOC.Ship_Dimensions.AE = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            i = 0
            For j = 0 To 2
                fields = fstringArray1(j + 115).Split()
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.PropW = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 1 Then FOC.Ship_Dimensions.PropM = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 2 Then FOC.Ship_Dimensions.Cav = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        i = i + 1
                        Exit For
                    End If
                Next
            Next

            'Count hull form
            fields = fstringArray1(126).Split()
            FOC.Hull.Section = fields(1)

            'Cp curves 
            Dim CurvesS As Integer

            CurvesS = 0
            ' Upper bounds of 2 and N give a table of 3 by N+1, and ReDim without Preserve
            ' discards any curves from an earlier load. For example, a count of 20 gives 3 by 21.
            ReDim FOC.Ship_Dimensions.Cpcurves(2, fields(1))

            For CurvesS = 0 To FOC.Hull.Section
                fields = fstringArray1(CurvesS + 127).Split()
                i = 0
                ' Unlike the blocks above there is no Exit For, so the first three numeric tokens
                ' on a line fill rows 0 to 2 of that column. i is reset at the start of each line.
                For u = 0 To fields.Length() - 1
                    If Char.IsNumber(fields(u)) Or Char.IsPunctuation(fields(u)) Then
                        If i = 0 Then FOC.Ship_Dimensions.Cpcurves(i, CurvesS) = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 1 Then FOC.Ship_Dimensions.Cpcurves(i, CurvesS) = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        If i = 2 Then FOC.Ship_Dimensions.Cpcurves(i, CurvesS) = Format(Single.Parse(fields(u), Globalization.CultureInfo.InvariantCulture), "0.0000")
                        ' Numeric tokens after the third still advance i but match no branch, so
                        ' they are ignored.
                        i = i + 1
                    Else
                    End If
                Next
            Next
        End With

    End Sub

    Public Sub Exp_Propeller(ByVal Wsh As Object)

        Dim c
        Dim wwr
        ' Wsh is late bound, so whatever is passed must expose UsedRange.Rows.Count at run time.
        ' The row range starts at 2, matching the Row - 2 numbering in CPCurves.
        For c = 2 To Wsh.UsedRange.Rows.Count Step 1
        Next c

    End Sub

    ''' <summary>
    ''' Adds one ListView item for worksheet row Row: column 1 is the item text, and columns 2 to 4
    ''' are subitems. VView and Wsh are untyped and resolved at run time.
    ''' </summary>
    Private Sub PropellerTest(ByVal VView, ByVal Wsh, ByVal Row)

        Dim item As ListViewItem
        ' The first cell goes through CStr and Decimal.Parse under the current culture, then "f4"
        ' fixes four decimals. For example, 0.5 shows as "0.5000", and an empty or non-numeric
        ' cell makes Decimal.Parse throw.
        item = VView.Items.Add(Decimal.Parse(CStr(Wsh.Cells(Row, 1).Value)).ToString("f4"))
        ' The remaining cells are formatted directly as objects with "0.0000", with no parse step,
        ' unlike the first column.
        item.SubItems.Add(Format(Wsh.Cells(Row, 2).Value, "0.0000"))
        item.SubItems.Add(Format(Wsh.Cells(Row, 3).Value, "0.0000"))
        item.SubItems.Add(Format(Wsh.Cells(Row, 4).Value, "0.0000"))

    End Sub

    ''' <summary>
    ''' Takes the same late-bound worksheet shape as Exp_Propeller, with rows counted from 2 up to
    ''' the used-range row count.
    ''' </summary>
    Public Sub CP_Curves(ByVal Wsh As Object)

        Dim c
        Dim wwr
        For c = 2 To Wsh.UsedRange.Rows.Count Step 1
        Next c

    End Sub

    ''' <summary>
    ''' Builds one ListView item from a worksheet row: a zero-based index as the item text, then
    ''' cells 1 and 2 formatted to four decimals.
    ''' </summary>
    Private Sub CPCurves(ByVal VView, ByVal Wsh, ByVal Row)

        Dim item As ListViewItem
        ' Row - 2 makes worksheet row 2 show as index 0, row 3 as 1, and so on, so the listed
        ' index starts at zero for the first data row.
        item = VView.Items.Add(Row - 2)
        item.SubItems.Add(Format(Wsh.Cells(Row, 1).Value, "0.0000"))
        item.SubItems.Add(Format(Wsh.Cells(Row, 2).Value, "0.0000"))

    End Sub

End Class
