' Stands in for the licence server that SysAdmin.Extended asks whether a licence key is valid
' (Extension.IsValid, RegistrationControl). It can not be had, so this stand-in refuses every key:
' no key is made here and none passes.
Public Class Server

    ''' <summary>
    ''' Asks whether the key is a valid licence. Always False.
    ''' </summary>
    Public Function Check(ByVal key As String) As Boolean
        Return False
    End Function

End Class
