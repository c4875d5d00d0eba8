' Computer record whose properties each carry an ADAttribute naming a directory attribute, such as
' dNSHostName for DNS.
Imports SysAdmin.ActiveDirectory

Public Class ComputersListItem

    <ADAttribute("CN")> _
    Public Property Name As String
    <ADAttribute("Path")> _
    Public Property Path As String
    <ADAttribute("Guid")> _
    Public Property Guid As String

    <ADAttribute("dNSHostName")> _
    Public Property DNS As String
End Class
