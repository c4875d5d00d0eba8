' Describes one directory user for the user reports. UserItem holds the user's fields, and most of
' its properties carry an ADAttribute whose argument is an LDAP attribute name such as
' sAMAccountName or memberOf. UserAccountControl is a separate holder with one Boolean per
' account-control option. The two are linked only through UserItem.UserAccount, and nothing in
' this file fills either one from the other.
Imports SysAdmin.ActiveDirectory

''' <summary>
''' Each property is an independent flag that defaults to False; the class computes nothing, and
''' none of its properties is set from a userAccountControl number in this file.
''' </summary>
Public Class UserAccountControl

    Property Script As Boolean
    Property AccountDisable As Boolean
    Property HomeDirRequired As Boolean
    Property Lockout As Boolean
    Property PasswordNotRequired As Boolean
    Property PasswdCantChange As Boolean
    Property EncryptedTextPwdAllowed As Boolean
    Property TempDuplicateAccount As Boolean
    Property NormalAccount As Boolean
    Property InterDomainTrustAccount As Boolean
    Property WorkstationTrustAccount As Boolean
    Property ServerTrustAccount As Boolean
    Property DontExpirePassword As Boolean
    Property MnsLogonAccount As Boolean
    Property SmartCardRequired As Boolean
    Property TrustedForDelegation As Boolean
    Property NotDelegated As Boolean
    Property UseDesKeyOnly As Boolean
    Property DontReqPreAuth As Boolean
    Property PasswordExpired As Boolean
    Property TrustedToAuthForDelegation As Boolean
    Property Reserved4 As Boolean
    Property Reserved1024 As Boolean
    Property Reserved16384 As Boolean
    Property Reserved32768 As Boolean

End Class

''' <summary>
''' Plain data row: each ADAttribute argument is the directory attribute name, which is why property
''' names such as Name (CN), City (l) or LastName (sn) differ from it.
''' </summary>
Public Class UserItem

    <ADAttribute("Guid")>
    Property Guid As String
    <ADAttribute("CN")>
    Property Name As String
    <ADAttribute("sAMAccountName")>
    Property AccountName As String
    <ADAttribute("displayName")>
    Property DisplayName As String
    <ADAttribute("description")>
    Property Description As String
    <ADAttribute("profilePath")>
    Property ProfilePath As String
    <ADAttribute("scriptPath")>
    Property LogonScript As String
    <ADAttribute("homeDirectory")>
    Property HomeDirectory As String
    <ADAttribute("homeDrive")>
    Property HomeDrive As String
    ''' <summary>
    ''' Raw userAccountControl value as one integer of bit flags; the getter and setter only read
    ''' and write _UserAccountControlInt, so assigning it leaves UserAccount unchanged.
    ''' </summary>
    <ADAttribute("userAccountControl")>
    Property UserAccountInt As Integer
        Get
            Return _UserAccountControlInt
        End Get
        Set(value As Integer)
            _UserAccountControlInt = value
        End Set
    End Property
    Private _UserAccountControlInt As Integer
    ''' <summary>
    ''' Starts as a new all-False UserAccountControl, so it is never Nothing on a fresh UserItem; it
    ''' has no ADAttribute and is not derived from UserAccountInt here.
    ''' </summary>
    Property UserAccount As UserAccountControl = New UserAccountControl
    <ADAttribute("distinguishedName")>
    Property DistinguishedName As String
    ''' <summary>
    ''' memberOf can hold several values, hence a list; it starts empty rather than Nothing, so code
    ''' can enumerate or add to it without a null check.
    ''' </summary>
    <ADAttribute("memberOf")>
    Property MemberOf As List(Of String) = New List(Of String)
    <ADAttribute("givenName")>
    Property FirstName As String
    <ADAttribute("initials")>
    Property Initials As String
    <ADAttribute("sn")>
    Property LastName As String
    <ADAttribute("physicalDeliveryOfficeName")>
    Property Office As String
    <ADAttribute("telephoneNumber")>
    Property Telephone As String
    <ADAttribute("mail")>
    Property EMail As String
    <ADAttribute("wWWHomePage")>
    Property HomePage As String
    ''' <summary>
    ''' Has no ADAttribute, so this markup does not tie it to a directory attribute, and it stays
    ''' False unless something sets it.
    ''' </summary>
    Property UserMustChangePasswordAtNextLogon As Boolean = False
    <ADAttribute("primaryGroupID")>
    Property PrimaryGroupID As Integer
    ''' <summary>
    ''' Also carries no ADAttribute and is Nothing until assigned.
    ''' </summary>
    Property PrimaryGroupPath As String
    <ADAttribute("streetAddress")>
    Property Street As String
    <ADAttribute("postOfficeBox")>
    Property POBox As String
    <ADAttribute("l")>
    Property City As String
    <ADAttribute("st")>
    Property State As String
    <ADAttribute("postalCode")>
    Property PostalCode As String
    <ADAttribute("co")>
    Property Country As String
    <ADAttribute("c")>
    Property CountryCode As String
    <ADAttribute("homePhone")>
    Property HomePhone As String
    <ADAttribute("pager")>
    Property Pager As String
    <ADAttribute("mobile")>
    Property Mobile As String
    <ADAttribute("facsimileTelephoneNumber")>
    Property Fax As String
    <ADAttribute("ipPhone")>
    Property IPPhone As String
    <ADAttribute("info")>
    Property Info As String
    <ADAttribute("title")>
    Property Title As String
    <ADAttribute("department")>
    Property Department As String
    <ADAttribute("company")>
    Property Company As String
    <ADAttribute("manager")>
    Property Manager As String
    ''' <summary>
    ''' Photos are binary attributes, kept as byte arrays that are Nothing until assigned.
    ''' </summary>
    <ADAttribute("thumbnailPhoto")>
    Property ThumbnailPhoto As Byte()
    <ADAttribute("jpegPhoto")>
    Property Photo As Byte()

End Class
