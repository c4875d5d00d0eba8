' Builds a per-computer hardware change report by comparing what a live Hardware object reports
' now with the hardware lists saved earlier in the inventory database. Results resets the shared
' lstHardware field and then runs CompareHardware once per hardware category. Each call appends
' Deleted rows for saved entries that have no current match, and Installed rows for current
' entries that have no saved match. The gathered rows are sorted and returned, and Status and
' ResultDescription describe the most recent Results call.
Imports SysAdmin.Inventory

Public Class HardwareVerifyReport
    Implements SysAdmin.Extended.IReport

    Dim _ResultDescription As String
    ''' <summary>
    ''' Starts as NotGenerated, so a caller asking before any Results call can tell nothing has run;
    ''' Results sets it to OK up front and to NotOK if any step in its Try throws.
    ''' </summary>
    Dim _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.NotGenerated

    ''' <summary>
    ''' Row buffer shared by Results and CompareHardware. Every CompareHardware call appends to it,
    ''' so Results must replace it before the first category or old rows would carry over.
    ''' </summary>
    Dim lstHardware As New List(Of HardwareVerifyListItem)

    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results

        ' The description keeps the name as entered, before the domain suffix is stripped below.
        Dim _CompName As String = SysAdmin.Extended.Helper.GetValueFromParam("ComputerName", Param)
        _ResultDescription = String.Concat(Description, " ", _CompName)
        _Status = SysAdmin.Extended.Reports.ReportStatuses.OK
        lstHardware = New List(Of HardwareVerifyListItem)

        Dim LstHardwares As IList


        Try
            ' Strips ".domain" so Hardware and InventoryDB both receive the short name; for
            ' example "pc01.corp.local" in domain "corp.local" becomes "pc01". Replace removes
            ' every occurrence, not only a trailing one.
            _CompName = _CompName.Replace(String.Concat(".", DomainName), "")

            Dim _hardware As New Hardware(DomainName, _CompName)

            ' Categories are compared one after another in this order. A failure in any of them
            ' jumps to the Catch, so the later categories are skipped.
            CompareHardware(DomainName, _CompName, _hardware, "cdrom")
            CompareHardware(DomainName, _CompName, _hardware, "monitor")
            CompareHardware(DomainName, _CompName, _hardware, "diskdrives")
            CompareHardware(DomainName, _CompName, _hardware, "ide")
            CompareHardware(DomainName, _CompName, _hardware, "keyboard")
            CompareHardware(DomainName, _CompName, _hardware, "memory")
            CompareHardware(DomainName, _CompName, _hardware, "motherboard")
            CompareHardware(DomainName, _CompName, _hardware, "networkadapter")
            CompareHardware(DomainName, _CompName, _hardware, "operatingsystem")
            CompareHardware(DomainName, _CompName, _hardware, "bios")
            CompareHardware(DomainName, _CompName, _hardware, "pointing")
            CompareHardware(DomainName, _CompName, _hardware, "processor")
            CompareHardware(DomainName, _CompName, _hardware, "sounds")
            CompareHardware(DomainName, _CompName, _hardware, "usb")
            CompareHardware(DomainName, _CompName, _hardware, "video")
            CompareHardware(DomainName, _CompName, _hardware, "printer")

            ' All rows share one ComputerName, so this in effect orders by Type. OrderBy is
            ' stable, so within a type the Deleted rows stay ahead of the Installed ones.
            LstHardwares = lstHardware.OrderBy(Function(o) o.ComputerName).ThenBy(Function(o) o.Type).ToList

        Catch
            ' Whatever rows were gathered before the exception are returned unsorted.
            _Status = SysAdmin.Extended.Reports.ReportStatuses.NotOK
            LstHardwares = lstHardware.ToList
        End Try

        Return LstHardwares
    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.HardwareVerifyReportDescription
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.HardwareVerifyReportName
        End Get
    End Property

    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "HardwareVerifyReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim _params As New List(Of SysAdmin.Extended.ReportParams)
        ' Declares the single ComputerName text parameter that Results reads back through
        ' GetValueFromParam.
        _params.Add(New SysAdmin.Extended.ReportParams("ComputerName", My.Resources.Reports.ComputerNameLabel, SysAdmin.Extended.ReportParams.ParamTypes.Text))
        Return _params
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

    ''' <summary>
    ''' Diffs one category. Each entry is a list of HardwareListItem, and its first item's Value
    ''' serves as the entry's identity. An entry with no items makes Item(0) throw, which ends the
    ''' whole report as NotOK.
    ''' </summary>
    Private Sub CompareHardware(ByVal DomainName As String, ByVal Computername As String, ByVal hard As SysAdmin.Inventory.Hardware, ByVal PropertyName As String)
        Dim lstHwCurrent As List(Of List(Of SysAdmin.Inventory.HardwareListItem)) = New List(Of List(Of SysAdmin.Inventory.HardwareListItem))
        lstHwCurrent = hard.Properties(PropertyName)

        'lets load the saved hardware
        Dim lstHwSaved As New List(Of List(Of HardwareListItem))
        Dim _hardwareDB As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        ' The saved list is keyed by domain, computer and the same category name that was passed
        ' to Properties.
        _hardwareDB.Init(DomainName, Computername, PropertyName)
        lstHwSaved = _hardwareDB.Load()

        Dim savedhardwareName As String
        ' Both loops run backwards so RemoveAt never shifts an index still to be visited, and Exit
        ' For lets each saved entry cancel at most one current entry, pairing duplicates one to
        ' one. Example: with saved [A, B] and current [B, C], B matches and both copies are
        ' removed, leaving Deleted A and Installed C.
        For i As Integer = lstHwSaved.Count - 1 To 0 Step -1
            savedhardwareName = lstHwSaved.Item(i).Item(0).Value
            For j As Integer = lstHwCurrent.Count - 1 To 0 Step -1
                Dim currenthardwareName As String
                currenthardwareName = lstHwCurrent.Item(j).Item(0).Value
                If savedhardwareName = currenthardwareName Then
                    lstHwCurrent.RemoveAt(j)
                    lstHwSaved.RemoveAt(i)
                    Exit For
                End If
            Next
        Next
        ' Saved entries left over here are no longer reported by the machine.
        If lstHwSaved.Count > 0 Then
            For Each hwSaved As List(Of HardwareListItem) In lstHwSaved
                Dim item As New HardwareVerifyListItem
                item.ComputerName = Computername
                item.Type = PropertyName
                item.Value = hwSaved.Item(0).Value
                item.Action = "Deleted"
                lstHardware.Add(item)
            Next
        End If

        ' Current entries left over here were not in the saved list.
        If lstHwCurrent.Count > 0 Then
            For Each hwCurrent As List(Of SysAdmin.Inventory.HardwareListItem) In lstHwCurrent
                Dim item As New HardwareVerifyListItem
                item.ComputerName = Computername
                item.Type = PropertyName
                item.Value = hwCurrent.Item(0).Value
                item.Action = "Installed"
                lstHardware.Add(item)
            Next
        End If

    End Sub
End Class
