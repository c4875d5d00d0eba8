''' <summary>
''' The group's properties on the Overview page and its members on the Members page.
''' </summary>
Public Class GroupControl

    Private Const MembersPage As String = "Members"
    Private _nav As NavigateControl

    Public Sub Show(ByRef nav As NavigateControl, ByVal item As ManagementListItem)
        Try
            DataContext = ADT(Of GroupProperties).GetProperties(item.DomainName, item.Path)
        Catch ex As Exception
            Notification.Show(ex.Message, NotificationControl.Statuses.Error)
        End Try
        _nav = nav
        nav.AddItem(MembersPage)
        AddHandler nav.Selected, AddressOf Navigate_Selected
    End Sub

    Private Sub Navigate_Selected(ByVal item As String)
        Dim members As Boolean = item.ToLower = MembersPage.ToLower
        pageMembers.Visibility = If(members, Visibility.Visible, Visibility.Collapsed)
        pageOverview.Visibility = If(members, Visibility.Collapsed, Visibility.Visible)
    End Sub

    ''' <summary>
    ''' PropertiesControl keeps its NavigateControl for the next object, which this page must not follow.
    ''' </summary>
    Private Sub Me_Unloaded() Handles Me.Unloaded
        RemoveHandler _nav.Selected, AddressOf Navigate_Selected
    End Sub

End Class
