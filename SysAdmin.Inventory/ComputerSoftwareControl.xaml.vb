' Loads one computer's software inventory off the UI thread and shows it sorted by name. Show
' stores the item's names and starts Scan through a delegate's BeginInvoke. The callback runs on a
' worker thread, takes the list from EndInvoke and hands it to the dispatcher, which binds it to
' DataGrid1.
Imports System.Windows.Controls
Imports SysAdmin.Controls

''' <summary>
''' Interaction logic for ComputerSoftwareControl.xaml
''' </summary>
Public Partial Class ComputerSoftwareControl

    Private _Path As String
    Private _DomainName As String
    Private _ComputerName As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Show(item As ManagementListItem)
        _Path = item.Path
        _DomainName = item.DomainName
        _ComputerName = item.Name
        AsynchronousStart()
    End Sub

    ''' <summary>
    ''' Calling BeginInvoke on this delegate runs Scan on a thread-pool thread rather than the UI
    ''' thread.
    ''' </summary>
    Public Delegate Function AsyncMethodHandler() As List(Of SoftwareListItem)

    Private Function Scan() As List(Of SoftwareListItem)
        Dim db As New InventoryDB(Of List(Of SoftwareListItem))
        ' Init receives the domain, the computer name and the category string "software" before
        ' Load returns the list.
        db.Init(_DomainName, _ComputerName, "software")
        Return db.Load()
    End Function

    Private Sub AsynchronousStart()
        Dim oAsyncMethodHandler As AsyncMethodHandler = AddressOf Scan
        oAsyncMethodHandler.BeginInvoke(AddressOf CallbackMethod, Nothing)
    End Sub

    Protected Sub CallbackMethod(ByVal ar As IAsyncResult)
        ' An exception from Scan or from the UI update is shown, and the grid keeps its previous
        ' contents.
        Try
            Dim result As System.Runtime.Remoting.Messaging.AsyncResult
            Dim oAsyncMethodHandler As AsyncMethodHandler
            result = CType(ar, System.Runtime.Remoting.Messaging.AsyncResult)
            oAsyncMethodHandler = CType(result.AsyncDelegate, AsyncMethodHandler)
            ' EndInvoke rethrows any exception raised inside Scan, so that exception reaches the
            ' Catch below.
            Dim returnValue As List(Of SoftwareListItem) = oAsyncMethodHandler.EndInvoke(ar)
            UpdateUI(returnValue)
        Catch ex As Exception
            Dispatcher.BeginInvoke(Sub() Notification.Show(ex.Message, NotificationControl.Statuses.Errors))
        End Try
    End Sub


    Public Delegate Sub UpdateUIHandler(ByVal Result As List(Of SoftwareListItem))
    Public Sub UpdateUI(ByVal Result As List(Of SoftwareListItem))
        Dim oUpdateUIHandler As New UpdateUIHandler(AddressOf UpdateUIIndicators)
        ' Invoke blocks the worker thread until UpdateUIIndicators finishes on the UI thread,
        ' because only that thread may touch DataGrid1.
        Me.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal, oUpdateUIHandler, Result)
    End Sub


    Public Sub UpdateUIIndicators(ByVal Result As List(Of SoftwareListItem))
        ' OrderBy is deferred, so the grid enumerates the sorted sequence itself; a Nothing result
        ' throws here.
        DataGrid1.ItemsSource = Result.OrderBy(Function(t) t.Name)
    End Sub

End Class
