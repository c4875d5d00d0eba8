Imports SysAdmin.ActiveDirectory
Imports SysAdmin.WMI
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

''' <summary>
''' One report row: a single property of a single device, labelled with the device category and the
''' device's own name.
''' </summary>
Public Class HardwareFullListItem
    Public Property DeviceType As String
    Public Property DeviceName As String
    Public Property Name As String
    Public Property Value As String
    Public Property ComputerName As String
End Class

Public Class HardwareComputersReport
    Implements IReport

    Dim _ResultDescription As String
    Dim _Status As ReportStatuses = ReportStatuses.Ready
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim cH As New List(Of HardwareFullListItem)
        ' The key must match the one declared in Params, since that is how the value entered by
        ' the user is found.
        Dim ComputerName As String = SysAdmin.Extended.Helper.GetValueFromParam("ComputerName", Param)
        _ResultDescription = String.Concat(Me.Description, " ", ComputerName)

        ' Set before the WMI work so the Catch below can replace it; a successful run leaves it
        ' Completed.
        _Status = ReportStatuses.Completed

        Try
            Dim hardware As New SysAdmin.WMI.Hardware(ComputerName)

            ' Each key string selects a category in hardware.Properties, and the second argument
            ' becomes DeviceType. The order of these calls is the order of rows in the result.
            cH.AddRange(ToFullList(hardware.Properties("cdrom"), "CD-ROM"))
            cH.AddRange(ToFullList(hardware.Properties("monitor"), "Monitor"))
            cH.AddRange(ToFullList(hardware.Properties("diskdrives"), "Disk drives"))
            cH.AddRange(ToFullList(hardware.Properties("ide"), "IDE"))
            cH.AddRange(ToFullList(hardware.Properties("keyboard"), "Keyboard"))
            cH.AddRange(ToFullList(hardware.Properties("memory"), "Memory"))
            cH.AddRange(ToFullList(hardware.Properties("motherboard"), "Motherboard"))
            cH.AddRange(ToFullList(hardware.Properties("networkadapter"), "Network adapter"))
            cH.AddRange(ToFullList(hardware.Properties("bios"), "BIOS"))
            cH.AddRange(ToFullList(hardware.Properties("pointing"), "Pointing devices"))
            cH.AddRange(ToFullList(hardware.Properties("processor"), "Processor"))
            cH.AddRange(ToFullList(hardware.Properties("sounds"), "Sounds"))
            cH.AddRange(ToFullList(hardware.Properties("usb"), "USB"))
            cH.AddRange(ToFullList(hardware.Properties("video"), "Video"))
            cH.AddRange(ToFullList(hardware.Properties("printer"), "Printers"))

        Catch
            _Status = ReportStatuses.Error
        End Try

        Return cH
    End Function

    ''' <summary>
    ''' Flattens a list of devices, each a list of name/value items, into one row per item, and the
    ''' first item's Value names the device on all of its rows. For example, the device [(Name,
    ''' Drive A), (Status, OK)] yields the rows (Drive A, Name, Drive A) and (Drive A, Status, OK).
    ''' An empty device yields no rows, so lstH(0) is read only when an item exists.
    ''' </summary>
    Private Function ToFullList(ByVal lstHardware As List(Of List(Of SysAdmin.WMI.ListItem)), ByVal PropertyName As String) As List(Of HardwareFullListItem)
        Dim lst As New List(Of HardwareFullListItem)
        For i As Integer = 0 To lstHardware.Count - 1
            Dim lstH As New List(Of SysAdmin.WMI.ListItem)
            lstH = lstHardware(i)
            For j As Integer = 0 To lstH.Count - 1
                Dim itm As New HardwareFullListItem
                itm.DeviceType = PropertyName
                itm.DeviceName = lstH(0).Value
                itm.Name = lstH(j).Name
                itm.Value = lstH(j).Value
                lst.Add(itm)
            Next
        Next

        Return lst
    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.HardwareComputersReportDescription
        End Get
    End Property
    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.HardwareComputersReportName
        End Get
    End Property
    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "HardwareReport.rdlc"
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim params_ As New List(Of ReportParams)
        params_.Add(New ReportParams("ComputerName", My.Resources.Reports.ComputerNameLabel, ReportParams.ParamTypes.Textbox))
        Return params_
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.ComputersReports
        End Get
    End Property
End Class
