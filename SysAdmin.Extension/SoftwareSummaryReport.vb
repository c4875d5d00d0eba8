''' <summary>
''' Combines the saved software inventories of a domain's computers, as known to the inventory
''' database, into one flat list. Results asks Inventory for the computer names and trims them to
''' five when the Extension check fails. It then loads each computer's saved "software" list and
''' appends its rows in order. No live query and no sorting take place.
''' </summary>
Public Class SoftwareSummaryReport
    Implements SysAdmin.Extended.IReport

    Dim _ResultDescription As String
    Dim _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.NotGenerated
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        ' Status is set to OK before any database work. There is no Try, so if a load throws, the
        ' exception reaches the caller while Status already reads OK.
        _ResultDescription = String.Concat(Description, " ", DomainName)
        _Status = SysAdmin.Extended.Reports.ReportStatuses.OK

        Dim _db As New SysAdmin.Inventory.Inventory
        Dim _lstComputers As New List(Of String)
        _lstComputers = _db.ListComputers(DomainName)

        Dim _extension As New SysAdmin.Extended.Extension
        ' The limit applies to computers, not rows: five computers can still yield any number of
        ' software rows.
        If _extension.IsValid = False Then
            _lstComputers = _lstComputers.Select(Function(t) t).Take(5).ToList
        End If

        Dim AllSoftwares As New List(Of SysAdmin.Extension.SoftwareListItem)
        For Each _computer As String In _lstComputers
            Dim lstSoftwares As New List(Of SysAdmin.Extension.SoftwareListItem)
            Dim _SoftwareDB As New SysAdmin.Inventory.InventoryDB(Of List(Of SoftwareListItem))
            ' Uses the same "software" key that SoftwareVerifyReport loads, so both reports read
            ' the same saved data.
            _SoftwareDB.Init(DomainName, _computer, "software")
            lstSoftwares = _SoftwareDB.Load
            ' Rows are appended in saved order, computer by computer, so the result is grouped by
            ' computer in the order ListComputers returned them.
            For i As Integer = 0 To lstSoftwares.Count - 1
                AllSoftwares.Add(lstSoftwares.Item(i))
            Next

        Next

        Return AllSoftwares
    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.SoftwareSummaryReportDescription
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.SoftwareSummaryReportName
        End Get
    End Property

    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "SoftwareSummaryReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        ' No parameters: every inventoried computer in the domain is included.
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

End Class
