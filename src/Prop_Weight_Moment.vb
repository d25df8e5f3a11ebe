Public Class Prop_Weight_Moment
    Public Function PropWeight(ByVal Dp, ByVal AE) As Single
        ' With Dp = 5 and AE = 0.6: 153*125*0.7854*0.6/1000 ≈ 9.01.
        PropWeight = (153 * (Dp ^ 3) * (FOC.Pi / 4) * AE) / 1000
    End Function
    Public Function PropMoment(ByVal Z, ByVal Dp, ByVal Pd, ByVal AE) As Single
        Dim Mcu, Mcr, Hub_Dia, c, Hub_Rad, PropK As Single
        Hub_Dia = (0.002566 * Dp) + (0.004868)
        Hub_Rad = 0.05 * Dp
        ' Z = 0 makes c infinite.
        c = (2.26 * AE) / Z
        ' Dp = 0 makes Hub_Rad zero, so PropK is not finite.
        PropK = ((0.15 * (Hub_Rad + Hub_Dia)) / Hub_Rad) - 0.089 'Propeller correction factor mean distribution of propeller mass = (1.0 - PropK * 2 * x/Dp)
        Mcu = (0.09924459999999999 * PropK * FOC.DenProp * AE) * (Dp ^ 5) 'Blade weight Moments (about the Center line)
        Mcr = 26.130094731153193 * (Dp ^ 5) * Z * (Pd ^ 1.445) * (c ^ 1.786)
        PropMoment = Mcu + Mcr 'Total weight Moments (about the centreline)
        Dim TotalMomentPercentage As Single
        TotalMomentPercentage = ((PropMoment / Mcu) - 1) * 100
        PropMoment = PropMoment * FOC.Gravity / 10000 'Total weight Moments (about the centreline)
    End Function
  
End Class
