''' <summary>
''' The user's properties on the Overview page and the groups it is a member of on the Groups page.
''' </summary>
Public Class UsersControl

    Private Const GroupsPage As String = "Groups"
    Private _nav As NavigateControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        Try
            DataContext = ADT(Of UserProperties).GetProperties(item.DomainName, item.Path)
        Catch ex As Exception
            Notification.Show(ex.Message, NotificationControl.Statuses.Error)
        End Try
        _nav = nav
        nav.AddItem(GroupsPage)
        AddHandler nav.Selected, AddressOf Navigate_Selected
    End Sub

    Private Sub Navigate_Selected(ByVal item As String)
        Dim groups As Boolean = item.ToLower = GroupsPage.ToLower
        pageGroups.Visibility = If(groups, Visibility.Visible, Visibility.Collapsed)
        pageOverview.Visibility = If(groups, Visibility.Collapsed, Visibility.Visible)
    End Sub

    ''' <summary>
    ''' PropertiesControl keeps its NavigateControl for the next object, which this page must not follow.
    ''' </summary>
    Private Sub Me_Unloaded() Handles Me.Unloaded
        RemoveHandler _nav.Selected, AddressOf Navigate_Selected
    End Sub

End Class
