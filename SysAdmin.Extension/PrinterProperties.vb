' Holds one printer entry from the directory as plain properties. Each property is tagged through
' ADAttribute with the name of the directory attribute it corresponds to. The class has no logic
' of its own, so whatever reads those tags fills it in.
Imports SysAdmin.ActiveDirectory

Public Class PrinterProperties
    <ADAttribute("Guid")> _
    Public Property Guid() As String
    <ADAttribute("CN")> _
    Public Property Name() As String
    <ADAttribute("description")> _
    Public Property Description() As String

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName() As String
    <ADAttribute("driverName")> _
    Public Property DriverName() As String
    <ADAttribute("location")> _
    Public Property Location() As String
    <ADAttribute("portName")> _
    Public Property PortName() As String
    ''' <summary>
    ''' PrintColor, Priority and VersionNumber are typed Boolean or Integer, so when unset they read
    ''' False and 0 rather than Nothing like the String properties.
    ''' </summary>
    <ADAttribute("printColor")> _
    Public Property PrintColor() As Boolean
    <ADAttribute("printerName")> _
    Public Property PrinterName() As String
    <ADAttribute("priority")> _
    Public Property Priority() As Integer
    <ADAttribute("serverName")> _
    Public Property ServerName() As String
    <ADAttribute("shortServerName")> _
    Public Property ShortServerName() As String
    <ADAttribute("UNCName")> _
    Public Property uNCName() As String
    <ADAttribute("versionNumber")> _
    Public Property VersionNumber() As Integer
End Class
