' Produces a detailed hardware listing for one computer from stored inventory data. Results reads
' the ComputerName parameter declared by Params and strips the domain suffix. For each of fifteen
' device categories it loads nested lists through GetList and flattens them with ToFullList into
' HardwareFullListItem rows labelled with the category. GetList wraps InventoryDB, calling Init
' with domain, computer and key before Load. Status becomes Ready at the start of a run and drops
' to DoesntReady if any load or flatten step throws.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports
Imports SysAdmin.WMI
Imports SysAdmin.Inventory
Public Class HardwareInventoryComputersReport
    Implements SysAdmin.Extended.IReport

    Private _ResultDescription As String

    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = ReportStatuses.Draft

    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim al As New Generic.List(Of HardwareFullListItem)
        ' The key must match the name declared in Params.
        Dim ComputerName As String = Helper.GetValueFromParam("ComputerName", Param)
        ' The description uses the name as entered, before the domain suffix is removed.
        _ResultDescription = Description & " " & ComputerName
        _Status = ReportStatuses.Ready
        ' Categories are appended in this fixed order. Rows added before a failure stay in the
        ' returned list.
        Try
            ' Removing "." plus the domain turns a qualified name into the short name, e.g.
            ' PC01.corp.local in domain corp.local becomes PC01; Replace drops that text wherever
            ' it occurs, and a name without it passes unchanged. The third argument of GetList is
            ' the storage key, and the second argument of ToFullList is the DeviceType label.
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "cdrom"), "CD-ROM"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "monitor"), "Monitor"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "diskdrives"), "Disk drives"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "ide"), "IDE"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "keyboard"), "Keyboard"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "memory"), "Memory"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "motherboard"), "Motherboard"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "networkadapter"), "Network adapter"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "bios"), "BIOS"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "pointing"), "Pointing devices"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "processor"), "Processor"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "sounds"), "Sounds"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "usb"), "USB"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "video"), "Video"))
            al.AddRange(ToFullList(GetList(DomainName, ComputerName.Replace("." & DomainName, ""), "printer"), "Printers"))

        Catch
            ' The error itself is discarded. It shows only through Status, and the partial list is
            ' still returned.
            _Status = ReportStatuses.DoesntReady
        End Try
        Return al
    End Function

    ''' <summary>
    ''' Turns each device's list of name/value entries into one row per entry, and every row of a
    ''' device takes DeviceName from that device's first entry. For example, entries (Caption, Intel
    ''' X) and (Speed, 3000) give two rows, both named Intel X. An empty device list adds no rows,
    ''' because the inner loop never runs and sublist(0) is not read. ComputerName stays unset.
    ''' </summary>
    Private Function ToFullList(ByVal lstHardware As Generic.List(Of Generic.List(Of SysAdmin.Inventory.HardwareListItem)), ByVal PropertyName As String) As Generic.List(Of HardwareFullListItem)
        Dim ReturnList As New Generic.List(Of HardwareFullListItem)
        For z As Integer = 0 To lstHardware.Count - 1
            Dim sublist As New Generic.List(Of SysAdmin.Inventory.HardwareListItem)
            sublist = lstHardware(z)
            For y As Integer = 0 To sublist.Count - 1
                Dim item As New HardwareFullListItem
                item.DeviceType = PropertyName
                item.DeviceName = sublist(0).Value
                item.Name = sublist(y).Name
                item.Value = sublist(y).Value
                ReturnList.Add(item)
            Next
        Next
        Return ReturnList
    End Function

    ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.HardwareComputersReportDescription
        End Get
    End Property

    ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.HardwareComputersReportName
        End Get
    End Property

    ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "HardwareReport.rdlc"
        End Get
    End Property

    ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim al As New Generic.List(Of ReportParams)
        ' The single free-text parameter, whose key ComputerName is what Results looks up.
        al.Add(New ReportParams("ComputerName", My.Resources.Reports.ComputerNameLabel, ReportParams.ParamTypes.Text))
        Return al
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

    ''' <summary>
    ''' Init must run before Load so that InventoryDB has the domain, computer and key to read. The
    ''' list created first is replaced by what Load returns.
    ''' </summary>
    Private Function GetList(ByVal DomainName As String, ByVal ComputerName As String, ByVal [Type] As String) As Generic.List(Of Generic.List(Of SysAdmin.Inventory.HardwareListItem))
        Dim al As New Generic.List(Of Generic.List(Of SysAdmin.Inventory.HardwareListItem))
        Dim invDB As New InventoryDB(Of Generic.List(Of Generic.List(Of SysAdmin.Inventory.HardwareListItem)))
        invDB.Init(DomainName, ComputerName, [Type])
        al = invDB.Load
        Return al
    End Function
End Class
