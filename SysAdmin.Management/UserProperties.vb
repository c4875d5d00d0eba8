''' <summary>
''' A user as UsersControl shows it, with the groups it is a member of.
''' </summary>
Public Class UserProperties

    <ADAttribute("CN")> _
    Public Property Name As String

    <ADAttribute("givenName")> _
    Public Property FirstName As String

    <ADAttribute("sn")> _
    Public Property LastName As String

    <ADAttribute("displayName")> _
    Public Property DisplayName As String

    ''' <summary>
    ''' NewUserControl writes sAMAccountName from the logon name box when it creates the user.
    ''' </summary>
    <ADAttribute("sAMAccountName")> _
    Public Property AccountName As String

    ''' <summary>
    ''' NewUserControl sets userPrincipalName to that logon name plus "@" and the domain name in
    ''' lower case.
    ''' </summary>
    <ADAttribute("userPrincipalName")> _
    Public Property PrincipalName As String

    <ADAttribute("description")> _
    Public Property Description As String

    <ADAttribute("mail")> _
    Public Property EMail As String

    <ADAttribute("telephoneNumber")> _
    Public Property Telephone As String

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName As String

    ''' <summary>
    ''' memberOf holds one group distinguished name per entry, and the list starts empty rather than
    ''' Nothing.
    ''' </summary>
    <ADAttribute("memberOf")> _
    Public Property MemberOf As New List(Of String)

End Class
