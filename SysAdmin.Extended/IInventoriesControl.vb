' Inventory list screen; it raises AddNew and ShowProperties with the chosen item.
Imports SysAdmin.Controls

Public Interface IInventoriesControl
    Event AddNew(ByVal item As ManagementListItem)
    Event ShowProperties(ByVal item As ManagementListItem)
    Sub View()
    Sub Reload()
End Interface
