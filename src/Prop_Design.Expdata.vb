Partial Public Class Prop_Design

    ''' <summary>
    ''' Fills the open-water tables that JKTKQ reads: pitch ratios 0.5 to 1.2 in TIND(1..8), and
    ''' for J = 0, 0.1 .. 1.0 (rows 1 to 11) the raw Kq in POD and the Kt in QOD, by pitch column
    ''' and area slot. Slots 1-4 are AE 0.3, 0.4, 0.55 and 0.7 with four blades, slots 5-8 AE 0.35,
    ''' 0.5, 0.65 and 0.8 with five.
    ''' </summary>
    Public Sub Expdata(ByRef POD, ByRef QOD, ByRef TIND)
        Dim Slot() As Single = {0, 0.3, 0.4, 0.55, 0.7, 0.35, 0.5, 0.65, 0.8}
        Dim Series As New KtKq
        For P As Integer = 1 To 8
            TIND(P) = 0.4 + 0.1 * P
        Next
        For II As Integer = 1 To 11
            For P As Integer = 1 To 8
                For A As Integer = 1 To 8
                    ' KtKq gives 10 Kq, so it is divided by ten.
                    POD(II, P, A) = Series.Kq((II - 1) / 10, Slot(A), TIND(P), IIf(A <= 4, 4, 5)) / 10
                    QOD(II, P, A) = Series.Kt((II - 1) / 10, Slot(A), TIND(P), IIf(A <= 4, 4, 5))
                Next
            Next
        Next
    End Sub
End Class
