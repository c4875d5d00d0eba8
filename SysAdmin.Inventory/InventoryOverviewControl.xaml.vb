''' <summary>
''' Shows how much inventory is stored for one computer and compares that stored inventory with what
''' the machine reports now. Show records the selected computer's domain and name, and every later
''' database lookup and verify reads those fields, so Show must run before either verify button is
''' used. Each verify button runs its comparison on a background task, then hands the result rows to
''' the UI thread through the Dispatcher. For hardware, VerifyHardware resets the shared lstHardware
''' list, and each per-category CompareHardware call then appends to it.
''' </summary>
Public Class InventoryOverviewControl

    Private _Path As String
    ''' <summary>
    ''' This field and _ComputerName together key every InventoryDB lookup and the live WMI and
    ''' hardware queries.
    ''' </summary>
    Private _DomainName As String
    Private _ComputerName As String

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Copies the identity of the selected list item into the fields, then refreshes both count
    ''' labels for that computer.
    ''' </summary>
    Public Sub Show(ByVal item As SysAdmin.Controls.ManagementListItem)
        _Path = item.Path
        _DomainName = item.DomainName
        _ComputerName = item.Name
        LoadProperties()
    End Sub
    ''' <summary>
    ''' The software label shows the number of stored software entries, and the hardware label shows
    ''' the total number of stored entries across the sixteen hardware categories below.
    ''' </summary>
    Private Sub LoadProperties()
        Dim lst As New List(Of SoftwareListItem)
        Dim db As New InventoryDB(Of List(Of SoftwareListItem))
        db.Init(_DomainName, _ComputerName, "software")
        lst = db.Load()
        lblSoftware.Text = lst.Count.ToString

        ' For example, two stored cdrom entries, one monitor entry and nothing else stored give a
        ' hardware label of "3".
        Dim count As Integer = 0

        count += GetHardwareCount("cdrom")
        count += GetHardwareCount("monitor")
        count += GetHardwareCount("diskdrives")
        count += GetHardwareCount("ide")
        count += GetHardwareCount("keyboard")
        count += GetHardwareCount("memory")
        count += GetHardwareCount("motherboard")
        count += GetHardwareCount("networkadapter")
        count += GetHardwareCount("operatingsystem")
        count += GetHardwareCount("bios")
        count += GetHardwareCount("pointing")
        count += GetHardwareCount("processor")
        count += GetHardwareCount("sounds")
        count += GetHardwareCount("usb")
        count += GetHardwareCount("video")
        count += GetHardwareCount("printer")

        lblHardware.Text = count.ToString
    End Sub
    ''' <summary>
    ''' Returns the length of the outer stored list for one category, so each inner list counts as
    ''' one stored object.
    ''' </summary>
    Private Function GetHardwareCount(ByVal PropertyName As String) As Integer
        Dim lst As New List(Of List(Of HardwareListItem))
        Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        db.Init(_DomainName, _ComputerName, PropertyName)
        lst = db.Load()
        Return lst.Count
    End Function
