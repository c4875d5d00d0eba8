Public Class SettingsTabPageInventory

    Private Sub SettingsTabPageInventory_Loaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized, Me.Loaded
        Dim ExtSettings As New Extended.Settings

        txtInventoryPath.Text = ExtSettings.InventoryPath.ToString
    End Sub

End Class
