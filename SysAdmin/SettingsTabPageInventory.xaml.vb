''' <summary>
''' Shows Extended.Settings.InventoryPath in the path text box on both initialization and load.
''' </summary>
Public Class SettingsTabPageInventory

    Private Sub SettingsTabPageInventory_Loaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized, Me.Loaded
        txtInventoryPath.Text = Extended.Settings.InventoryPath
    End Sub

End Class
