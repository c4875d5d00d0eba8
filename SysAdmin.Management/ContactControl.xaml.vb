''' <summary>
''' The contact's properties, on PropertiesControl's Overview page.
''' </summary>
Public Class ContactControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        Try
            DataContext = ADT(Of ContactProperties).GetProperties(item.DomainName, item.Path)
        Catch ex As Exception
            Notification.Show(ex.Message, NotificationControl.Statuses.Error)
        End Try
    End Sub

End Class
