Public Class SettingsTabPageDisplay

    Private Sub SettingsTabPageDisplay_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        txtNotificationShowInterval.Text = Settings.NotificationInterval
    End Sub

End Class
