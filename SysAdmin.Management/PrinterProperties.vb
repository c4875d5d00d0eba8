''' <summary>
''' A published printer (printQueue) as PrinterControl shows it.
''' </summary>
Public Class PrinterProperties

    ''' <summary>
    ''' CN names the printQueue object in the directory.
    ''' </summary>
    <ADAttribute("CN")> _
    Public Property Name As String

    ''' <summary>
    ''' printerName is the queue's name on its print server, which can differ from the CN.
    ''' </summary>
    <ADAttribute("printerName")> _
    Public Property PrinterName As String

    <ADAttribute("serverName")> _
    Public Property ServerName As String

    ''' <summary>
    ''' uNCName holds the queue's network path in \\server\share form.
    ''' </summary>
    <ADAttribute("uNCName")> _
    Public Property UNCName As String

    <ADAttribute("driverName")> _
    Public Property DriverName As String

    <ADAttribute("location")> _
    Public Property Location As String

    <ADAttribute("description")> _
    Public Property Description As String

    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName As String

End Class
