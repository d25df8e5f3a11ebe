''' <summary>
''' Scales Ct by dynamic pressure and WSurf, divides by 1000, adds Rt_Add.
''' </summary>
Public Class RT
    Public Function RT(ByVal Ct, ByVal V0, ByVal WSurf, ByVal Rt_Add) As Single
        RT = (((Ct * 0.5 * FOC.RhoSea * ((V0 * FOC.MFact) ^ 2)) * WSurf) / 1000) + Rt_Add
    End Function
End Class
