''' <summary>
''' Passes InventoryPath straight through to Extended.Settings, so every new Settings instance reads
''' and writes one shared value.
''' </summary>
Public Class Settings

    Implements Extended.ISettings

    Public Property InventoryPath() As String Implements Extended.ISettings.InventoryPath
        Get
            Return Extended.Settings.InventoryPath
        End Get
        Set(ByVal value As String)
            Extended.Settings.InventoryPath = value
        End Set
    End Property
End Class
