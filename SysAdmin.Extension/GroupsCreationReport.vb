Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

Public Class GroupsCreationReport
    Implements SysAdmin.Extended.IReport

    Private _ResultDescription As String

    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = ReportStatuses.Draft

    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim Groups As New Generic.List(Of GroupItem)
        Groups = ADT(Of GroupItem).List(DomainName, "(objectCategory=group)", "CN", "group")
        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Ready
        Dim ext As New SysAdmin.Extended.Extension
        ' Take keeps query order, so 12 groups give the first 5 and 3 groups give all 3.
        If Not ext.IsValid Then
            Groups = (From t In Groups Take 5).ToList
        End If
        Return Groups
    End Function

    ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.GroupsCreationReportDescription
        End Get
    End Property

    ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.GroupsCreationReportName
        End Get
    End Property

    ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "GroupsCreationReport.rdlc"
        End Get
    End Property

    ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            ' Groups, whereas the computer and hardware reports here return Computers.
            Return ReportTypes.Groups
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        ' No parameters are declared, so Param is not read.
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function
End Class
