' Holds numeric routines on the form class: an LU decomposition with partial row pivoting and its
' matching triangular solve, a matrix product, and two routines that collapse or spread values
' over i0 sections of j0 entries each. ludcmp must run before solvlu on the same array and Order
' vector. ludcmp overwrites the array in place with the factors and records the row permutation in
' Order, and solvlu then applies that permutation to the right-hand side. In emamu and acrsi2, isu
' multiplies the existing target before the new value is added, so 0 overwrites and 1 accumulates.
Partial Public Class Ship_Powering


    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' The n parameters of solvlu and ludcmp hide this field inside those routines.
    ''' </summary>
    Private n As Integer

#End Region

    ''' <summary>
    ''' Row 1 of gamn holds i0*j0 values laid out section by section, and jcount keeps counting
    ''' across sections, so with j0=3 section 2 sums entries 4 to 6.
    ''' </summary>
    Sub calgal(ByVal gamn, ByVal gaml0, ByVal sibn, ByVal cij, ByVal j0, ByVal i0)
        Dim gsum, peint As Single

        Dim j As Integer

        Dim jcount, i1 As Integer

        jcount = 1

        For i1 = 1 To i0

            peint = (2.0 * j0) / 3.141592654 / cij(i1)

            gsum = 0.0

            For j = 1 To j0

                gsum = gsum + gamn(1, jcount)

                jcount = jcount + 1

            Next j

            ' The section's bound circulation is the sum of its j0 vortices.
            gaml0(i1) = gsum

        Next i1

    End Sub

    ''' <summary>
    ''' Sets m3(i,j) to the sum over k of m1(k,j)*m2(i,k), plus isu times the old m3(i,j).
    ''' </summary>
    Sub emamu(ByVal isu, ByVal m1, ByVal m2, ByRef m3, ByVal ilm1, ByVal ism1, ByVal ism2)

        Dim i, j, k As Integer, ssum As Single

        For j = 1 To ilm1
            For i = 1 To ism2
                ssum = 0.0
                For k = 1 To ism1
                    ssum = ssum + m1(k, j) * m2(i, k)
                Next k
                m3(i, j) = ssum + isu * m3(i, j)
            Next i
        Next j

    End Sub

    ''' <summary>
    ''' Expects lu and Order exactly as left by ludcmp and writes the solution into row 1 of gx. gx1
    ''' is sized 100, so n must not exceed 100.
    ''' </summary>
    Sub solvlu(ByVal lu, ByVal B, ByRef gx, ByVal n, ByVal Order)

        Dim gx1(100), suml As Single

        Dim i, j, k, kk, jj As Integer

        ' Reorders the right-hand side so that row i of the pivoted system takes B(Order(i)).
        For i = 1 To n
            jj = Order(i)
            gx1(i) = B(jj)
        Next

        ' Forward substitution divides by the diagonal because ludcmp keeps it in L. Here lu(j,i)
        ' means column j, row i.
        gx1(1) = gx1(1) / lu(1, 1)

        For i = 2 To n
            jj = i - 1
            suml = 0.0

            For j = 1 To jj
                suml = suml + lu(j, i) * gx1(j)
            Next

            gx1(i) = (gx1(i) - suml) / lu(i, i)

        Next


        ' Back substitution needs no division because U has a unit diagonal. k runs from n-1 down
        ' to 1, and gx(1,n) is set afterwards because the loop never reaches k=n.
        For i = 2 To n
            k = n - i + 1
            suml = 0.0
            kk = k + 1

            For j = kk To n
                suml = suml + lu(j, k) * gx1(j)
            Next

            gx1(k) = gx1(k) - suml
            gx(1, k) = gx1(k)
        Next

        gx(1, n) = gx1(n)

    End Sub

    ''' <summary>
    ''' Factors A in place into L, which includes the diagonal, and U, which has a unit diagonal.
    ''' The first subscript is the column. Changes to the passed arrays are seen by the caller, and
    ''' Order(i) ends up naming the original row now at position i.
    ''' </summary>
    Sub ludcmp(ByVal A, ByVal n, ByVal ndim, ByVal Order)

        Dim maxx As Integer
        Dim aa As Single
        Dim i, j As Integer
        Dim l, k, id As Integer
        Dim ik As Single
        Dim sum As Single
        Dim T As Single
        Dim jj As Integer

        For i = 1 To n
            Order(i) = i
        Next


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Determine pivotal element (row) in the first column basically partial pivoting

        k = 1
        maxx = k

        'find the largest value in the first column
        For i = k + 1 To n
            aa = Math.Abs(A(k, i))
            ' The strict comparison keeps the earliest row when magnitudes tie.
            If (aa - Math.Abs(A(k, maxx))) > 0.0 Then
                maxx = i 'if true set the pivot element
            End If
        Next

        'interchange rows (of the coefficient matrix)
        For j = 1 To n
            sum = A(j, k)
            A(j, k) = A(j, maxx)
            A(j, maxx) = sum
        Next

        'interchange the order matrix
        T = Order(k)
        Order(k) = Order(maxx)
        Order(maxx) = T
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'calculate u1j and lj1 and aij
        For id = 2 To n

            ' Dividing the first row by the pivot gives U its unit diagonal.
            A(id, 1) = A(id, 1) / A(1, 1)

        Next

        For j = 2 To n - 1
            For i = j To n
                jj = j - 1
                sum = 0.0
                ' Computes L(i,j) for rows i>=j by subtracting L(i,k)*U(k,j) over the earlier
                ' columns k.
                For k = 1 To jj
                    sum = sum + A(k, i) * A(j, k)
                Next

                A(j, i) = A(j, i) - sum

            Next

            maxx = j

            'find the pivot element in the jth column
            For i = j + 1 To n

                aa = Math.Abs(A(j, i))

                If ((aa - Math.Abs(A(j, maxx))) > 0.0) Then maxx = i
            Next

            'swop
            For k = 1 To n
                sum = A(k, j)
                A(k, j) = A(k, maxx)
                A(k, maxx) = sum
            Next

            'interchange order
            ik = Order(j)
            Order(j) = Order(maxx)
            Order(maxx) = ik

            For l = j + 1 To n
                sum = 0.0
                For k = 1 To jj
                    sum = sum + A(k, j) * A(l, k)
                Next
                ' Computes U(j,l) for the columns right of j, dividing by the new pivot L(j,j). jj
                ' still holds j-1 from the loop above.
                A(l, j) = (A(l, j) - sum) / A(j, j)
            Next


        Next

        ' L(n,n) is finished here because the main loop stops at n-1. For n=1 this loop is empty
        ' and A(1,1) stays unchanged.
        sum = 0.0
        For i = 1 To n - 1
            sum = sum + A(i, n) * A(n, i)
        Next
        A(n, n) = A(n, n) - sum

    End Sub

    ''' <summary>
    ''' For every column jc, the sum of wnt0(ic,i,jc) over i=1 to l0-1 fills all j0 rows of section
    ''' ic. For example, with i0=2 and j0=3, rows 1 to 3 get section 1's sum and rows 4 to 6 get
    ''' section 2's.
    ''' </summary>
    Sub acrsi2(ByVal isu, ByVal fint0, ByVal wnt0, ByVal i0, ByVal j0, ByVal l0)

        Dim sumd As Single
        Dim ic, jc, i, j, innd As Integer

        For jc = 1 To i0 * j0

            ' innd restarts for each column and runs on continuously across sections.
            innd = 0

            For ic = 1 To i0

                sumd = 0.0

                For i = 1 To l0 - 1
                    sumd = sumd + wnt0(ic, i, jc)
                Next

                For j = 1 To j0
                    innd = innd + 1
                    fint0(innd, jc) = isu * fint0(innd, jc) + sumd

                Next

            Next

        Next

    End Sub

End Class
