' Hosts the inventory views for one computer. Show fills the supplied navigation control with
' overview, software and hardware entries, subscribes to its Selected event, and then displays the
' overview. Each selection clears Grid1 and places a newly created child control there, passing it
' the item that Show stored. Show must therefore run before any selection is handled.
Imports SysAdmin.Controls
Imports System.Windows.Controls
Imports SysAdmin.Extended

''' <summary>
''' Interaction logic for ComputerControl.xaml
''' </summary>
Public Partial Class ComputerControl
    Implements IComputerControl

    Dim _mItem As ManagementListItem

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem) Implements IComputerControl.Show

        _mItem = item

        nav.Clear()
        nav.AddItem(My.Resources.InventoryResource.OverviewNavigate)
        nav.SelectedItem = My.Resources.InventoryResource.OverviewNavigate

        AddHandler nav.Selected, AddressOf NavigateControlSelected

        nav.AddItem(My.Resources.InventoryResource.SoftwareNavigate)
        nav.AddItem(My.Resources.InventoryResource.HardwareNavigate)

        NavigateControlSelected(My.Resources.InventoryResource.OverviewNavigate.ToLower)

    End Sub

    Private Sub NavigateControlSelected(ByVal item As String)

        Grid1.Children.Clear()

        ' Matching ignores case, because both the selected text and each resource name are
        ' lowercased. A selection whose text matches none of the three resources leaves the grid
        ' empty.
        Select Case item.ToLower
            Case My.Resources.InventoryResource.OverviewNavigate.ToLower
                Dim inventoryControl As New InventoryOverviewControl
                inventoryControl.Show(_mItem)
                Grid1.Children.Add(inventoryControl)
            Case My.Resources.InventoryResource.SoftwareNavigate.ToLower
                Dim inventorySoftwareControl As New ComputerSoftwareControl
                inventorySoftwareControl.Show(_mItem)
                Grid1.Children.Add(inventorySoftwareControl)
            Case My.Resources.InventoryResource.HardwareNavigate.ToLower
                Dim inventoryHardwareControl As New ComputerHardwareControl
                inventoryHardwareControl.Show(_mItem)
                Grid1.Children.Add(inventoryHardwareControl)
        End Select

    End Sub
End Class
