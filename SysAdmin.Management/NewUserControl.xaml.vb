''' <summary>
''' The new user's first, last, full and logon names, created in the container item.Path when
''' NewObject raises Save. The full and logon names follow the names typed, by the settings.
''' </summary>
Public Class NewUserControl

    Private _item As ManagementListItem

    Public Sub Show(ByVal item As ManagementListItem)
        _item = item
        txtDomain.Text = "@" & item.DomainName.ToLower
        AddHandler NewObject.Save, AddressOf Save
    End Sub

    Private Sub Names_TextChanged() Handles txtFirstName.TextChanged, txtLastName.TextChanged
        txtName.Text = UserNames.DisplayName(txtFirstName.Text, txtLastName.Text)
        txtLogonName.Text = UserNames.LoginName(txtFirstName.Text, txtLastName.Text)
    End Sub

    Private Sub Save()
        Dim name As String = txtName.Text.Trim
        Dim logon As String = txtLogonName.Text.Trim
        If name = "" Or logon = "" Then
            Notification.Show("Enter the full name and the logon name.", NotificationControl.Statuses.Warning)
            Exit Sub
        End If
        Try
            Dim path As String = AD.CreateObject(If(String.IsNullOrEmpty(_item.Path), "LDAP://" & _item.DomainName, _item.Path), name, "user")
            AD.InvokeSet(path, "givenName", txtFirstName.Text.Trim)
            AD.InvokeSet(path, "sn", txtLastName.Text.Trim)
            AD.InvokeSet(path, "displayName", name)
            AD.InvokeSet(path, "sAMAccountName", logon)
            AD.InvokeSet(path, "userPrincipalName", logon & txtDomain.Text)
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
