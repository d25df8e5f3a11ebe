Public Class RT
    Public Function RT(ByVal Ct, ByVal V0, ByVal WSurf, ByVal Rt_Add) As Single
        ' V0 is in knots, 1025 is seawater density, and dividing by 1000 gives kN.
        RT = (((Ct * 0.5 * 1025 * ((V0 * 0.51444) ^ 2)) * WSurf) / 1000) + Rt_Add
    End Function
End Class
