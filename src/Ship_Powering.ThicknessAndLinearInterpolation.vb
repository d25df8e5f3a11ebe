' Interpolates tabulated values onto new grids and builds unit normal vectors over a surface given
' per radius and chordwise position. caltmn runs the interpolation in two passes. First, Linin2
' resamples each radial column of tivih onto chordwise points. Then Linin carries each resulting
' row from the zr radii to the rij radii, filling tmn(chordwise, radius). skel2 is independent of
' these and fills ntet, nx and NR from per-radius inputs and the chordwise profiles ys and dys.
' Array arguments are untyped ByVal, but their elements are written in place, and every local work
' array stops at index 30.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form


    Sub caltmn(ByVal tivih, _
                  ByVal YTMM, _
                ByVal xin, _
                 ByVal tmn, _
               ByVal zr, ByVal rij, ByVal r0, _
                ByVal j0, _
               ByVal i0, _
             ByVal numbx, _
         ByVal iradz)

        ' dxpsi first holds the chordwise query points, then is reused as Linin's output in the
        ' second pass, once the first pass no longer needs it.
        Dim dxpsi(30), dxeta(30), bbzre(30), yval(30, 30), xin2(30) As Single
        Dim i, j As Integer
        For i = 1 To j0 Step 1
            ' For j0=2 these points are about -0.707 and 0.707; under Linin2's arccos mapping with
            ' r0=1 they sit at the evenly spaced angles (2i-1)π/(2·j0).
            dxpsi(i) = -Math.Cos(((2.0 * i - 1.0) * 3.141592654 / 2.0) / (j0))
        Next i
        For j = 1 To iradz Step 1

            For i = 1 To numbx Step 1
                xin2(i) = tivih(i, j)
            Next i
            ' The r0 argument here is the literal 1.0, not this routine's r0.
            Linin2(dxpsi, dxeta, xin, xin2, j0, numbx, 1.0)
            For i = 1 To j0 Step 1
                yval(i, j) = dxeta(i)
            Next i
        Next j
        For i = 1 To j0 Step 1

            For j = 1 To iradz Step 1

                bbzre(j) = yval(i, j)
            Next j
            Linin(rij, dxpsi, zr, bbzre, i0, iradz)
            For j = 1 To i0 Step 1
                tmn(i, j) = dxpsi(j)  ' use i'th sweep to interpolate dxpsi as a fn of rij to give tmn(xin,rij)
            Next j
        Next i


    End Sub
    '*****************************************
    Sub Linin(ByVal X, ByVal Y, ByVal XVAL, ByVal yval, ByVal jdim, ByVal idim)
        Dim a, x0 As Single
        Dim i, j As Integer
        ' The jdim points in X are interpolated linearly in the table (XVAL, yval) of idim
        ' entries. j only moves forward, so X must be ascending. Points outside the table are
        ' extrapolated from the end segments, and a point equal to a node uses the segment to its
        ' right.
        j = 2
        For i = 1 To jdim Step 1
            x0 = X(i)
            Do While ((x0 >= XVAL(j)) And (j < idim))
                j = j + 1
            Loop
            ' Example: XVAL 0,1,2, yval 0,10,40 and x0=1.5 stop j at 3, so a=30 and
            ' Y=10+30·0.5=25.
            a = (yval(j) - yval(j - 1)) / (XVAL(j) - XVAL(j - 1))
            Y(i) = yval(j - 1) + a * (x0 - XVAL(j - 1))

        Next i

    End Sub
    '*****************************************
    Sub Linin2(ByVal X, ByVal Y, ByVal XVAL, ByVal yval, ByVal jdim, ByVal idim, ByVal r0)
        Dim a, x0 As Single
        Dim i, j As Integer

        Dim dtpm(30), dtpp(30), bsm(30), bsp(30), dxpsim(30), dxpsip(30) As Single
        ' The segment search is as in Linin, but interpolation is linear in arccos(-x/r0) rather
        ' than in x, so all values need to lie within -r0..r0.
        j = 2
        For i = 1 To jdim Step 1
            x0 = X(i)
            Do While ((x0 >= XVAL(j)) And (j < idim))
                j = j + 1

            Loop
            dtpm(i) = (-XVAL(j - 1)) / r0
            dtpp(i) = (-XVAL(j)) / r0
        Next i
        j = 2
        For i = 1 To jdim Step 1
            x0 = X(i)
            If ((dtpm(i) - 1.0) = 0.0) Then
                dxpsim(i) = 0.0
            Else
                ' Atan(-t/Sqrt(1-t²)) + π/2 equals arccos(t); the branches beside it avoid the
                ' zero denominator at t=±1.
                dxpsim(i) = Math.Atan((-dtpm(i)) / (-dtpm(i) * dtpm(i) + 1) ^ (0.5)) + 2.0 * Math.Atan(1)   ' METHOD USED FOR ARCTAN NOT COS
            End If
            If ((-dtpp(i) - 1.0) = 0.0) Then
                dxpsip(i) = 3.1415927
            Else
                dxpsip(i) = Math.Atan((-dtpp(i)) / (-dtpp(i) * dtpp(i) + 1) ^ (0.5)) + 2.0 * Math.Atan(1)
            End If
            bsm(i) = (-x0) / (r0)
            If ((x0 / r0 - 1.0) = 0.0) Then
                bsp(i) = 3.1415927
            Else
                If ((bsm(i)) = 1) Then
                    bsp(i) = 0.0
                Else
                    bsp(i) = Math.Atan((-bsm(i)) / (-bsm(i) * bsm(i) + 1) ^ (0.5)) + 2.0 * Math.Atan(1)
                End If
            End If

            x0 = X(i)
            ' j was reset to 2 above, so this rescan finds the same segment as the first loop.
            Do While ((x0 >= XVAL(j)) And (j < idim))
                j = j + 1

            Loop


            a = (yval(j) - yval(j - 1)) / (dxpsip(i) - dxpsim(i))

            ' Example: r0=1, nodes -1 and 0, x0=-0.5 give angles 0, π/2 and π/3, so Y lies two
            ' thirds of the way from yval(j-1) to yval(j), not half.
            Y(i) = yval(j - 1) + a * (bsp(i) - dxpsim(i))
        Next i

    End Sub
    Sub skel2(ByVal C, _
                     ByVal dc, _
                    ByVal dxm, _
                   ByVal dsk, _
                   ByVal Pd, _
                     ByVal dpd, _
                     ByVal FC, _
              ByVal dfc, _
                      ByVal ys, _
                   ByVal dys, _
                  ByVal xsi, _
                   ByRef ntet, _
                      ByRef nx, _
               ByRef NR, _
                     ByVal r, _
                    ByVal j0, _
                    ByVal i0, _
                  ByVal Dia, _
                ByVal isk)

        Dim eps, dphi, bv, cc, st, sn, aah, v2, tbm, dfy, fcy, xl As Single
        Dim i, j, ism As Integer
        Dim FN(30), del(30) As Single
        ' eps divides the dys term in tbm, and its value is chosen by isk.
        If (isk = 1) Then      ''********* sailfish
            eps = 0.068
        End If
        If (isk = -1) Then    '''********** salmon
            eps = 0.0551
        End If
        If ((isk = 2) Or (isk = 0)) Then   ''*********** straight knife edge
            eps = 1.0
        End If

        For i = 1 To i0 Step 1
            ism = 0
            ' With isk=0, each radius has its own run of j0 values in ys and dys, offset by
            ' (i-1)·j0; otherwise all radii share the first j0.
            If (isk = 0) Then
                ism = (i - 1) * j0
            End If

            bv = ((Pd(i) / (3.141592654)) / r(i)) * Dia * 0.5
            st = (1.0 + (bv * bv)) ^ (0.5)
            ' cc and aah are the sine and cosine of the angle whose tangent is bv, so cc²+aah²=1.
            cc = bv / st          ''********* sin value j direction
            aah = 1.0 / st ''********* cos value i direction
            dphi = Dia * 0.5 / 3.141592654 * dpd(i)
            v2 = (aah * aah / r(i)) * (dphi - bv)

            For j = 1 To j0 Step 1

                sn = (xsi(j) - 0.5)
                tbm = FC(i) * dys(ism + j) / eps
                dfy = dfc(i) * ys(ism + j)
                fcy = FC(i) * ys(ism + j)

                ntet(j, i) = C(i) * (-cc + tbm * aah)
                nx(j, i) = C(i) * (aah + tbm * cc)

                FN(j) = dxm(i) - aah * C(i) * dfy
                FN(j) = FN(j) + (sn * aah + fcy * cc) * C(i) * v2 + cc * sn * dc(i)

                del(j) = dc(i) * sn * aah + v2 * C(i) * (fcy * aah - sn * cc)
                del(j) = del(j) + r(i) * dsk(i) + C(i) * cc * dfy
                del(j) = del(j) - fcy * C(i) * cc / r(i) - C(i) / r(i) * aah * sn

                ' This makes nx·FN + NR + ntet·del zero, so the vector is orthogonal to (FN, 1,
                ' del), and the scaling below keeps it so.
                NR(j, i) = -ntet(j, i) * del(j) - nx(j, i) * FN(j)

                xl = nx(j, i) ^ 2 + NR(j, i) ^ 2 + ntet(j, i) ^ 2
                xl = xl ^ (0.5)

                ' Dividing by xl and negating leaves a unit vector reversed in direction.
                nx(j, i) = -nx(j, i) / xl
                NR(j, i) = -NR(j, i) / xl
                ntet(j, i) = -ntet(j, i) / xl
            Next j

        Next i

    End Sub
End Class
