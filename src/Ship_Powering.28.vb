Partial Public Class Ship_Powering

    Public Sub PROPDOFFSET(ByVal j0, ByVal i0, ByRef rij, ByRef cij, ByRef pdij, ByRef xij, ByRef rtetij, ByRef pij, ByRef noij, ByRef notet, ByRef nor, ByRef tmn, ByRef lij, ByRef rmn, ByRef cmn, ByRef tgmn, ByRef hmn, ByRef xmn, ByRef rtmn, ByRef qmn, ByRef tmn2, ByRef nomn, ByRef r0)
        Throw New NotImplementedException()
    End Sub
End Class
