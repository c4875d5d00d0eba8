''' <summary>
''' Holds one shared flag, ShowReportDate, which defaults to True for the whole process.
''' </summary>
Public Class Settings
    Public Shared ShowReportDate As Boolean = True
End Class
