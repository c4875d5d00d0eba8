' Runs the main window. Its pages sit in one panel, and only the page passed to ShowPage is
' visible. Navigation items, list events and page VisibleChanged events all go through ShowPage.
' On load it hands the Notification control and the new-object page to modGlobal, adds one home
' tile per domain in modGlobal.Domains, fills the navigation list and selects Home. CurrentList
' records the last list page shown, so that the properties, new-object and settings pages can
' return to it.
Imports SysAdmin.Controls
Imports SysAdmin.Extended

Public Class MainWindow

    ''' <summary>
    ''' WithEvents makes the Handles clauses on Inventories.ShowProperties and Inventories.AddNew
    ''' attach when the field is assigned. If creating the inventory control fails, the field stays
    ''' Nothing and those handlers never run.
    ''' </summary>
    Private WithEvents Inventories As IInventoriesControl
    ''' <summary>
    ''' This is Nothing until a list page is first shown. Loaded ends with ShowPage(HomePage), so a
    ''' return before that would pass Nothing to ShowPage and fail there.
    ''' </summary>
    Private CurrentList As UIElement

    Private Sub MainWindow_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
        Notification.Interval = Settings.NotificationInterval
        modGlobal.Notification = Notification
        modGlobal.NewObject = NewObjectPage
        For Each domain In modGlobal.Domains
            Dim tile As New Home.ActiveDirectoryControl
            tile.Show(domain)
            HomePage.Children.Add(tile)
        Next
        HomePage.Children.Add(New Home.AdsHomeControl)

        Navigate.AddItem(My.Resources.Resource.HomeNavigate)
        Navigate.AddItem(My.Resources.Resource.ReportsNavigate)
        Try
            ' the inventory part is a plug-in: without it the program has no inventory page
            Inventories = New Inventory().InventoriesControl
            InventoryPage.Content = Inventories
            Navigate.AddItem(My.Resources.Resource.InventoryNavigate)
        Catch
        End Try
        Navigate.AddItem(My.Resources.Resource.SettingsLabel)
        Navigate.SelectedItem = My.Resources.Resource.HomeNavigate
        ShowPage(HomePage)
    End Sub

    Private Sub Navigate_Selected(ByVal item As String) Handles Navigate.Selected
        Select Case item
            Case My.Resources.Resource.HomeNavigate
                ShowPage(HomePage)
            Case My.Resources.Resource.ReportsNavigate
                ReportsPage.View()
                ShowPage(ReportsPage)
            Case My.Resources.Resource.InventoryNavigate
                Inventories.View()
                ShowPage(InventoryPage)
            Case My.Resources.Resource.SettingsLabel
                ShowPage(SettingsPage)
        End Select
    End Sub

    ''' <summary>
    ''' Shows one page and hides the others; the home, reports and inventory pages are the lists to return to.
    ''' </summary>
    Private Sub ShowPage(ByVal page As UIElement)
        For Each child As UIElement In Pages.Children
            child.Visibility = Visibility.Collapsed
        Next
        page.Visibility = Visibility.Visible
        If page Is HomePage Or page Is ReportsPage Or page Is InventoryPage Then CurrentList = page
    End Sub

    Private Sub ShowProperties(ByVal item As ManagementListItem) Handles ReportsPage.ShowProperties, Inventories.ShowProperties
        PropertiesPage.Show(item)
        ShowPage(PropertiesPage)
    End Sub

    Private Sub AddNew(ByVal item As ManagementListItem) Handles Inventories.AddNew
        NewObjectPage.Show(item)
        ShowPage(NewObjectPage)
    End Sub

    Private Sub ReturnToList() Handles PropertiesPage.VisibleChanged, NewObjectPage.VisibleChanged
        ShowPage(CurrentList)
    End Sub

    Private Sub SettingsPage_VisibleChanged(ByVal OK As Boolean) Handles SettingsPage.VisibleChanged
        ShowPage(CurrentList)
    End Sub

End Class
