' Builds the report of the domain's computers with their last logon times, which
' ComputerItem.LastLogon turns from file times into local dates. Results runs ADT(Of
' ComputerItem).List for (objectCategory=computer), records the description and the Ready status,
' and keeps only five rows when the licence check fails. Status and ResultDescription echo the
' last call; a fresh instance reports Draft and Nothing.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

''' <summary>
''' Lists every computer in the domain with its last logon time, like ComputersManagersReport.
''' </summary>
Public Class ComputersLastLogonReport
    Implements SysAdmin.Extended.IReport

    Private _ResultDescription As String

    ''' <summary>
    ''' Draft has the value 0, the same as none, Empty and NotGenerated.
    ''' </summary>
    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = ReportStatuses.Draft

    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim Computers As New Generic.List(Of ComputerItem)
        Computers = ADT(Of ComputerItem).List(DomainName, "(objectCategory=computer)", "CN", "computer")
        ' A query that throws skips these assignments, leaving the previous description and status
        ' in place.
        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Ready
        Dim ext As New SysAdmin.Extended.Extension
        ' Without a valid licence only the first five computers are returned, in query order.
        If Not ext.IsValid Then
            ' IsValid contacts the licence server on each run; a list shorter than five passes
            ' through whole.
            Computers = (From r In Computers Take 5).ToList
        End If
        Return Computers
    End Function

    ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.ComputersLastLogonReportDescription
        End Get
    End Property

    ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.ComputersLastLogonReportName
        End Get
    End Property

    ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "ComputersLastLogonReport.rdlc"
        End Get
    End Property

    ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        ' Returns Nothing, so callers find no parameters to ask for.
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function
End Class
