''' <summary>
''' Returns RT multiplied by V0 and by FOC.MFact.
''' </summary>
Public Class EHP
    Public Function EHP(RT, V0) As Single
        EHP = RT * (V0 * FOC.MFact)
    End Function

End Class
