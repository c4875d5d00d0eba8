' Holds one directory entry for a management list; each string property carries an ADAttribute
' naming the directory attribute it maps to.
Imports SysAdmin.ActiveDirectory

Public Class ManagementListItem
    <ADAttribute("CN")> _
    Public Property Name As String
    <ADAttribute("Path")> _
    Public Property Path As String
    <ADAttribute("Guid")> _
    Public Property Guid As String
    <ADAttribute("description")> _
    Public Property Description As String
    <ADAttribute("type")> _
    Public Property Type As String

    <ADAttribute("DomainName")> _
    Public Property DomainName As String

    ''' <summary>
    ''' Tag has no ADAttribute, so it maps to no directory attribute.
    ''' </summary>
    Public Property Tag As Object

End Class
