''' <summary>
''' The computer's properties, on PropertiesControl's Overview page.
''' </summary>
Public Class ComputerControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        DataContext = ADT(Of ComputerCutProperties).GetProperties(item.DomainName, item.Path)
    End Sub

End Class
