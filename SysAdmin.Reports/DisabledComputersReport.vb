' Lists the disabled computer accounts of a domain as ComputerItem rows for the
' ComputersReport.rdlc template. Results sends one LDAP query through ADT(Of ComputerItem).List
' and returns its list unchanged. It also stores the description text plus the domain name and
' sets the status to Completed, and ResultDescription and Status return those values. Params
' returns Nothing because nothing beyond the domain is needed.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

Public Class DisabledComputersReport
    Implements IReport

    Dim _ResultDescription As String
    ''' <summary>
    ''' Changed only by Results, and only after the query returns.
    ''' </summary>
    Dim _Status As ReportStatuses = ReportStatuses.Ready
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim cD As New List(Of ComputerItem)
        ' 1.2.840.113556.1.4.803 is the LDAP bitwise-AND matching rule, which holds when every bit
        ' of the given value is set in the attribute. 2 is the ACCOUNTDISABLE bit of
        ' userAccountControl. So a value of 4098 (4096 + 2) matches, while 4096 alone does not.
        cD = ADT(Of ComputerItem).List(DomainName, "(&(objectCategory=computer)(userAccountControl:1.2.840.113556.1.4.803:=2))", "CN", "computer")

        _ResultDescription = String.Concat(Me.Description, " ", DomainName)

        _Status = ReportStatuses.Completed

        Return cD
    End Function
    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.DisabledComputersReportDescription
        End Get
    End Property
    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.DisabledComputersReportName
        End Get
    End Property
    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "ComputersReport.rdlc"
        End Get
    End Property
    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Return Nothing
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
