Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

Public Class ServersComputersReport
    Implements IReport

    Dim _ResultDescription As String
    ''' <summary>
    ''' Changed only by Results, after its query has returned.
    ''' </summary>
    Dim _Status As ReportStatuses = ReportStatuses.Ready
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim cS As New List(Of ComputerItem)
        ' The value has no leading wildcard, so operatingSystem must start with Windows and
        ' contain Server later on. An entry such as Windows Server Standard matches, while a
        ' client Windows edition or a computer with no operatingSystem value does not.
        cS = ADT(Of ComputerItem).List(DomainName, "(&(objectCategory=computer)(operatingSystem=Windows*Server*))", "CN", "computer")

        _ResultDescription = String.Concat(Me.Description, " ", DomainName)

        _Status = ReportStatuses.Completed

        Return cS
    End Function
    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.ServersComputersReportDescription
        End Get
    End Property
    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.ServersComputersReportName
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
