' Stands in for Microsoft.Reporting.WinForms (Microsoft Report Viewer): the local report that a
' ReportViewer shows, i.e. its RDLC template path, data sources and parameter values.

Public Class LocalReport
    Public ReadOnly Property DataSources As New System.Collections.ObjectModel.Collection(Of ReportDataSource)
    Public Property ReportPath As String
    Friend ReadOnly Parameters As New Dictionary(Of String, String)

    Public Sub SetParameters(ByVal parameter As ReportParameter)
        Parameters(parameter.Name) = parameter.Values(0)
    End Sub
End Class

Public Class ReportDataSource
    Public Property Name As String
    Public Property Value As Object
End Class

Public Class ReportParameter
    Public Sub New(ByVal name As String, ByVal value As String)
        Me.Name = name
        Values.Add(value)
    End Sub
    Public Property Name As String
    Public ReadOnly Property Values As New System.Collections.Specialized.StringCollection
End Class

Public Enum DisplayMode
    Normal
    PrintLayout
End Enum

Public Enum ZoomMode
    FullPage
    PageWidth
    Percent
End Enum
