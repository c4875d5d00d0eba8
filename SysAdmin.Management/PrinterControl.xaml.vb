''' <summary>
''' The printer's properties, on PropertiesControl's Overview page.
''' </summary>
Public Class PrinterControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        Try
            DataContext = ADT(Of PrinterProperties).GetProperties(item.DomainName, item.Path)
        Catch ex As Exception
            Notification.Show(ex.Message, NotificationControl.Statuses.Error)
        End Try
    End Sub

End Class
