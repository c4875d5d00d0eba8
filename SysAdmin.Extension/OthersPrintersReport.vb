''' <summary>
''' Lists a domain's print queues that have no mail attribute. One directory query fills
''' PrinterProperties rows, which are sorted by Name and cut to five rows when the Extension check
''' fails. Status and ResultDescription reflect the last Results call, and no parameters are
''' declared.
''' </summary>
Public Class OthersPrintersReport
    Implements SysAdmin.Extended.IReport

    Dim _ResultDescription As String
    ''' <summary>
    ''' Remains NotGenerated until Results finishes. Results has no Try, so a failing query leaves
    ''' this as it was and the exception propagates.
    ''' </summary>
    Dim _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.NotGenerated
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results

        Dim lst As New List(Of PrinterProperties)
        lst.AddRange(SysAdmin.ActiveDirectory.ADT(Of PrinterProperties).List(DomainName, "(&(objectClass=printQueue)(cn=*)(!mail=*))", "CN", "printer"))

        ' Sorted first so that the five-row limit keeps the alphabetically first printers.
        lst = lst.OrderBy(Function(t) t.Name).ToList
        Dim _extension As New SysAdmin.Extended.Extension
        If _extension.IsValid = False Then
            lst = lst.Select(Function(t) t).Take(5).ToList
        End If


        ' Only reached after the query and the sort have succeeded.
        _ResultDescription = String.Concat(Description, " ", DomainName)
        _Status = SysAdmin.Extended.Reports.ReportStatuses.OK

        Return lst

    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.OthersPrintersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.OthersPrintersReportName
        End Get
    End Property

    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "OthersPrintersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        ' Nothing is returned because the report needs no input beyond the domain.
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

End Class
