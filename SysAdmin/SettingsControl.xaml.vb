' Lets the user edit the settings groups, copies the edits into the shared settings fields and
' saves them through ConfigSettings. The host learns the outcome through VisibleChanged: False for
' cancel or back, and True only after a save. On load, the theme choice mirrors the current
' runtime theme, and the inventory tab appears only when the extension reports that it is
' installed.
Imports System.Windows.Controls
Imports Microsoft.Windows.Controls
Imports SysAdmin.Controls


Public Partial Class SettingsControl

    Public Event VisibleChanged(ByVal OK As Boolean)

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles CancelButton.Click
        RaiseEvent VisibleChanged(False)
    End Sub

    Private Sub SaveChangesButton_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles SaveChangesButton.Click
        ' A number field left empty or holding text stops the save before any setting changes.
        For Each box In {ManagementPage.txtGeneralSearchSizeLimit, ManagementPage.txtManagementComputersPerfomanceMonitorTimerInterval, ManagementPage.txtManagementCacheTimerInterval, DisplayPage.txtNotificationShowInterval}
            ' IsNumeric accepts decimals, so "2.5" passes, and CInt below turns it into 2 by
            ' rounding to the even number.
            If Not IsNumeric(box.Text) Then
                Notification.Show("Enter a number in each number field.", NotificationControl.Statuses.Warning)
                Exit Sub
            End If
        Next
        ' Every field is assigned in memory first, and the files are written only by Save below.
        ActiveDirectory.Settings.SearchSizeLimit = CInt(ManagementPage.txtGeneralSearchSizeLimit.Text)
        Management.Settings.ComputersPerfomanceMonitorTimerInterval = CInt(ManagementPage.txtManagementComputersPerfomanceMonitorTimerInterval.Text)
        Management.Settings.ManagementCacheTimerInterval = CInt(ManagementPage.txtManagementCacheTimerInterval.Text)
        Management.Settings.ManagementUsersDisplayNameFormat = ManagementPage.txtManagementUsersDisplayNameFormat.Text
        Management.Settings.ManagementUsersLoginPattern = ManagementPage.txtManagementUsersLoginPattern.Text
        Management.Settings.ManagementUsersLoginFormat = ManagementPage.txtManagementUsersLoginFormat.Text
        Management.Settings.ManagementUsersDefaultResetPassword = ManagementPage.txtManagementUsersDefaultResetPassword.Text
        Settings.NotificationInterval = CInt(DisplayPage.txtNotificationShowInterval.Text)
        Management.Settings.ManagementLoadListOnNavigate = ManagementPage.chkManagementShowListOnTabClick.IsChecked
        Reports.Settings.ShowReportDate = ReportsPage.chkShowReportDate.IsChecked
        Extended.Settings.InventoryPath = InventoryPage.txtInventoryPath.Text
        ' Both the runtime theme and Settings.Theme are set: Loaded reads the runtime value to
        ' pick the radio button, while Settings.Theme is the copy that gets saved.
        If (DisplayPage.LightTheme.IsChecked) Then
            Controls.modGlobal.SelectedTheme = ThemeType.LightTheme
            Settings.Theme = ThemeType.LightTheme
        Else
            Controls.modGlobal.SelectedTheme = ThemeType.DarkTheme
            Settings.Theme = ThemeType.DarkTheme
        End If
        ' A new ConfigSettings is created on each save, and its constructor recreates the folder
        ' if it is missing.
        Dim setting As New ConfigSettings()
        setting.Save()
        RaiseEvent VisibleChanged(True)
    End Sub

    Private Sub SettingsControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        If (Controls.modGlobal.SelectedTheme = ThemeType.LightTheme) Then
            DisplayPage.LightTheme.IsChecked = True
        Else
            DisplayPage.DarkTheme.IsChecked = True
        End If
        Dim extension As New Extended.Extension()
        If (extension.IsInstalled) Then
            Me.inventoryTab.Visibility = Windows.Visibility.Visible
        Else
            Me.inventoryTab.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Private Sub btnBack_Click() Handles btnBack.Click
        RaiseEvent VisibleChanged(False)
    End Sub

End Class
