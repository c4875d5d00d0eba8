''' <summary>
''' Lists the saved software inventory of one computer. It reads only the stored data and does not
''' query the computer.
''' </summary>
Public Class SoftwareInventoryComputersReport
    Implements SysAdmin.Extended.IReport

    ''' <summary>
    ''' Set on every Results call; until then ResultDescription returns Nothing.
    ''' </summary>
    Dim _ResultDescription As String
    ''' <summary>
    ''' Stays NotGenerated until Results runs, so read Status only after calling Results.
    ''' </summary>
    Dim _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.NotGenerated
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results

        ' Declared before the Try so that the Catch can still return it. If Load succeeds but
        ' sorting fails, the Catch returns the loaded rows unsorted.
        Dim LstSoftwares As New List(Of SoftwareListItem)

        Dim _CompName As String = SysAdmin.Extended.Helper.GetValueFromParam("ComputerName", Param)
        ' The description keeps the name as entered, for example "pc1.corp.local", while the store
        ' below is opened with the short name.
        _ResultDescription = String.Concat(Description, " ", _CompName)
        ' Set to OK before any work is done; the Catch is the only place that lowers it to NotOK.
        _Status = SysAdmin.Extended.Reports.ReportStatuses.OK
        Dim _Software As IList
        Try

            Dim _SoftwareDB As New SysAdmin.Inventory.InventoryDB(Of List(Of SoftwareListItem))
            ' The suffix is removed as in the other computer reports, so "pc1.corp.local" opens
            ' the store for "pc1".
            _SoftwareDB.Init(DomainName, _CompName.Replace(String.Concat(".", DomainName), ""), "software")
            LstSoftwares = _SoftwareDB.Load

            ' Version is compared as a string, so "10.0" sorts before "9.0".
            Dim SoftwaresSorted = LstSoftwares.OrderBy(Function(o) o.Name).ThenBy(Function(o) o.Version)
            ' OrderBy is deferred, so ToList is what runs the sort. Calling it inside the Try
            ' means a sort failure is caught and gives NotOK.
            _Software = SoftwaresSorted.ToList
        Catch
            _Status = SysAdmin.Extended.Reports.ReportStatuses.NotOK
            ' If the load failed, this is the initial empty list.
            _Software = LstSoftwares.ToList
        End Try


        Return _Software
    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.SoftwareComputersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.SoftwareComputersReportName
        End Get
    End Property

    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "SoftwareReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim _params As New List(Of SysAdmin.Extended.ReportParams)
        ' The key "ComputerName" must match the key that Results passes to GetValueFromParam, or
        ' the computer name will not be found.
        _params.Add(New SysAdmin.Extended.ReportParams("ComputerName", My.Resources.Reports.ComputerNameLabel, SysAdmin.Extended.ReportParams.ParamTypes.Text))
        Return _params
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

End Class
