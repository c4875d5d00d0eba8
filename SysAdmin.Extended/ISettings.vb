''' <summary>
''' Exposes InventoryPath, the inventory folder, as a read-write property.
''' </summary>
Public Interface ISettings
    Property InventoryPath As String
End Interface
