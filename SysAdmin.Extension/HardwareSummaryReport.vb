' Summarises selected hardware across the inventoried computers of a domain, one row per device.
' Results stores the domain for LoadHardware and gets the computer names from
' Inventory.ListComputers, cutting them to five when Extension is not valid. For each computer it
' then loads every category whose label appears in the InventoryType parameter. LoadHardware reads
' the nested device lists from InventoryDB, and AddToList turns each device into one row carrying
' computer, category and device name. Status is set to Ready at the start, and nothing in Results
' changes it afterwards.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports
Imports SysAdmin.Inventory
Public Class HardwareSummaryReport
    Implements SysAdmin.Extended.IReport

    Private _ResultDescription As String

    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = ReportStatuses.Draft

    ''' <summary>
    ''' Shared by Results and LoadHardware; it holds the domain of the latest run.
    ''' </summary>
    Private _DomainName As String

    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        ' Stored here so that LoadHardware can reach the domain. It must be set before LoadHardware is
        ' called.
        _DomainName = DomainName
        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Ready
        Dim inv As New SysAdmin.Inventory.Inventory
        Dim _listOfComputers As New Generic.List(Of String)
        _listOfComputers = inv.ListComputers(DomainName)
        Dim ext As New SysAdmin.Extended.Extension
        ' Trimming happens before any loading, so at most five computers are read. For example, 30
        ' listed computers give data for the first 5 only.
        If Not ext.IsValid Then
            _listOfComputers = (From t In _listOfComputers Take 5).ToList
        End If

        Dim _return As New Generic.List(Of HardwareFullListItem)
        ' Matched by substring, so one value can select several categories. A value containing
        ' both Memory and USB loads both keys for each computer. String.Contains is ordinal, so
        ' case must match.
        Dim InventoryType As String = Helper.GetValueFromParam("InventoryType", Param)
        ' Rows come out grouped by computer and, within a computer, in the fixed category order
        ' below, whatever order InventoryType names them in.
        For z As Integer = 0 To _listOfComputers.Count - 1
            Dim comp As String = _listOfComputers(z)
            ' Each label is both the text matched in InventoryType and the DeviceType written to
            ' the rows. The second argument of LoadHardware is the storage key.
            If InventoryType.Contains("CD-ROM") Then
                _return = AddToList(_return, LoadHardware(comp, "cdrom"), "CD-ROM", comp)
            End If
            If InventoryType.Contains("Monitor") Then
                _return = AddToList(_return, LoadHardware(comp, "monitor"), "Monitor", comp)
            End If
            If InventoryType.Contains("Disk drives") Then
                _return = AddToList(_return, LoadHardware(comp, "diskdrives"), "Disk drives", comp)
            End If
            If InventoryType.Contains("IDE") Then
                _return = AddToList(_return, LoadHardware(comp, "ide"), "IDE", comp)
            End If
            If InventoryType.Contains("Keyboard") Then
                _return = AddToList(_return, LoadHardware(comp, "keyboard"), "Keyboard", comp)
            End If
            If InventoryType.Contains("Memory") Then
                _return = AddToList(_return, LoadHardware(comp, "memory"), "Memory", comp)
            End If
            If InventoryType.Contains("Motherboard") Then
                _return = AddToList(_return, LoadHardware(comp, "motherboard"), "Motherboard", comp)
            End If
            If InventoryType.Contains("Network adapter") Then
                _return = AddToList(_return, LoadHardware(comp, "networkadapter"), "Network adapter", comp)
            End If
            ' Operating system appears only in this report; the single-computer inventory report
            ' has no such category.
            If InventoryType.Contains("Operating system") Then
                _return = AddToList(_return, LoadHardware(comp, "operatingsystem"), "Operating system", comp)
            End If
            If InventoryType.Contains("BIOS") Then
                _return = AddToList(_return, LoadHardware(comp, "bios"), "BIOS", comp)
            End If
            If InventoryType.Contains("Pointing devices") Then
                _return = AddToList(_return, LoadHardware(comp, "pointing"), "Pointing devices", comp)
            End If
            If InventoryType.Contains("Processor") Then
                _return = AddToList(_return, LoadHardware(comp, "processor"), "Processor", comp)
            End If
            If InventoryType.Contains("Sounds") Then
                _return = AddToList(_return, LoadHardware(comp, "sounds"), "Sounds", comp)
            End If
            If InventoryType.Contains("USB") Then
                _return = AddToList(_return, LoadHardware(comp, "usb"), "USB", comp)
            End If
            If InventoryType.Contains("Video") Then
                _return = AddToList(_return, LoadHardware(comp, "video"), "Video", comp)
            End If
            If InventoryType.Contains("Printers") Then
                _return = AddToList(_return, LoadHardware(comp, "printer"), "Printers", comp)
            End If
        Next


        Return _return

    End Function

    ''' <summary>
    ''' Init must come before Load. The domain comes from _DomainName set in Results, so calling
    ''' this before Results would pass Nothing.
    ''' </summary>
    Private Function LoadHardware(ByVal ComputerName As String, ByVal PropertyName As String) As Generic.List(Of Generic.List(Of HardwareListItem))
        Dim al As New Generic.List(Of Generic.List(Of HardwareListItem))
        Dim invDB As New InventoryDB(Of Generic.List(Of Generic.List(Of HardwareListItem)))
        invDB.Init(_DomainName, ComputerName, PropertyName)
        al = invDB.Load
        Return al
    End Function


    ''' <summary>
    ''' Adds one row per device, not per property: each device list gives only its first entry's
    ''' value as DeviceName, so two processors give two Processor rows. The list passed in is
    ''' appended to and returned, so the caller's reassignment keeps the same list.
    ''' </summary>
    Private Function AddToList(ByVal lst As Generic.List(Of HardwareFullListItem), ByVal lstHardware As Generic.List(Of Generic.List(Of HardwareListItem)), ByVal PropertyName As String, ByVal ComputerName As String) As Generic.List(Of HardwareFullListItem)
        For z As Integer = 0 To lstHardware.Count - 1
            Dim sublist As New Generic.List(Of HardwareListItem)
            sublist = lstHardware(z)
            Dim item As New HardwareFullListItem
            item.ComputerName = ComputerName
            item.DeviceType = PropertyName
            item.DeviceName = sublist(0).Value
            lst.Add(item)
        Next
        Return lst
    End Function

    ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.HardwareSummaryReportDescription
        End Get
    End Property

    ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.HardwareSummaryReportName
        End Get
    End Property

    ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "HardwareSummaryReport.rdlc"
        End Get
    End Property

    ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim al As New Generic.List(Of ReportParams)
        ' The label is a literal, unlike the resource-based ComputerName label in the inventory
        ' report. The key InventoryType is what Results reads.
        al.Add(New ReportParams("InventoryType", "Inventory types", ReportParams.ParamTypes.InventoryTypes))
        Return al
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function
End Class
