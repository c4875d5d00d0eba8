Public Class SettingsTabPageInventory

    Private Sub SettingsTabPageDisplay_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Dim ExtSettings As New Extended.Settings

        txtInventoryPath.Text = ExtSettings.InventoryPath.ToString
    End Sub

End Class
