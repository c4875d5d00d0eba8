''' <summary>
''' Plain holder pairing a name with a directory path, with no attribute mapping.
''' </summary>
Public Class ControllerListItem
    Public Property Name As String
    Public Property Path As String
End Class
