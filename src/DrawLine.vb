Public Class DrawLine

    ''' <summary>
    ''' Draws the polyline through the points (X(0), Y(0)) to (X(n), Y(n)) on g with a pen of the
    ''' given colour. The points are already in the pixels of p.
    ''' </summary>
    Public Sub DrawLine(ByVal g, ByVal p, ByVal colour, ByVal n, ByVal X, ByVal Y)
        Dim pen As New Pen(CType(colour, Color), 2)
        For i As Integer = 0 To n - 1
            g.DrawLine(pen, CSng(X(i)), CSng(Y(i)), CSng(X(i + 1)), CSng(Y(i + 1)))
        Next
    End Sub
End Class
