Public Class Piechart

    ''' <summary>
    ''' Fills one slice a value, each in its own colour, in the circle of the square at corner with
    ''' side size. A slice's angle is its share of the values' sum.
    ''' </summary>
    Public Sub Piechart(ByVal values, ByVal colours, ByVal g, ByVal corner, ByVal size)
        Dim total, start, sweep As Single
        For Each v In values
            total += v
        Next
        start = -90
        For i As Integer = 0 To values.Length - 1
            sweep = 360 * values(i) / total
            g.FillPie(New SolidBrush(colours(i)), New Rectangle(corner, size), start, sweep)
            start += sweep
        Next
    End Sub
End Class
