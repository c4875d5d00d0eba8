' Holds one directory user as properties, most of them tagged through ADAttribute with the name of
' the directory attribute they correspond to. A few untagged properties sit beside the tagged ones
' for values that other code derives or sets: the decoded account flags, the must-change-password
' choice and the primary group path. The class itself has no logic.
Imports SysAdmin.ActiveDirectory

Public Class UserItem
    <ADAttribute("Guid")> _
    Public Property Guid() As String
    <ADAttribute("CN")> _
    Public Property Name() As String
    <ADAttribute("sAMAccountName")> _
    Public Property AccountName() As String
    <ADAttribute("displayName")> _
    Public Property DisplayName() As String
    <ADAttribute("description")> _
    Public Property Description() As String
    <ADAttribute("profilePath")> _
    Public Property ProfilePath() As String
    <ADAttribute("scriptPath")> _
    Public Property LogonScript() As String
    <ADAttribute("homeDirectory")> _
    Public Property HomeDirectory() As String
    <ADAttribute("homeDrive")> _
    Public Property HomeDrive() As String

    ''' <summary>
    ''' Raw flag integer, 0 until set. This class never copies it into UserAccount, so code that
    ''' changes one must update the other itself.
    ''' </summary>
    <ADAttribute("userAccountControl")> _
    Public Property UserAccountInt As Integer
    ''' <summary>
    ''' Created together with each UserItem, so it is never Nothing on a new object.
    ''' </summary>
    Public Property UserAccount As New UserAccountControl

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName() As String
    ''' <summary>
    ''' Initialized to an empty list, so a user with no group memberships gives zero entries rather
    ''' than Nothing.
    ''' </summary>
    <ADAttribute("memberOf")> _
    Public Property MemberOf() As New List(Of String)

    <ADAttribute("givenName")> _
    Public Property FirstName() As String
    <ADAttribute("initials")> _
    Public Property Initials() As String
    <ADAttribute("sn")> _
    Public Property LastName() As String
    <ADAttribute("physicalDeliveryOfficeName")> _
    Public Property Office() As String
    <ADAttribute("telephoneNumber")> _
    Public Property Telephone() As String
    <ADAttribute("mail")> _
    Public Property EMail() As String
    <ADAttribute("wWWHomePage")> _
    Public Property HomePage() As String

    ''' <summary>
    ''' Untagged, so it carries no directory attribute name; it stays False unless code sets it.
    ''' </summary>
    Public Property UserMustChangePasswordAtNextLogon As Boolean = False

    ''' <summary>
    ''' Holds only the numeric ID. PrimaryGroupPath below is untagged and stays Nothing unless other
    ''' code fills it.
    ''' </summary>
    <ADAttribute("primaryGroupID")> _
    Public Property PrimaryGroupID() As Integer
    Public Property PrimaryGroupPath() As String

    <ADAttribute("streetAddress")> _
        Public Property Street() As String
    <ADAttribute("postOfficeBox")> _
        Public Property POBox() As String
    <ADAttribute("l")> _
        Public Property City() As String
    <ADAttribute("st")> _
     Public Property State() As String
    <ADAttribute("postalCode")> _
        Public Property PostalCode() As String
    <ADAttribute("co")> _
        Public Property Country() As String
    <ADAttribute("c")> _
        Public Property CountryCode() As String
    <ADAttribute("homePhone")> _
        Public Property HomePhone() As String
    <ADAttribute("pager")> _
        Public Property Pager() As String
    <ADAttribute("mobile")> _
        Public Property Mobile() As String
    <ADAttribute("facsimileTelephoneNumber")> _
        Public Property Fax() As String
    <ADAttribute("ipPhone")> _
        Public Property IPPhone() As String
    <ADAttribute("info")> _
        Public Property Info() As String
    <ADAttribute("title")> _
        Public Property Title() As String
    <ADAttribute("department")> _
        Public Property Department() As String
    <ADAttribute("company")> _
        Public Property Company() As String
    <ADAttribute("manager")> _
        Public Property Manager() As String

    ''' <summary>
    ''' Both picture properties are byte arrays and stay Nothing when no picture is stored.
    ''' </summary>
    <ADAttribute("thumbnailPhoto")> _
    Public Property ThumbnailPhoto() As Byte()
    <ADAttribute("jpegPhoto")> _
    Public Property Photo() As Byte()

    ''' <summary>
    ''' DateTime is a value type, so an unset Created reads DateTime.MinValue, not Nothing.
    ''' </summary>
    <ADAttribute("whenCreated")> _
    Public Property Created() As DateTime
End Class
