''' <summary>
''' One report: its parameters, how it is run and the state of its last run.
''' </summary>
Public Interface IReport
    ReadOnly Property Name As String
    ReadOnly Property Description As String
    ReadOnly Property Template As String
    ReadOnly Property Type As Reports.ReportTypes
    Function Params() As List(Of ReportParams)
    Function Results(ByVal DomainName As String, ByVal Param As List(Of ReportParams)) As System.Collections.IList
    Function ResultDescription() As String
    Function Status() As Reports.ReportStatuses
End Interface
