Imports SysAdmin.ActiveDirectory

''' <summary>
''' One directory computer, as the computer reports list it. Each ADAttribute names the
''' directory attribute that fills the property.
''' </summary>
Public Class ComputerItem
    <ADAttribute("Guid")>
    Public Property Guid As String
    <ADAttribute("CN")>
    Public Property Name As String
    <ADAttribute("description")>
    Public Property Description As String
    <ADAttribute("location")>
    Public Property Location As String
    <ADAttribute("managedBy")>
    Public Property ManagedBy As String
    <ADAttribute("operatingSystem")>
    Public Property OperatingSystem As String
    <ADAttribute("operatingSystemServicePack")>
    Public Property OperatingSystemServicePack As String
    <ADAttribute("operatingSystemVersion")>
    Public Property OperatingSystemVersion As String
    <ADAttribute("distinguishedName")>
    Public Property DistinguishedName As String
    <ADAttribute("dNSHostName")>
    Public Property DNS As String
    <ADAttribute("whenCreated")>
    Public Property Created As DateTime
    Private _LastLogon As Date?
    ''' <summary>
    ''' The directory gives the replicated last logon as a Windows file time (Long). Like
    ''' HardwareListItem.Value, the setter converts what it is given, so it reads back as the local
    ''' date and time, or Nothing when the computer never logged on.
    ''' </summary>
    <ADAttribute("lastLogonTimestamp")>
    Public Property LastLogon As Object
        Get
            Return _LastLogon
        End Get
        Set(value As Object)
            _LastLogon = If(value Is Nothing OrElse CLng(value) = 0, CType(Nothing, Date?), Date.FromFileTime(CLng(value)))
        End Set
    End Property
End Class
