' Gathers the reports offered for one category of domain objects. GetList first adds the built-in
' reports for the chosen ReportTypes value in a fixed order. It then appends whatever the
' SysAdmin.Extended reports return for the same domain and type. Last, it checks the extension:
' when the extension is installed but not valid, a trial warning goes to the notification bar. The
' list is returned in every case, with the built-in reports first.
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

Public Class Reports
    Public Function GetList(ByVal DomainName As String, ByVal Type As ReportTypes) As List(Of IReport)
        Dim lstR As New List(Of IReport)

        ' Any other ReportTypes value adds no built-in reports, so the list holds only what the
        ' extension supplies.
        Select Case Type
            Case ReportTypes.ComputersReports
                lstR.Add(New AllComputersReport)
                lstR.Add(New ControllersComputersReport)
                lstR.Add(New DisabledComputersReport)
                lstR.Add(New ServersComputersReport)
                lstR.Add(New SoftwareComputersReport)
                lstR.Add(New HardwareComputersReport)
            Case ReportTypes.GroupsReports
                lstR.Add(New AllGroupsReport)
                lstR.Add(New GlobalSecurityGroupsReport)
                lstR.Add(New DomainSecurityGroupsReport)
                lstR.Add(New UniversalSecurityGroupsReport)
                lstR.Add(New GlobalDistributionGroupsReport)
            Case ReportTypes.UsersReports
                lstR.Add(New AllUsersReport)
                lstR.Add(New DisabledUsersReport)
                lstR.Add(New LockedUsersReport)
                lstR.Add(New ChangePasswordNextLogonUsersReport)
                lstR.Add(New PasswordNeverExpireUsersReport)
        End Select

        Dim exReports As New SysAdmin.Extended.Reports
        Try
            ' Any exception from the extension is swallowed, so a missing or failing extension
            ' still leaves the built-in reports.
            lstR.AddRange(exReports.GetList(DomainName, Type))
        Catch
        End Try

        Dim upd As New SysAdmin.Extended.Extension
        If upd.IsInstalled Then
            If (Not upd.IsValid) Then
                ShowTrialMessage()
            End If
        End If

        Return lstR
    End Function

    ' Apart from GetList, so that GetList runs where the WPF notification bar cannot load (Mono).
    Private Sub ShowTrialMessage()
        SysAdmin.Controls.modGlobal.Notification.Show(My.Resources.Resource.TrialMessage, SysAdmin.Controls.NotificationControl.Statuses.Warning)
    End Sub
End Class
