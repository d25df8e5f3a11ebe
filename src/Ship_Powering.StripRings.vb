Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the vortex rings of column i for one section and stores their influence at point j in
    ''' g3. k = 0 needs q, qw and g3 of ranks 3, 2 and 2. k &gt; 0 needs ranks 4, 3 and 3, because
    ''' late-bound indexing of the wrong rank throws. A negative k leaves every corner at zero and
    ''' skips the g3 adjustments below. g3 is an array, so changes reach the caller despite ByVal.
    ''' </summary>
    Sub mustrip(ByVal q, ByVal qw, ByVal p, ByVal g3, ByVal n0, ByVal i, ByVal j, ByVal k, ByVal ista)
        Dim c(3) As Single
        Dim e(3) As Single
        Dim f(3) As Single
        Dim g(3) As Single
        Dim m(3) As Single
        Dim dis(3) As Single

        'start boat
        If k = 0 Then
            ' The corners run c, e along hull row n0 and then f, g back along the wake, so the
            ' ring is traced as one closed loop.
            c(1) = q(1, n0, i)
            c(2) = q(2, n0, i)
            c(3) = q(3, n0, i)
            e(1) = q(1, n0, i + 1)
            e(2) = q(2, n0, i + 1)
            e(3) = q(3, n0, i + 1)
            f(1) = qw(1, i + 1)
            f(2) = qw(2, i + 1)
            f(3) = qw(3, i + 1)
            g(1) = qw(1, i)
            g(2) = qw(2, i)
            g(3) = qw(3, i)
        End If
        
        'end boat
        If k > 0 Then
            c(1) = q(1, n0, i, k)
            c(2) = q(2, n0, i, k)
            c(3) = q(3, n0, i, k)
            e(1) = q(1, n0, i + 1, k)
            e(2) = q(2, n0, i + 1, k)
            e(3) = q(3, n0, i + 1, k)
            f(1) = qw(1, i + 1, k)
            f(2) = qw(2, i + 1, k)
            f(3) = qw(3, i + 1, k)
            g(1) = qw(1, i, k)
            g(2) = qw(2, i, k)
            g(3) = qw(3, i, k)
        End If

        Call quadri(c, e, f, g, p, g3, n0, i, j)

        If ista = 1 Then
            ' f and g hold qw at i + 1 and i for either k. The parentheses pass each coordinate as a
            ' copy, so biot cannot change f, g or p.
            Call biot((f(1)), (f(2)), (f(3)), (g(1)), (g(2)), (g(3)), (p(1, j, i)), (p(2, j, i)), (p(3, j, i)), dis)

            If k = 0 Then 'we are dealing with the stenSection
                g3(1, n0) = g3(1, n0) - dis(1)
                g3(2, n0) = g3(2, n0) - dis(2)
                g3(3, n0) = g3(3, n0) - dis(3)
            End If


            If k > 0 Then 'we are dealing with the boat
                g3(1, n0, k) = g3(1, n0, k) - dis(1)
                g3(2, n0, k) = g3(2, n0, k) - dis(2)
                g3(3, n0, k) = g3(3, n0, k) - dis(3)
            End If


        End If
        ' Rows are walked from n0 toward 1. Strip n spans rows s = n0 - n and a = n0 - n + 1, so
        ' n0 = 4 gives rows 3-4, 2-3 and 1-2 for n = 1, 2 and 3.
        For n = 1 To n0 - 1 'loop on the taglio.
            Dim a As Integer
            Dim s As Integer
            a = n0 - n + 1
            s = n0 - n
            If k = 0 Then
                c(1) = q(1, s, i)
                c(2) = q(2, s, i)
                c(3) = q(3, s, i)
                e(1) = q(1, s, i + 1)
                e(2) = q(2, s, i + 1)
                e(3) = q(3, s, i + 1)
                f(1) = q(1, a, i + 1)
                f(2) = q(2, a, i + 1)
                f(3) = q(3, a, i + 1)
                g(1) = q(1, a, i)
                g(2) = q(2, a, i)
                g(3) = q(3, a, i)

            End If

            If k > 0 Then
                c(1) = q(1, s, i, k)
                c(2) = q(2, s, i, k)
                c(3) = q(3, s, i, k)
                e(1) = q(1, s, i + 1, k)
                e(2) = q(2, s, i + 1, k)
                e(3) = q(3, s, i + 1, k)
                f(1) = q(1, a, i + 1, k)
                f(2) = q(2, a, i + 1, k)
                f(3) = q(3, a, i + 1, k)
                g(1) = q(1, a, i, k)
                g(2) = q(2, a, i, k)
                g(3) = q(3, a, i, k)
            End If
            Call quadri(c, e, f, g, p, g3, s, i, j)

            If k = 0 Then 'we are dealing with the stenSection
                ' Adds entry a, the ring just behind, to entry s. For n = 1, a equals n0, the
                ' wake-side ring.
                g3(1, s) = g3(1, s) + g3(1, a)
                g3(2, s) = g3(2, s) + g3(2, a)
                g3(3, s) = g3(3, s) + g3(3, a)
            End If


            If k > 0 Then 'we are dealing with the boat
                g3(1, s, k) = g3(1, s, k) + g3(1, a, k)
                g3(2, s, k) = g3(2, s, k) + g3(2, a, k)
                g3(3, s, k) = g3(3, s, k) + g3(3, a, k)
            End If


        Next
    End Sub
End Class
