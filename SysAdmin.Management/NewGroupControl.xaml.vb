''' <summary>
''' The new group's name, scope and type, created in the container item.Path when NewObject raises Save.
''' </summary>
Public Class NewGroupControl

    Private _item As ManagementListItem

    Public Sub Show(ByVal item As ManagementListItem)
        _item = item
        AddHandler NewObject.Save, AddressOf Save
    End Sub

    Private Sub Save()
        Dim name As String = txtName.Text.Trim
        If name = "" Then
            Notification.Show("Enter the group name.", NotificationControl.Statuses.Warning)
            Exit Sub
        End If
        Dim security As Integer = If(rbSecurity.IsChecked, GroupProperties.SecurityEnabled, 0)
        Try
            Dim path As String = AD.CreateObject(If(String.IsNullOrEmpty(_item.Path), "LDAP://" & _item.DomainName, _item.Path), name, "group")
            AD.InvokeSet(path, "sAMAccountName", name)
            ' A group is created global; the directory turns a global group domain local only
            ' by way of universal.
            If rbGlobal.IsChecked Then
                AD.SetProperty(path, "groupType", GroupProperties.GlobalScope Or security)
            Else
                AD.SetProperty(path, "groupType", GroupProperties.UniversalScope Or security)
            End If
            If rbDomainLocal.IsChecked Then
                AD.SetProperty(path, "groupType", GroupProperties.DomainLocalScope Or security)
            End If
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
