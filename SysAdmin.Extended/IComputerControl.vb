' The screen Inventory.ComputerControl returns; Show takes the navigation row and an item.
Imports SysAdmin.Controls

Public Interface IComputerControl
    Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
End Interface
