Public Class B_Spline

    ''' <summary>
    ''' On the curve through columns 1 to n of Tempo (row 1 Bhp, row 2 speed, row 3 rpm), finds
    ''' where row Row equals value and returns rows 1 to 3 there in LowEnd(1..3, 1). The curve is
    ''' the first-order B-spline of the columns, straight between neighbouring columns.
    ''' </summary>
    Public Sub BSpline2(ByVal n, ByVal Tempo, ByVal Row, ByVal value, ByRef LowEnd)
        Dim i As Integer = 1
        Do While i < n - 1 AndAlso (value - Tempo(Row, i)) * (value - Tempo(Row, i + 1)) > 0
            i = i + 1
        Loop
        Dim t As Single = (value - Tempo(Row, i)) / (Tempo(Row, i + 1) - Tempo(Row, i))
        For k As Integer = 1 To 3
            LowEnd(k, 1) = Tempo(k, i) + t * (Tempo(k, i + 1) - Tempo(k, i))
        Next
    End Sub
End Class
