''' <summary>
''' Plain record of four strings: computer name, type, value and action.
''' </summary>
Public Class HardwareVerifyListItem
    Public Property ComputerName As String
    Public Property Type As String
    Public Property Value As String
    Public Property Action As String
End Class
