''' <summary>
''' The program's new-object screen. The screens shown inside it hide its Save/Cancel buttons and
''' close it through modGlobal.NewObject.
''' </summary>
Public Interface INewObjectControl
    Event Save()
    Sub Show(ByVal item As ManagementListItem)
    Sub Close()
    Sub HideButtons()
End Interface
