Imports System.DirectoryServices

' * File met algemene AD settings, zoals SearchSizeLimit
Public Class Settings

    ''' Defineer globale zoeklimiet ''''''''''''''''''''''''''''''''''
    Public Shared SearchSizeLimit As Integer = 1000

End Class
