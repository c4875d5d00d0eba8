' Maps a report category to the report objects available for it. GetList switches on the
' ReportTypes value and returns newly created IReport instances in a fixed order. A caller can
' then read each report's metadata and run its Results. New objects are built on every call, so
' the status and description held inside each report are never shared between two GetList calls.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Inventory
Imports SysAdmin.Extended
Imports SysAdmin.WMI

Public Class Reports
    ''' <summary>
    ''' Computers yields 4 reports, Groups 1, Users 5, Inventory 6 and Others 2. Any other
    ''' ReportTypes value matches no Case and returns an empty list, never Nothing.
    ''' </summary>
    Public Function GetList(ByVal DomainName As String, ByVal Type As SysAdmin.Extended.Reports.ReportTypes) As List(Of IReport)
        Dim reportList As New List(Of IReport)
        Select Case Type
            ' The enum is written with its full namespace because, inside this class, a bare
            ' Reports would bind to this class and not to SysAdmin.Extended.Reports.
            Case SysAdmin.Extended.Reports.ReportTypes.Computers
                reportList.Add(New ComputersCreationReport)
                reportList.Add(New ComputersManagersReport)
                reportList.Add(New ComputersOperatingSystemsReport)
                reportList.Add(New ComputersLastLogonReport)
            Case SysAdmin.Extended.Reports.ReportTypes.Groups
                reportList.Add(New GroupsCreationReport)
            Case SysAdmin.Extended.Reports.ReportTypes.Users
                reportList.Add(New UsersCreationReport)
                reportList.Add(New UsersHomeFoldersReport)
                reportList.Add(New UsersLogonScriptsReport)
                reportList.Add(New UsersProfilePathsReport)
                reportList.Add(New UsersPropertiesReport)
            Case SysAdmin.Extended.Reports.ReportTypes.Inventory
                reportList.Add(New SoftwareInventoryComputersReport)
                reportList.Add(New HardwareInventoryComputersReport)
                reportList.Add(New SoftwareSummaryReport)
                reportList.Add(New HardwareSummaryReport)
                reportList.Add(New SoftwareVerifyReport)
                reportList.Add(New HardwareVerifyReport)
            Case SysAdmin.Extended.Reports.ReportTypes.Others
                reportList.Add(New OthersNonEmailReport)
                reportList.Add(New OthersPrintersReport)
        End Select
        Return reportList
    End Function
End Class
