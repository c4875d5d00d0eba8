''' <summary>
''' The screens of the SysAdmin.Inventory part. That part references this one, so its screens are
''' created by name.
''' </summary>
Public Class Inventory

    Public ReadOnly Property ScanControl As IScanControl
        Get
            Return Create("SysAdmin.Inventory.ScanControl")
        End Get
    End Property

    Public ReadOnly Property ComputerControl As IComputerControl
        Get
            Return Create("SysAdmin.Inventory.ComputerControl")
        End Get
    End Property

    Public ReadOnly Property InventoriesControl As IInventoriesControl
        Get
            Return Create("SysAdmin.Inventory.InventoriesControl")
        End Get
    End Property

    Private Function Create(ByVal TypeName As String) As Object
        Return Reflection.Assembly.Load("SysAdmin.Inventory").CreateInstance(TypeName)
    End Function

End Class
