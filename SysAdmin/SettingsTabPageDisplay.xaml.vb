''' <summary>
''' Copies Settings.NotificationInterval into the interval text box on both initialization and load.
''' </summary>
Public Class SettingsTabPageDisplay

    Private Sub SettingsTabPageDisplay_Loaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized, Me.Loaded
        txtNotificationShowInterval.Text = Settings.NotificationInterval
    End Sub

End Class
