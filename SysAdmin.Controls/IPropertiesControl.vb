''' <summary>
''' The program's properties screen: shows the details of one item.
''' </summary>
Public Interface IPropertiesControl
    Sub Show(ByVal item As ManagementListItem)
    Sub Close()
End Interface
