''' <summary>
''' Returns the plain sum of Delcf, Cf and Cw as a Single.
''' </summary>
Public Class Ct
    Function Ct(ByVal Delcf, ByVal Cf, ByVal Cw) As Single
        Ct = Delcf + Cf + Cw
    End Function
End Class
