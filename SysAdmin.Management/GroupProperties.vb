''' <summary>
''' A group as GroupControl shows it, with its members, and the groupType rule that NewGroupControl
''' uses to create one.
''' </summary>
Public Class GroupProperties

    <ADAttribute("CN")> _
    Public Property Name As String

    <ADAttribute("sAMAccountName")> _
    Public Property AccountName As String

    <ADAttribute("description")> _
    Public Property Description As String

    <ADAttribute("mail")> _
    Public Property EMail As String

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName As String

    <ADAttribute("member")> _
    Public Property Members As New List(Of String)

    ' Last: GetProperties stops at the first value it cannot set.
    <ADAttribute("groupType")> _
    Public Property GroupType As Integer

    Public Const GlobalScope As Integer = 2
    Public Const DomainLocalScope As Integer = 4
    Public Const UniversalScope As Integer = 8
    Public Const SecurityEnabled As Integer = &H80000000

    ''' <summary>
    ''' The group's scope and type in words, e.g. "Global security".
    ''' </summary>
    Public ReadOnly Property GroupTypeText As String
        Get
            Dim scope As String = String.Empty
            If (GroupType And GlobalScope) <> 0 Then scope = "Global "
            If (GroupType And DomainLocalScope) <> 0 Then scope = "Domain local "
            If (GroupType And UniversalScope) <> 0 Then scope = "Universal "
            Return scope & If((GroupType And SecurityEnabled) <> 0, "security", "distribution")
        End Get
    End Property

End Class
