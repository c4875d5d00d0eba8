''' <summary>
''' Copies stored values from ActiveDirectory.Settings and Management.Settings into this tab's text
''' boxes and checkbox. The handler is tied to both Initialized and Loaded, so it runs when the tab
''' is created and again each time it is loaded. Each run overwrites whatever the boxes hold with
''' the stored values.
''' </summary>
Public Class SettingsTabPageManagement

    Private Sub SettingsTabPageManagement_Loaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized, Me.Loaded
        txtGeneralSearchSizeLimit.Text = ActiveDirectory.Settings.SearchSizeLimit
        txtManagementComputersPerfomanceMonitorTimerInterval.Text = Management.Settings.ComputersPerfomanceMonitorTimerInterval
        txtManagementCacheTimerInterval.Text = Management.Settings.ManagementCacheTimerInterval
        txtManagementUsersDisplayNameFormat.Text = Management.Settings.ManagementUsersDisplayNameFormat
        txtManagementUsersLoginPattern.Text = Management.Settings.ManagementUsersLoginPattern
        txtManagementUsersLoginFormat.Text = Management.Settings.ManagementUsersLoginFormat
        txtManagementUsersDefaultResetPassword.Text = Management.Settings.ManagementUsersDefaultResetPassword
        chkManagementShowListOnTabClick.IsChecked = Management.Settings.ManagementLoadListOnNavigate
    End Sub

End Class
