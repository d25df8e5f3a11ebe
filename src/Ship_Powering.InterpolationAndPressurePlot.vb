' Computes and plots propeller blade pressure data on the form. rcolo makes cosine-spaced radial
' points, and its rqmn output runs from hub at index 1 to tip at index i0+1, which is the range
' calh0m reads from rmn. Lidif2 interpolates linearly in the angle arccos(-x/r0) rather than in x,
' and INTERPOLA interpolates a chord-by-radius table first across radius, then across chord. The
' vector helpers write their results into arrays or ByRef arguments supplied by the caller. The
' button handler scales the cppl and cpmi curves for the radius in TxtRadius into
' Picture_Pressure, draws a grid and adds tick labels through PropXaxis.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Friend WithEvents GBox_Pressure As System.Windows.Forms.GroupBox
    Friend WithEvents Pct_X_Value As System.Windows.Forms.Label
    Friend WithEvents Pct_Y_Value As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_Header As System.Windows.Forms.Label
    Friend WithEvents Pnl_Y_axis As System.Windows.Forms.Panel
    Friend WithEvents Pnl_X_Axis As System.Windows.Forms.Panel
    Friend WithEvents Picture_Pressure As System.Windows.Forms.PictureBox
    Friend WithEvents TxtRadius As System.Windows.Forms.TextBox

    ''' <summary>
    ''' For each of jdim points X(j), finds the bracketing interval of the table XVAL/yval and
    ''' interpolates linearly in the angle arccos(-x/r0). It writes the value to Y(j) and the slope
    ''' with respect to x to ddy(j). The work arrays hold 31 entries, so jdim must not exceed 30.
    ''' </summary>
    Sub Lidif2(ByVal X, ByVal Y, ByVal ddy, ByVal XVAL, ByVal yval, ByVal jdim, ByVal idim, ByVal r0)
        Dim i, j, lsk As Integer
        Dim f, df As Single
        Dim m, zf1, vk1, cl, vk, zf As Single()
        Dim ia As Integer()
        ReDim m(30), zf1(30), vk1(30), cl(30), vk(30), zf(30), ia(30)

        lsk = 2

        ' lsk only moves forward, so X must be ascending; points above XVAL(idim) fall into the
        ' last interval.
        For i = 1 To jdim
            f = X(i)
            Do While f >= XVAL(lsk) And lsk < idim
                lsk = lsk + 1
            Loop
            zf1(i) = -XVAL(lsk - 1) / r0
            vk1(i) = -XVAL(lsk) / r0
        Next i
        lsk = 2
        For j = 1 To jdim
            f = X(j)
            If zf1(j) - 1 = 0 Then
                zf(j) = 0.0#


            Else
                ' Atan(-z/Sqrt(1-z*z)) + pi/2 equals arccos(z). The branches for z = 1 (giving 0)
                ' and z = -1 (giving pi) keep the square root away from zero.
                zf(j) = System.Math.Atan(-zf1(j) / ((-zf1(j) * zf1(j) + 1) ^ 0.5)) + 2.0# * System.Math.Atan(1.0#)


            End If

            If -vk1(j) - 1 = 0 Then
                vk(j) = 3.1415927
            Else

                vk(j) = System.Math.Atan(-vk1(j) / ((-vk1(j) * vk1(j) + 1) ^ 0.5)) + 2.0# * System.Math.Atan(1.0#)

            End If
            cl(j) = (-f) / r0
            If (f / r0) - 1 = 0 Then

                m(j) = 3.1415927
            Else
                If cl(j) = 1 Then

                    m(j) = 0.0#
                Else

                    m(j) = System.Math.Atan(-cl(j) / ((-cl(j) * cl(j) + 1) ^ 0.5)) + 2.0# * System.Math.Atan(1.0#)

                End If
            End If

            f = X(j)

            Do While f >= XVAL(lsk) And lsk < idim
                lsk = lsk + 1
            Loop
            ia(j) = lsk
            ' Example with r0=1, XVAL(lsk-1)=-1, XVAL(lsk)=0 and x=-0.5: zf=0, vk=pi/2 and m=pi/3,
            ' so Y takes 2/3 of the step from yval(lsk-1) to yval(lsk), where plain linear
            ' interpolation in x would take 1/2.
            df = (yval(lsk) - yval(lsk - 1)) / (vk(j) - zf(j))
            Y(j) = yval(lsk - 1) + df * (m(j) - zf(j))
            ' Chain rule: d(arccos(-x/r0))/dx = 1/(r0*sin m). At m = 0 or pi the divisor is zero.
            ddy(j) = df / r0 / Math.Sin(m(j))
        Next j
        Exit Sub
    End Sub
    ''' <summary>
    ''' Returns in H0M an average of the wedge source potential over 12 radii. Each radius is
    ''' weighted by its value times the hub vortex potential interpolated there.
    ''' </summary>
    Sub calh0m(ByVal rmn, ByVal zr, ByVal Pd, ByVal CC, ByRef H0M, ByVal i0, ByVal iradz)
        Dim HO(30), th(30), h0JK(30) As Single
        Dim JK As Integer
        Dim thm, tht, sum2 As Single


        thm = rmn(1)
        tht = rmn(i0 + 1)
        For JK = 1 To 4 * 3
            ' The points are the midpoints of 12 equal slices of the range from thm to tht. With
            ' thm=0.2 and tht=1.4, th(1)=0.25 and th(12)=1.35.
            th(JK) = thm + (tht - thm) / (4.0# * 6.0#) * (2 * JK - 1)
        Next JK

        'Calculate the velocity potential, H0J =ho60,wedge source

        Linin(th, HO, zr, Pd, 12, iradz)
        'Calculate propeller hub vortex potential h0JK=h072i
        Linin2(th, h0JK, zr, CC, 12, iradz, tht)
        'Calculate H0M =h0M : hub vortex potential + wedge source
        H0M = 0.0#
        sum2 = 0.0#
        For JK = 1 To 4 * 3
            H0M = H0M + th(JK) * HO(JK) * h0JK(JK)
            sum2 = sum2 + (th(JK) * h0JK(JK))
        Next JK
        ' The weights th*h0JK must not sum to zero.
        H0M = H0M / sum2
        Exit Sub

    End Sub
    ''' <summary>
    ''' Fills rpij with i0 cosine-spaced points between ri and ra, and rqmn with the i0+1 interval
    ''' ends around them. Arrays are reference types, so the writes reach the caller. Example with
    ''' ri=0.2, ra=1 and i0=2: rqmn = 0.2, 0.6, 1.0 and rpij is about 0.317 and 0.883, one point
    ''' inside each interval.
    ''' </summary>
    Sub rcolo(ByVal ra, ByVal ri, ByVal i0, ByVal rpij, ByVal rqmn)
        Dim rp, rq, c, thite1, j As Single
        Dim i, k As Integer
        rp = 0.5 * (ra + ri)
        rq = 0.5 * (ra - ri)
        j = i0
        For k = 1 To i0
            i = k
            thite1 = i * 3.141592654 / j
            c = (i - 0.5) * 3.141592654 / j
            rpij(k) = rp - rq * Math.Cos(c)
            rqmn(k + 1) = rp - rq * Math.Cos(thite1)

        Next k
        rqmn(1) = ri
        Exit Sub
    End Sub
    ''' <summary>
    ''' Works in two stages. First it interpolates each chord row of WCHAM from the radii radi2 to
    ''' the i0 radii rij. Then, for each radius, it interpolates across the lskli chord stations X
    ''' to the j0 chord points xij. The arrays b and v limit sizes to 50 and 30.
    ''' </summary>
    Sub INTERPOLA(ByVal radi2, ByVal rij, ByVal X, ByVal xij, ByVal WCHAM, ByVal YSIJ, ByVal lrad2, ByVal i0, ByVal lskli, ByVal j0)
        Dim ysij1, awij As Single()
        Dim i, j, k, l, lskj As Integer
        Dim b, v As Single(,)
        Dim rk, wl As Single()
        ReDim rk(50), wl(100), v(30, 30), ysij1(50), awij(50), b(50, 50)

        For j = 1 To lskli
            ' WCHAM holds chord points down its first index and radii along its second.
            For i = 1 To lrad2
                rk(i) = WCHAM(j, i)
            Next i
            Linin(rij, ysij1, radi2, rk, i0, lrad2)
            For l = 1 To i0
                b(l, j) = ysij1(l)
            Next l
        Next j
        For k = 1 To i0
            ' YSIJ is flattened radius by radius. With j0=10, radius k=2 fills YSIJ(11) to
            ' YSIJ(20).
            lskj = 1 + ((k - 1) * j0)
            For i = 1 To lskli
                wl(i) = b(k, i)
            Next i
            Linin(xij, awij, X, wl, j0, lskli)
            For j = 1 To j0
                YSIJ(lskj - 1 + j) = awij(j)
            Next j
        Next k

        Exit Sub

    End Sub

    'SUBROUTINE SKAVEC: ADA API API  SKALAR MAL VECTOR
    Function skave1(ByVal ska, ByVal vec, ByVal V)


        'skalar mal vekor
        V(1) = ska * vec(1)
        V(2) = ska * vec(2)
        V(3) = ska * vec(3)
    End Function
    ''' <summary>
    ''' skave2 scales vec in place, while skave1 writes the product into V and leaves vec unchanged.
    ''' Neither function returns a value.
    ''' </summary>
    Function skave2(ByVal ska, ByVal vec)


        'skalar mal vekor
        vec(1) = ska * vec(1)
        vec(2) = ska * vec(2)
        vec(3) = ska * vec(3)
    End Function
    ''' <summary>
    ''' addve accumulates vec1 into vec2, and addve2 leaves both inputs unchanged.
    ''' </summary>
    Function addve(ByVal vec1, ByVal vec2)

        'addition two vectors 1 and 2 =2

        vec2(1) = (vec2(1) + vec1(1))
        vec2(2) = (vec2(2) + vec1(2))
        vec2(3) = (vec2(3) + vec1(3))
    End Function
    Function addve2(ByVal vec1, ByVal vec2, ByVal vec3)
        'addition two vectors 1 and 2 =3

        vec3(1) = (vec2(1) + vec1(1))
        vec3(2) = (vec2(2) + vec1(2))
        vec3(3) = (vec2(3) + vec1(3))
    End Function
    ''' <summary>
    ''' X is kept as the axis. At phi=0 the point lies at (X, 0, r), and at phi=pi/2 it lies at (X,
    ''' -r, 0).
    ''' </summary>
    Function zylkart(ByRef xyz, ByVal X, ByVal r, ByVal phi)
        'cooldinate transfermation form cylendrical to cartisian x,y,z

        xyz(1) = X
        xyz(2) = -r * System.Math.Sin(phi)
        xyz(3) = r * System.Math.Cos(phi)
    End Function
    ''' <summary>
    ''' The dot product comes back through ab, not through the function result.
    ''' </summary>
    Function skapro(ByVal A, ByVal B, ByRef ab)
        'scalar of teo vctor A and B =ab
        ab = A(1) * B(1) + A(2) * B(2) + A(3) * B(3)
    End Function
    ''' <summary>
    ''' Redraws the pressure side and suction side cp curves for the radius index entered in
    ''' TxtRadius, with 10 chord points and a 10 by 10 grid.
    ''' </summary>
    Private Sub Btn_View_Pressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_View_Pressure.Click
        Picture_Pressure.Visible = True
        ' A new radius is drawn on a clean picture with its own scale labels.
        Picture_Pressure.Refresh()
        Pnl_X_Axis.Controls.Clear()
        Pnl_Y_axis.Controls.Clear()
        Lbl_Header.Visible = True
        ' Relies on implicit conversion of the text to a number; the header text is set only for
        ' radius 1.
        If TxtRadius.Text = 1 Then
            Lbl_Header.Text = "Pressure distribution on suction and pressure sides of Propeller blade "
        End If

        Lbl_Header.Location = New Point(GBox_Pressure.Width / 2 - Lbl_Header.Width / 2, Lbl_Header.Location.Y)
        Pct_X_Value.Visible = True
        Pct_X_Value.Location = New Point(GBox_Pressure.Width / 2 - Pct_X_Value.Width / 2, Pct_X_Value.Location.Y)
        Pnl_X_Axis.Visible = True
        Pnl_Y_axis.Visible = True
        Pct_Y_Value.Visible = True
        ' The boxes just shown paint first, so that their first paint does not wipe the curves.
        Application.DoEvents()
        ' Drawing with CreateGraphics is not kept, so any later repaint of the picture box erases
        ' the curves.
        Dim g As Graphics = Picture_Pressure.CreateGraphics

        Dim objPictureBox As PictureBox = Picture_Pressure
        Dim XPosi() As Single
        Dim x As Integer
        Dim cThick As Integer
        Dim yj, yjm As Single()
        ReDim yj(10), yjm(10), XPosi(10)
        Dim j0 As Integer
        j0 = 10
        x = j0
        Dim Wx As Single = objPictureBox.Width / (xij(x) - xij(1))
        ' The plot spans cp from cpx at the top to -cpx at the bottom, cpx being the largest size
        ' of cp on either side at this radius, and at least 0.1. With Height 200 and cpx = 0.1, Wy
        ' is 1000 and cp=0.05 lands at y=50.
        Dim cpx As Single = 0.1
        For cThick = 1 To x
            cpx = Math.Max(cpx, Math.Max(Math.Abs(cppl(TxtRadius.Text, cThick)), Math.Abs(cpmi(TxtRadius.Text, cThick))))
        Next cThick
        Dim Wy As Single = objPictureBox.Height / (2 * cpx)
        ReDim XPosi(x)
        For cThick = 1 To x

            ' The xij span cancels, so the points are evenly spaced over the width. A width of 450
            ' gives x = 0, 50, ..., 450.
            XPosi(cThick) = Wx * ((cThick - 1) * (xij(x) - xij(1)) / (x - 1))
            yj(cThick) = Wy * (cpx - cppl(TxtRadius.Text, cThick))
            yjm(cThick) = Wy * (cpx - cpmi(TxtRadius.Text, cThick))

        Next cThick
        Dim SBrush As New SolidBrush(Color.LimeGreen)  ''''suc lin
        Dim suctionPen As New Pen(SBrush)
        suctionPen.Width = 2
        For cThick = 1 To x - 1
            g.DrawLine(suctionPen, XPosi(cThick), yj(cThick), XPosi(cThick + 1), yj(cThick + 1))
        Next cThick
        Dim SBrush2 As New SolidBrush(Color.Brown)  'pressure side
        Dim pressurePen As New Pen(SBrush2)
        pressurePen.Width = 2
        For cThick = 1 To x - 1
            g.DrawLine(pressurePen, XPosi(cThick), yjm(cThick), XPosi(cThick + 1), yjm(cThick + 1))
        Next cThick


        Dim SBrush3 As New SolidBrush(Color.White)
        Dim gridPen As New Pen(SBrush3)
        gridPen.Width = 0.1
        gridPen.DashCap = Drawing2D.DashCap.Round
        gridPen.DashStyle = Drawing2D.DashStyle.DashDotDot

        For i = 1 To j0              ' for line x
            Dim xPosition As Single = (objPictureBox.Width / (j0 - 1)) * (i - 1)
            g.DrawLine(gridPen, xPosition, 0, xPosition, objPictureBox.Height)
            PropXaxis(xPosition, 5, xij(i + 1))
            Dim yPosition As Single = (objPictureBox.Height / (j0 - 1)) * (i - 1)
            g.DrawLine(gridPen, 0, yPosition, objPictureBox.Width, yPosition)
            ' The labels step from cpx down to -cpx, matching Wy. With cpx=0.45, the labels are
            ' 0.45, 0.35, ..., -0.45.
            Dim yLabel As Single = cpx - (2 * cpx / (j0 - 1)) * (i - 1)
            PropYAxis(3, yPosition, yLabel)
        Next
        g.Dispose() : suctionPen.Dispose() : pressurePen.Dispose() : gridPen.Dispose() : SBrush.Dispose() : SBrush2.Dispose() : SBrush3.Dispose()
        Call Yaxes()
    End Sub
    ''' <summary>
    ''' Adds one borderless four-decimal label box to Pnl_X_Axis. The click handler clears these
    ''' boxes before each redraw, so they do not pile up.
    ''' </summary>
    Private Sub PropXaxis(ByVal LocationX, ByVal LocationY, ByVal Text)
        Dim TBX_X As New System.Windows.Forms.TextBox()   ' Object of TextBox class
        TBX_X.Text = Format(Text, "0.0000")
        TBX_X.Location = New System.Drawing.Point(LocationX, LocationY)  ' Position of Textbox on panel
        TBX_X.Size = New System.Drawing.Size(35, 23) ' Size of Textbox on panel
        TBX_X.BackColor = Color.Black
        TBX_X.ForeColor = Color.White
        TBX_X.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
        TBX_X.BorderStyle = BorderStyle.None
        Pnl_X_Axis.Controls.Add(TBX_X)
        Pnl_X_Axis.Visible = True
    End Sub
End Class
