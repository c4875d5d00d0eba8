' Describes one group row; each ADAttribute names the directory attribute that fills the property
' when ADT(Of GroupItem).List builds the rows read by the group reports.
Imports SysAdmin.ActiveDirectory

Public Class GroupItem
    <ADAttribute("Guid")> _
    Public Property Guid() As String

    <ADAttribute("CN")> _
    Public Property Name() As String

    <ADAttribute("description")> _
    Public Property Description() As String

    <ADAttribute("groupType")> _
    Public Property GroupType() As Integer

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName() As String

    <ADAttribute("mail")> _
    Public Property EMail() As String

    <ADAttribute("info")> _
    Public Property Info() As String

    ''' <summary>
    ''' Initialised to an empty list so the multivalued memberOf has a collection even before any
    ''' value is filled.
    ''' </summary>
    <ADAttribute("memberOf")> _
    Public Property MemberOf() As New List(Of String)
End Class
