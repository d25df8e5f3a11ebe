''' <summary>
''' Returns (105 times the cube root of 0.00015/LWL, minus 0.64) times 0.001.
''' </summary>
Public Class DelCf
    Public Function DelCF(LWL) As Single
        DelCF = (105 * (0.00015 / LWL) ^ (1 / 3) - 0.64) * 0.001
    End Function
End Class