#Region "Hardware"

    ''' <summary>
    ''' The CompareHardware calls for all categories append here, and VerifyHardware reads the combined
    ''' result.
    ''' </summary>
    Private lstHardware As New List(Of HardwareVerifyListItem)
    ''' <summary>
    ''' Matches stored and current objects by the Value of their first HardwareListItem only, so any
    ''' later items in an inner list never affect the result.
    ''' </summary>
    Private Sub CompareHardware(ByVal hard As Hardware, ByVal PropertyName As String)
        Dim currentObjects As New List(Of List(Of HardwareListItem))
        currentObjects = hard.Properties(PropertyName)
        Dim storedObjects As New List(Of List(Of HardwareListItem))
        Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        db.Init(_DomainName, _ComputerName, PropertyName)
        storedObjects = db.Load

        Dim item1 As String = String.Empty
        Dim item2 As String = String.Empty

        ' Both loops run backwards so that RemoveAt does not shift indexes still to be visited.
        ' Exit For lets one stored entry cancel at most one current entry, so duplicates pair off
        ' one to one: stored [A, A] against current [A] leaves one A, which is reported as
        ' deleted.
        For i2 As Integer = storedObjects.Count - 1 To 0 Step -1
            item1 = storedObjects(i2)(0).Value
            For i1 As Integer = currentObjects.Count - 1 To 0 Step -1
                item2 = currentObjects(i1)(0).Value
                If item1 = item2 Then
                    currentObjects.RemoveAt(i1)
                    storedObjects.RemoveAt(i2)
                    Exit For
                End If
            Next
        Next

        Dim listItem As HardwareVerifyListItem
        ' Entries still in storedObjects are in the stored inventory but not on the machine. Entries
        ' left in currentObjects are on the machine but were never stored.
        If storedObjects.Count > 0 Then
            For Each p As List(Of HardwareListItem) In storedObjects
                listItem = New HardwareVerifyListItem
                listItem.ComputerName = _ComputerName
                listItem.Type = PropertyName
                listItem.Value = p(0).Value
                listItem.Action = My.Resources.InventoryResource.VerifyDeleted
                lstHardware.Add(listItem)
            Next
        End If
        If currentObjects.Count > 0 Then
            For Each p As List(Of HardwareListItem) In currentObjects
                listItem = New HardwareVerifyListItem
                listItem.ComputerName = _ComputerName
                listItem.Type = PropertyName
                listItem.Value = p(0).Value
                listItem.Action = My.Resources.InventoryResource.VerifyInstalled
                lstHardware.Add(listItem)
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The comparison runs off the UI thread, so the control stays responsive while the machine is
    ''' queried.
    ''' </summary>
    Private Async Sub btnVerifySoftware_Click() Handles btnVerifySoftware.Click
        Await TaskEx.Run(AddressOf VerifySoftware)
    End Sub
    Private Async Sub btnVerifyHardware_Click() Handles btnVerifyHardware.Click
        Await TaskEx.Run(AddressOf VerifyHardware)
    End Sub
    ''' <summary>
    ''' Loads the stored software list, queries the machine's current software over WMI, cancels out
    ''' matching pairs, and reports whatever is left over on either side.
    ''' </summary>
    Private Function VerifySoftware() As Boolean
        Dim storedObjects As New List(Of SoftwareListItem)
        Dim wmiSoftware As New Software
        Dim currentObjects As New List(Of SoftwareListItem)

        currentObjects = wmiSoftware.ListWMI(_DomainName, _ComputerName)

        storedObjects = New List(Of SoftwareListItem)
        Dim db As New InventoryDB(Of List(Of SoftwareListItem))
        db.Init(_DomainName, _ComputerName, "software")
        storedObjects = db.Load
        For i2 As Integer = storedObjects.Count - 1 To 0 Step -1
            Dim item1 As SoftwareListItem = storedObjects(i2)
            For i1 As Integer = currentObjects.Count - 1 To 0 Step -1
                Dim item2 As SoftwareListItem = currentObjects(i1)
                ' All three fields must be equal for a match, so a version upgrade from 1.0 to 1.1
                ' appears as two rows: 1.0 marked deleted and 1.1 marked installed.
                If item1.Name = item2.Name And item1.Publisher = item2.Publisher And item1.Version = item2.Version Then
                    currentObjects.RemoveAt(i1)
                    storedObjects.RemoveAt(i2)
                    Exit For
                End If
            Next
        Next
        Dim verifyList As New List(Of SoftwareVerifyListItem)
        Dim listItem As SoftwareVerifyListItem
        If storedObjects.Count > 0 Then
            For Each p As SoftwareListItem In storedObjects
                listItem = New SoftwareVerifyListItem
                listItem.ComputerName = _ComputerName
                listItem.Name = p.Name
                listItem.Version = p.Version
                listItem.Publisher = p.Publisher
                listItem.Action = My.Resources.InventoryResource.VerifyDeleted
                verifyList.Add(listItem)
            Next
        End If
        If currentObjects.Count > 0 Then
            For Each p As SoftwareListItem In currentObjects
                listItem = New SoftwareVerifyListItem
                listItem.ComputerName = _ComputerName
                listItem.Name = p.Name
                listItem.Version = p.Version
                listItem.Publisher = p.Publisher
                listItem.Action = My.Resources.InventoryResource.VerifyInstalled
                verifyList.Add(listItem)
            Next
        End If
        ' This method runs on a background task, so the grid and notification are updated through
        ' Dispatcher.BeginInvoke. An empty result means no differences were found and gives a
        ' Good-status notification instead of a grid.
        If verifyList.Count > 0 Then
            Dispatcher.BeginInvoke(Sub() DataGridSoftware.ItemsSource = (From t In verifyList Order By t.ComputerName, t.Name))
            Dispatcher.BeginInvoke(Sub() SysAdmin.Controls.modGlobal.Notification.Hide())
        Else
            Dispatcher.BeginInvoke(Sub() SysAdmin.Controls.modGlobal.Notification.Show(My.Resources.InventoryResource.VerifySoftwareNotFound, SysAdmin.Controls.NotificationControl.Statuses.Good))
        End If

        ' Every path ends here, so the result is always True.
        Return True
    End Function
    ''' <summary>
    ''' Queries the machine once and reuses that Hardware object for all sixteen categories, so each
    ''' comparison works against the same snapshot.
    ''' </summary>
    Private Function VerifyHardware() As Boolean
        lstHardware = New List(Of HardwareVerifyListItem) ' each verify starts afresh, or a second one doubles the rows
        Dim hard As New Hardware(_DomainName, _ComputerName)
        CompareHardware(hard, "cdrom")
        CompareHardware(hard, "monitor")
        CompareHardware(hard, "diskdrives")
        CompareHardware(hard, "ide")
        CompareHardware(hard, "keyboard")
        CompareHardware(hard, "memory")
        CompareHardware(hard, "motherboard")
        CompareHardware(hard, "networkadapter")
        CompareHardware(hard, "operatingsystem")
        CompareHardware(hard, "bios")
        CompareHardware(hard, "pointing")
        CompareHardware(hard, "processor")
        CompareHardware(hard, "sounds")
        CompareHardware(hard, "usb")
        CompareHardware(hard, "video")
        CompareHardware(hard, "printer")

        If lstHardware.Count > 0 Then
            Dim rows = lstHardware ' this verify's list: a later verify fills a new one
            ' The grid is sorted by computer and then by category. Because LINQ ordering is
            ' stable, rows within a category keep their appended order, with deleted rows before
            ' installed ones.
            Dispatcher.BeginInvoke(Sub() DataGridHardware.ItemsSource = (From t In rows Order By t.ComputerName, t.Type))
            Dispatcher.BeginInvoke(Sub() SysAdmin.Controls.modGlobal.Notification.Hide())
        Else
            Dispatcher.BeginInvoke(Sub() SysAdmin.Controls.modGlobal.Notification.Show(My.Resources.InventoryResource.VerifyHardwareNotFound, SysAdmin.Controls.NotificationControl.Statuses.Good))
        End If

        Return True
    End Function

End Class
