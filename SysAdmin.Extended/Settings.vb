''' <summary>
''' The inventory settings. ConfigSettings saves and loads the shared fields to inventory.config,
''' and SysAdmin.Inventory's Settings reads and writes InventoryPath here.
''' </summary>
Public Class Settings

    ''' <summary>
    ''' Defaults under the all-users public documents folder, so every account on the machine shares
    ''' it.
    ''' </summary>
    Public Shared InventoryPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\SeltaZo\SysAdmin"

End Class
