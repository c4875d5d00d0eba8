Imports System.Windows.Controls
Imports System.Windows.Data
Imports SysAdmin.Controls
Imports SysAdmin.Extended

Partial Public Class ScanControl
    Implements IScanControl

    Private _item As ManagementListItem
    Private _ComputerName As String
    Private _DomainName As String
    Private bHardware As Boolean = False
    Private bSoftware As Boolean = False
    ''' <summary>
    ''' Filled only by LoadComputers and used as the grid's source. The select buttons and Scan walk
    ''' it by index.
    ''' </summary>
    Private lstComputers As List(Of InventoryListItem) = New List(Of InventoryListItem)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Show(ByVal item As ManagementListItem) Implements IScanControl.Show
        _item = item
        _DomainName = _item.DomainName
        NewObject.HideButtons()
        ' The trial check runs after the list loads and only warns. Nothing is blocked.
        LoadComputers()

        Dim ext As New Extension()
        If Not ext.IsValid() Then
            Notification.Show(My.Resources.InventoryResource.TrialMessage, NotificationControl.Statuses.Warning)
        End If
    End Sub

    Private Sub LoadComputers()
        ' Every computer object with a cn in the domain. Status and LastVerify start empty.
        Dim list As New List(Of ManagementListItem)
        Try
            list = SysAdmin.ActiveDirectory.ADT(Of ManagementListItem).List(_DomainName, "(&(objectClass=computer)(cn=*))", "CN", "computer")
        Catch ex As Exception
            Notification.Show(ex.Message, NotificationControl.Statuses.Errors)
        End Try
        For Each row As ManagementListItem In list
            Dim item As New InventoryListItem()
            item.ComputerName = row.Name
            item.Status = ""
            item.LastVerify = ""
            lstComputers.Add(item)
        Next
        DataGrid1.DataContext = lstComputers
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        NewObject.Close()
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnSave.Click
        Scan()
    End Sub

    ''' <summary>
    ''' Committing first pushes any open checkbox edit to its item before the loop, so that edit
    ''' isn't written back over the new value afterwards.
    ''' </summary>
    Private Sub SelectAll()
        'хак для быстрого обновления DataGrid, чтобы он делал ReadValue колонок
        Me.DataGrid1.CommitEdit(DataGridEditingUnit.Row, True)
        'выделяем все
        For i As Integer = 0 To Me.lstComputers.Count - 1
            Me.lstComputers(i).IsChecked = True
        Next
        'обновляем DataGrid
        CollectionViewSource.GetDefaultView(Me.DataGrid1.ItemsSource).Refresh()
    End Sub

    Private Sub UnSelectAll()
        'хак для быстрого обновления DataGrid, чтобы он делал ReadValue колонок
        Me.DataGrid1.CommitEdit(DataGridEditingUnit.Row, True)
        For i As Integer = 0 To Me.lstComputers.Count - 1
            Me.lstComputers(i).IsChecked = False
        Next
        'обновляем DataGrid
        CollectionViewSource.GetDefaultView(Me.DataGrid1.ItemsSource).Refresh()
    End Sub

    Private Sub SelectReverse()
        'хак для быстрого обновления DataGrid, чтобы он делал ReadValue колонок
        Me.DataGrid1.CommitEdit(DataGridEditingUnit.Row, True)
        For i As Integer = 0 To Me.lstComputers.Count - 1
            Me.lstComputers(i).IsChecked = Not Me.lstComputers(i).IsChecked
        Next
        'обновляем DataGrid
        CollectionViewSource.GetDefaultView(Me.DataGrid1.ItemsSource).Refresh()
    End Sub

    Private Sub btnSelectAll_Click() Handles btnSelectAll.Click
        SelectAll()
    End Sub
    Private Sub btnUnselectAll_Click() Handles btnUnselectAll.Click
        UnSelectAll()
    End Sub
    Private Sub btnSelectReverse_Click() Handles btnSelectReverse.Click
        SelectReverse()
    End Sub


    ''' <summary>
    ''' Each await hands the UI thread back, so status text can change between steps. Unchecked rows
    ''' end up Skipped, the same as rows without WMI access.
    ''' </summary>
    Private Async Sub Scan()
        Dim bCheck = False
        Dim progress As Integer
        Dim rowShare As Double
        Dim ext As New Extension
        Dim bInventory = False
        hfSetProgress(0)

        For i As Integer = 0 To lstComputers.Count - 1
            If lstComputers(i).IsChecked = True Then

                ' Adds five seconds for every checked computer before its checks start.
                Await TaskEx.Delay(5000) 'патч для обхода открытого DOM объекта

                Dim reply As Boolean
                Dim inventory As New Inventory

                'задаем текст статуса
                lstComputers(i).Status = My.Resources.InventoryResource.ScanningLabel
                Await TaskEx.Delay(10) 'патч для обхода открытого DOM объекта
                bCheck = Await CheckConnection(lstComputers(i).ComputerName)

                If bCheck Then
                    ' Only a reachable machine with a WMI connection gets scanned, hardware first
                    ' and then software.
                    reply = Await CheckWMIConnection(lstComputers(i).ComputerName)
                    If reply Then
                        Try
                            'задаем текст статуса
                            lstComputers(i).Status = My.Resources.InventoryResource.ScanningHardwareLabel
                            Await TaskEx.Delay(10)

                            ' The scans run on pool threads so the window keeps responding.
                            Await TaskEx.Run(Sub() inventory.ScanHardware(_DomainName, lstComputers(i).ComputerName))
                            Await TaskEx.Delay(10) 'патч для обхода открытого DOM объекта


                            lstComputers(i).Status = My.Resources.InventoryResource.ScanningSoftwareLabel
                            Await TaskEx.Run(Sub() inventory.ScanSoftware(_DomainName, lstComputers(i).ComputerName))
                            Await TaskEx.Delay(10) 'патч для обхода открытого DOM объекта

                            lstComputers(i).Status = My.Resources.InventoryResource.ScanCompletedLabel
                            ' Evaluates to exactly 1, so MyTimeVar is a one-second pause.
                            Dim nSecondsTIME = 1 + (0 * 1 / 1000000.0#)
                            Dim MyTimeVar As New TimeSpan(0, 0, CInt(nSecondsTIME))
                            lstComputers(i).LastVerify = DateTime.Now.ToString("g")
                            Await TaskEx.Run(Sub() ext.Delay(MyTimeVar))
                        Catch ex As Exception
                            ' A scan that fails, e.g. a category that cannot be stored, leaves its error on the row.
                            lstComputers(i).Status = ex.Message
                        End Try

                    Else
                        'задаем текст статуса
                        lstComputers(i).Status = My.Resources.InventoryResource.SkippedLabel
                        Await TaskEx.Delay(10)
                    End If
                Else
                    'задаем текст статуса
                    lstComputers(i).Status = My.Resources.InventoryResource.OfflineLabel
                    Await TaskEx.Delay(10)
                End If

            Else
                'задаем текст статуса
                lstComputers(i).Status = My.Resources.InventoryResource.SkippedLabel
                Await TaskEx.Delay(10)
            End If

            hfProgress(StackPanel1)
            ' The share of the rows done so far, rounded once, so the last row gives exactly 100.
            ' An empty list never enters the loop, so Count is never zero here.
            rowShare = 100 / lstComputers.Count
            progress = rowShare * (i + 1)
            hfSetProgress(progress)
        Next

    End Sub

    ''' <summary>
    ''' True when the computer's name (computer.domain) resolves to an address.
    ''' </summary>
    Private Function CheckConnection(ByVal ComputerName As String) As Task(Of Boolean)
        Return TaskEx.Run(Function() Not IsNothing(New Computers().CheckStatus(ComputerName & "." & _DomainName)))
    End Function

    ''' <summary>
    ''' True when WMI on the computer (computer.domain, as the scans reach it) accepts a connection.
    ''' </summary>
    Private Function CheckWMIConnection(ByVal ComputerName As String) As Task(Of Boolean)
        Return TaskEx.Run(Function() New SysAdmin.WMI.WMI().CheckWMIConnect(ComputerName & "." & _DomainName))
    End Function
End Class
