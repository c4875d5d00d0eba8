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
    ''' <summary>
    ''' The replicated last logon time as the directory holds it: a Windows file time (100 ns
    ''' ticks since 1601, UTC), 0 when the computer never logged on.
    ''' </summary>
    <ADAttribute("lastLogonTimestamp")>
    Public Property LastLogon As Long
End Class
