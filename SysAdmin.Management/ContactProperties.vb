''' <summary>
''' A contact as ContactControl shows it.
''' </summary>
Public Class ContactProperties

    ''' <summary>
    ''' CN is the object's name in its container, so for a contact it is the name NewContactControl
    ''' was given.
    ''' </summary>
    <ADAttribute("CN")> _
    Public Property Name As String

    <ADAttribute("givenName")> _
    Public Property FirstName As String

    <ADAttribute("sn")> _
    Public Property LastName As String

    ''' <summary>
    ''' NewContactControl sets displayName to the typed name and sets neither givenName nor sn.
    ''' </summary>
    <ADAttribute("displayName")> _
    Public Property DisplayName As String

    <ADAttribute("description")> _
    Public Property Description As String

    <ADAttribute("mail")> _
    Public Property EMail As String

    <ADAttribute("telephoneNumber")> _
    Public Property Telephone As String

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName As String

End Class
