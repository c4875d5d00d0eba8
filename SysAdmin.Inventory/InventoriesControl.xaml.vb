' WPF control that lists the computers inventoried for a chosen domain. View binds the domains and
' loads the first one. Domain selection, navigation, search text and Reload each store _Domain,
' _Type and _Text, then call AsynchronousStart. AsynchronousStart runs Search on a thread-pool
' thread through delegate BeginInvoke. CallbackMethod collects the list and UpdateUI passes it to
' the dispatcher, where UpdateUIIndicators filters it by name prefix, sorts it and hides the
' loading notice. Picking a computer raises ShowProperties, and the scan button raises AddNew with
' an "inventoryscan" item.
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Runtime.Remoting.Messaging
Imports System.Windows.Threading

Imports SysAdmin.Controls
Imports SysAdmin.ActiveDirectory

Public Class InventoriesControl
    Inherits UserControl
    Implements SysAdmin.Extended.IInventoriesControl

    Public Event AddNew(item As ManagementListItem) Implements Extended.IInventoriesControl.AddNew
    Public Event ShowProperties(Item As ManagementListItem) Implements Extended.IInventoriesControl.ShowProperties

    Private _Domain As String
    Private _Type As String
    ''' <summary>
    ''' Holds the search box text plus a trailing "*", so "*" alone means no name filter.
    ''' </summary>
    Private _Text As String = "*"

    ''' <summary>
    ''' While True, domain selection changes start no load; View clears it after its own first load.
    ''' </summary>
    Private _bFirstShow As Boolean = True
    Private _OldText As String = "*"

    Public Sub View() Implements Extended.IInventoriesControl.View
        lbDomains.DataContext = Domains

        NavigateControl1.StyleName = "MetroHeading1"
        NavigateControl1.FontSize = 12
        NavigateControl1.Clear()

        If Domains.Count > 0 Then
            IsEnabled = True
            ' The first load always uses the first domain in the list, whatever lbDomains shows as
            ' selected.
            _Domain = Domains.Item(0).Name
            AsynchronousStart()
            _bFirstShow = False
        Else
            IsEnabled = False
            Notification.Show(My.Resources.InventoryResource.DomainsNotFoundMessage, NotificationControl.Statuses.Errors)
        End If

        SearchTextBoxControl1.ThemeChanged()

        ' Any exception from the extension check is caught, so the ads control keeps its current
        ' visibility.
        Try
            Dim ext As New Extended.Extension
            If ext.IsValid Then
                AdsControl1.Visibility = Windows.Visibility.Collapsed
            Else
                AdsControl1.Visibility = Windows.Visibility.Visible
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and reads only _Domain; the name filter from _Text is applied
    ''' afterwards in UpdateUIIndicators.
    ''' </summary>
    Private Function Search() As List(Of InventoryListItem)
        Dim Result As New List(Of InventoryListItem)

        Dim m As New Inventory
        Result = m.List(_Domain)

        Return Result
    End Function

    Private Sub NavigateControl1_Selected(ByVal item As String) Handles NavigateControl1.Selected
        ' A domain must be selected here, since k.Name is read directly.
        Dim k As DomainListItem = lbDomains.SelectedItem

        _Domain = k.Name
        _Type = item
        _Text = SearchTextBoxControl1.Text + "*"
        AsynchronousStart()
    End Sub

    Private Sub lbDomains_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles lbDomains.SelectionChanged
        Dim k As DomainListItem = lbDomains.SelectedItem

        _Domain = k.Name
        _Type = NavigateControl1.SelectedItem
        _Text = SearchTextBoxControl1.Text + "*"

        If _bFirstShow = False Then
            AsynchronousStart()
            _bFirstShow = False
        End If
    End Sub

    Private Sub lbObjects_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles lbObjects.SelectionChanged
        If lbObjects.SelectedItems.Count > 0 Then
            Dim k As InventoryListItem = lbObjects.SelectedItem
            Dim mk As New ManagementListItem

            mk.Name = k.ComputerName
            mk.Description = k.LastVerify
            mk.DomainName = _Domain
            mk.Type = "inventory"

            RaiseEvent ShowProperties(mk)
            ' Clearing the selection lets the same computer be picked again; the SelectionChanged
            ' this raises sees no selected items and does nothing.
            lbObjects.SelectedIndex = -1
        End If
    End Sub

    Private Sub AsynchronousStart()
        ' The notice stays until UpdateUIIndicators hides it or CallbackMethod replaces it with an
        ' error.
        Notification.ShowPermanent(My.Resources.InventoryResource.LoadingMessage, NotificationControl.Statuses.Loading)
        Dim caller As New AsyncMethodHandler(AddressOf Search)
        ' BeginInvoke runs Search on the thread pool and then calls CallbackMethod on that same
        ' worker thread; no state object is passed.
        caller.BeginInvoke(AddressOf CallbackMethod, Nothing)
    End Sub

    Public Delegate Function AsyncMethodHandler() As List(Of InventoryListItem)

    ''' <summary>
    ''' Runs on the worker thread. EndInvoke rethrows any exception raised by Search; it is caught
    ''' here, UpdateUI is then not called and the error replaces the loading notice.
    ''' </summary>
    Protected Sub CallbackMethod(ar As IAsyncResult)
        Try
            ' The AsyncResult gives back the delegate instance that BeginInvoke was called on,
            ' which EndInvoke needs.
            Dim aResult As AsyncResult = DirectCast(ar, AsyncResult)
            Dim caller As AsyncMethodHandler = DirectCast(aResult.AsyncDelegate, AsyncMethodHandler)

            Dim result As List(Of InventoryListItem) = caller.EndInvoke(ar)

            UpdateUI(result)
        Catch ex As Exception
            Dispatcher.BeginInvoke(Sub() Notification.Show(ex.Message, NotificationControl.Statuses.Errors))
        End Try
    End Sub

    Public Delegate Sub UpdateUIHandler(Result As List(Of InventoryListItem))
    Public Sub UpdateUI(Result As List(Of InventoryListItem))
        Dim oUpdateUIHandler As New InventoriesControl.UpdateUIHandler(AddressOf UpdateUIIndicators)

        ' Invoke blocks the worker thread until the list has been bound on the UI thread.
        Dispatcher.Invoke(DispatcherPriority.Normal, oUpdateUIHandler, Result)
    End Sub

    Public Sub UpdateUIIndicators(Result As List(Of InventoryListItem))
        ' An empty box gives "*" and shows every item; typing "pc" gives "pc*", and the prefix
        ' "pc" then matches "PC01" regardless of case. Every "*" is stripped, including ones the
        ' user typed.
        If _Text = "*" Then
            lbObjects.DataContext = From n As InventoryListItem In Result Order By n.ComputerName
        Else
            lbObjects.DataContext = From n As InventoryListItem In Result Order By n.ComputerName Where n.ComputerName.StartsWith(_Text.Replace("*", ""), StringComparison.CurrentCultureIgnoreCase)
        End If

        Me.Cursor = System.Windows.Input.Cursors.Arrow

        Notification.Hide()
    End Sub

    Private Sub SearchTextBoxControl1_TextChanged(ByVal Text As String) Handles SearchTextBoxControl1.TextChanged
        _Type = NavigateControl1.SelectedItem
        _Text = SearchTextBoxControl1.Text + "*"

        AsynchronousStart()
    End Sub

    Public Sub Reload() Implements Extended.IInventoriesControl.Reload
        _Type = NavigateControl1.SelectedItem
        _Text = SearchTextBoxControl1.Text + "*"

        AsynchronousStart()
    End Sub

    Private Sub btnScan_Click() Handles btnScan.Click
        Dim scanItem As New ManagementListItem

        scanItem.Name = My.Resources.InventoryResource.ScanLabel
        ' The scan item carries the domain name in lower case.
        scanItem.DomainName = _Domain.ToLower()
        scanItem.Description = My.Resources.InventoryResource.ScanDescriptionLabel
        scanItem.Type = "inventoryscan"

        RaiseEvent AddNew(scanItem)
    End Sub

    Private Sub btnReload_Click() Handles btnReload.Click
        Reload()
    End Sub
End Class
