' The screen Inventory.ScanControl returns; Show opens it for one item.
Imports SysAdmin.Controls

Public Interface IScanControl
    Sub Show(ByVal item As ManagementListItem)
End Interface
