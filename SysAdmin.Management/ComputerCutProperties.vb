' Holds the string properties read for a computer object, and each ADAttribute names the directory
' attribute that fills its property.
Imports SysAdmin.ActiveDirectory

Public Class ComputerCutProperties

    <ADAttribute("Guid")> _
    Public Property Guid As String

    <ADAttribute("CN")> _
    Public Property Name As String

    <ADAttribute("description")> _
    Public Property Description As String

    <ADAttribute("location")> _
    Public Property Location As String

    <ADAttribute("managedBy")> _
    Public Property ManagedBy As String

    <ADAttribute("operatingSystem")> _
    Public Property OperatingSystem As String

    <ADAttribute("operatingSystemServicePack")> _
    Public Property OperatingSystemServicePack As String

    <ADAttribute("operatingSystemVersion")> _
    Public Property OperatingSystemVersion As String

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName As String

    ''' <summary>
    ''' PreWindows2000 is filled from the "name" attribute, while Name above comes from "CN".
    ''' </summary>
    <ADAttribute("name")> _
    Public Property PreWindows2000 As String

    <ADAttribute("dNSHostName")> _
    Public Property DNS As String

    <ADAttribute("canonicalName")> _
    Public Property CanonicalName As String

End Class
