' Lists the installed software of one computer for the SoftwareReport.rdlc template. Params
' declares a single ComputerName text box, and Results reads it back by that same key. Results
' passes the name to Computers.SoftwareListWMI and returns its SoftwareListItem rows sorted by
' Name and then Version. On an exception the status becomes Error, and Results returns a list
' instead of letting the exception through.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

''' <summary>
''' One software row; every field is a string, including InstallDate and Version.
''' </summary>
Public Class SoftwareListItem
    Public Property Name As String
    Public Property Version As String
    Public Property Publisher As String
    Public Property InstallDate As String

End Class
Public Class SoftwareComputersReport
    Implements IReport

    Dim _ResultDescription As String
    Dim _Status As ReportStatuses = ReportStatuses.Ready
    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim cmpr As New Computers
        Dim lstS As New List(Of SoftwareListItem)
        Dim ComputerName As String = SysAdmin.Extended.Helper.GetValueFromParam("ComputerName", Param)
        _ResultDescription = String.Concat(Me.Description, " ", ComputerName)
        ' Assigned before the Try so that only the Catch can turn it into Error.
        _Status = ReportStatuses.Completed

        Try
            lstS = cmpr.SoftwareListWMI(ComputerName)
            ' Ordering uses string comparison, so under the same Name a Version of 10.0 sorts
            ' before 9.0.
            Return (From o In lstS Order By o.Name, o.Version).ToList
        Catch
            _Status = ReportStatuses.Error
        End Try

        ' Reached only after an exception. If SoftwareListWMI threw, lstS is still the empty list
        ' created above, so the result is empty.
        Return lstS.ToList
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

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim params_ As New List(Of ReportParams)
        params_.Add(New ReportParams("ComputerName", My.Resources.Reports.ComputerNameLabel, ReportParams.ParamTypes.Textbox))
        Return params_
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
