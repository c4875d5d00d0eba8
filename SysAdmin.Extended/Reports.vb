''' <summary>
''' The reports of the SysAdmin.Extension part. That part references this one, so it is reached
''' by name when it lies beside the program.
''' </summary>
Public Class Reports

    ''' <summary>
    ''' Several names stand for one kind of report; names of one kind share one value.
    ''' </summary>
    Public Enum ReportTypes
        Computers = 0
        ComputersReports = 0
        Groups = 1
        GroupsReports = 1
        Users = 2
        UsersReports = 2
        AD = 2
        Inventory = 3
        Others = 4
    End Enum

    ''' <summary>
    ''' The state of a report: before a run, after a good run, after a failed one. Names of one
    ''' state share one value, so every report that ran well compares equal to OK.
    ''' </summary>
    Public Enum ReportStatuses
        none = 0
        Empty = 0
        Draft = 0
        ReportUnknownStatus = 0
        NotGenerated = 0
        OK = 1
        Ready = 1
        Completed = 1
        ReportGenerated = 1
        Success = 1
        [Error] = 2
        NotOK = 2
        DoesntReady = 2
    End Enum

    ''' <summary>
    ''' The SysAdmin.Extension reports of that type, or an empty list when the part is not installed.
    ''' </summary>
    Public Function GetList(ByVal DomainName As String, ByVal Type As ReportTypes) As List(Of IReport)
        If Not New Extension().IsInstalled Then Return New List(Of IReport)
        Dim exReports As Object = Reflection.Assembly.Load("SysAdmin.Extension").CreateInstance("SysAdmin.Extension.Reports")
        Return exReports.GetList(DomainName, Type)
    End Function

End Class
