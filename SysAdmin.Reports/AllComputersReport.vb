' Builds a report of every computer object in a domain. Results queries the directory with the
' LDAP filter (objectCategory=computer) and returns ComputerItem rows. It then records a
' description and an OK status, which the caller reads afterwards through ResultDescription and
' Status.
Imports SysAdmin.ActiveDirectory

Public Class AllComputersReport
    Implements Extended.IReport
    Private _ResultDescription As String
    ''' <summary>
    ''' Starts as Empty and becomes OK only once the directory query in Results has returned; if
    ''' that query throws, the status from the last successful run, or Empty, remains.
    ''' </summary>
    Private _Status As Extended.Reports.ReportStatuses = Extended.Reports.ReportStatuses.Empty
    Public Function Results(ByVal DomainName As String, Param As System.Collections.Generic.List(Of Extended.ReportParams)) As System.Collections.IList Implements Extended.IReport.Results
        Dim ComputerList As New System.Collections.Generic.List(Of ComputerItem)
        ComputerList = ADT(Of ComputerItem).List(DomainName, "(objectCategory=computer)", "CN", "computer")
        ' Stays Nothing until Results has run once, so ResultDescription returns Nothing before
        ' the first run.
        _ResultDescription = Me.Description & " " & DomainName
        _Status = Extended.Reports.ReportStatuses.OK
        Return ComputerList
    End Function

    Public ReadOnly Property Description As String Implements Extended.IReport.Description
        Get
            Return My.Resources.Reports.AllComputersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Extended.IReport.Name
        Get
            Return My.Resources.Reports.AllComputersReportName
        End Get
    End Property

    Public ReadOnly Property Template As String Implements Extended.IReport.Template
        Get
            Return "ComputersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As Extended.Reports.ReportTypes Implements Extended.IReport.Type
        Get
            Return Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    ''' <summary>
    ''' Returning Nothing rather than an empty list is what the preview control tests for, showing
    ''' its no-parameters label instead of an input form.
    ''' </summary>
    Public Function Params() As System.Collections.Generic.List(Of Extended.ReportParams) Implements Extended.IReport.Params
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As Extended.Reports.ReportStatuses Implements Extended.IReport.Status
        Return _Status
    End Function
End Class
