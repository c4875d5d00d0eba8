''' <summary>
''' A row holding computer name, type, value and action as strings.
''' </summary>
Public Class HardwareVerifyListItem

    Public Property ComputerName As String


    Public Property Type As String


    Public Property Value As String


    Public Property Action As String

End Class
