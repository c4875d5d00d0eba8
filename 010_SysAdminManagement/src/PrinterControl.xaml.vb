''' <summary>
''' The printer's properties, on PropertiesControl's Overview page.
''' </summary>
Public Class PrinterControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        DataContext = ADT(Of PrinterProperties).GetProperties(item.DomainName, item.Path)
    End Sub

End Class
