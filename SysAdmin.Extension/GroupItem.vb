' Maps directory attributes of a group to properties through ADAttribute, which names the
' attribute read into each property. GroupsCreationReport fills a list of these for a domain.
' memberOf can hold several values, so MemberOf is a list of strings.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

Public Class GroupItem
    <ADAttribute("Guid")> _
Public Property Guid As String

    <ADAttribute("CN")> _
Public Property Name As String


    <ADAttribute("description")> _
    Public Property Description As String


    <ADAttribute("groupType")> _
    Public Property GroupType As Integer


    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName As String


    <ADAttribute("mail")> _
    Public Property EMail As String


    <ADAttribute("info")> _
    Public Property Info As String

    <ADAttribute("memberOf")> _
    Public Property MemberOf As New Generic.List(Of String)

    <ADAttribute("whenCreated")> _
    Public Property Created As DateTime

End Class
