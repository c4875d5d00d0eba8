''' <summary>
''' Lists directory objects that have no mail attribute. Results runs five directory queries, for
''' computers, people, groups, contacts and print queues, and fills ManagementListItem rows through
''' the ADAttribute names on its properties. It then merges the rows, sorts them by Name, and cuts
''' them to five when the Extension check fails. Status and ResultDescription report the last
''' Results call, and the report declares no parameters.
''' </summary>
Public Class ManagementListItem
    <ActiveDirectory.ADAttribute("CN")> Public Property Name As String
    <ActiveDirectory.ADAttribute("Path")> Public Property Path As String
    <ActiveDirectory.ADAttribute("Guid")> Public Property Guid As String
    <ActiveDirectory.ADAttribute("description")> Public Property Description As String
    <ActiveDirectory.ADAttribute("type")> Public Property Type As String
    <ActiveDirectory.ADAttribute("DomainName")> Public Property DomainName As String
    Public Property Tag As Object
End Class

Public Class OthersNonEmailReport
    Implements SysAdmin.Extended.IReport

    Dim _ResultDescription As String
    ''' <summary>
    ''' Stays NotGenerated until a Results call completes. Results has no Try, so a failing query
    ''' leaves this unchanged and lets the exception reach the caller.
    ''' </summary>
    Dim _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.NotGenerated
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim lst As New List(Of ManagementListItem)
        ' Each filter combines an object class, a cn presence test and a negated mail test. Users
        ' are also restricted to objectCategory=person, and the last argument differs for each
        ' class.
        lst.AddRange(SysAdmin.ActiveDirectory.ADT(Of ManagementListItem).List(DomainName, "(&(objectClass=computer)(cn=*)(!mail=*))", "CN", "computer"))
        lst.AddRange(SysAdmin.ActiveDirectory.ADT(Of ManagementListItem).List(DomainName, "(&(objectClass=user)(objectCategory=person)(cn=*)(!mail=*))", "CN", "user"))
        lst.AddRange(SysAdmin.ActiveDirectory.ADT(Of ManagementListItem).List(DomainName, "(&(objectClass=group)(cn=*)(!mail=*))", "CN", "group"))
        lst.AddRange(SysAdmin.ActiveDirectory.ADT(Of ManagementListItem).List(DomainName, "(&(objectClass=contact)(cn=*)(!mail=*))", "CN", "contact"))
        lst.AddRange(SysAdmin.ActiveDirectory.ADT(Of ManagementListItem).List(DomainName, "(&(objectClass=printQueue)(cn=*)(!mail=*))", "CN", "printer"))

        ' Sorting happens before the limit below, so the five kept rows are the first five names
        ' across all classes, not the first few of each class.
        lst = lst.OrderBy(Function(t) t.Name).ToList

        Dim _extension As New SysAdmin.Extended.Extension
        If _extension.IsValid = False Then
            lst = lst.Select(Function(t) t).Take(5).ToList
        End If

        ' Description and status are set only after all five queries have returned.
        _ResultDescription = String.Concat(Description, " ", DomainName)
        _Status = SysAdmin.Extended.Reports.ReportStatuses.OK
        Return lst
    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.OthersNonEmailReportDescription
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.OthersNonEmailReportName
        End Get
    End Property

    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "OthersNonEMailReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        ' No parameters: Results uses only the domain name.
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

End Class
