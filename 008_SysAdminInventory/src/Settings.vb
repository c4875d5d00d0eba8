Public Class Settings

    Implements Extended.ISettings

    Public Property InventoryPath() As String Implements Extended.ISettings.InventoryPath
        Get
            Return _InventoryPath
        End Get
        Set(ByVal value As String)
            _InventoryPath = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults under the all-users public documents folder, so every account on the machine shares
    ''' it.
    ''' </summary>
    Private _InventoryPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\SeltaZo\SysAdmin"
End Class
