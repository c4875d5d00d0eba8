''' <summary>
''' The new contact's name, created in the container item.Path when NewObject raises Save.
''' </summary>
Public Class NewContactControl

    Private _item As ManagementListItem

    Public Sub Show(ByVal item As ManagementListItem)
        _item = item
        AddHandler NewObject.Save, AddressOf Save
    End Sub

    Private Sub Save()
        Dim name As String = txtName.Text.Trim
        If name = "" Then
            Notification.Show("Enter the contact name.", NotificationControl.Statuses.Warning)
            Exit Sub
        End If
        Try
            Dim path As String = AD.CreateObject(If(String.IsNullOrEmpty(_item.Path), "LDAP://" & _item.DomainName, _item.Path), name, "contact")
            AD.InvokeSet(path, "displayName", name)
            NewObject.Close()
        Catch ex As Exception
            Notification.Show(ex.Message, NotificationControl.Statuses.Error)
        End Try
    End Sub

    ''' <summary>
    ''' NewObjectControl drops this screen when it shows the next one, which must not save it again.
    ''' </summary>
    Private Sub Me_Unloaded() Handles Me.Unloaded
        RemoveHandler NewObject.Save, AddressOf Save
    End Sub

End Class
