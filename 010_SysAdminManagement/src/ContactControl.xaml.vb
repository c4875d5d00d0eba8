''' <summary>
''' The contact's properties, on PropertiesControl's Overview page.
''' </summary>
Public Class ContactControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        DataContext = ADT(Of ContactProperties).GetProperties(item.DomainName, item.Path)
    End Sub

End Class
