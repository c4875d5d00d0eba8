' Shows a computer's inventoried hardware of one kind, loading every recorded device through
' InventoryDB and listing it in ComboBox1. Hardware fills lstHardware, then selects the first
' entry, which raises ComboBox1_SelectionChanged. That handler reads the matching device record by
' the same index. Each record's first item is its caption, its second its description, and the
' remaining items are its property rows.
Imports System.Collections.Generic
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Win32

Public Class HardwarePropertyControl
    Private _DomainName As String
    Private _ComputerName As String
    Private _Type As String
    ''' <summary>
    ''' One inner list per device, in the same order as ComboBox1's items, so a combo index is also
    ''' an index here.
    ''' </summary>
    Private lstHardware As New List(Of List(Of HardwareListItem))
    ''' <summary>
    ''' Call before the control is used; it replaces lstHardware with what InventoryDB loads for the
    ''' given domain, computer and type.
    ''' </summary>
    Public Sub Hardware(ByVal DomainName As String, ByVal ComputerName As String, ByVal [Type] As String)
        _ComputerName = ComputerName
        _DomainName = DomainName
        _Type = [Type]
        ComboBox1.Items.Clear()
        Dim strIconFilePath As String = "our_process_b_256.png"
        Dim DB As New SysAdmin.Inventory.InventoryDB(Of List(Of List(Of HardwareListItem)))
        DB.Init(_DomainName, _ComputerName, _Type)
        lstHardware = DB.Load()
        Select Case _Type
            Case "cdrom"
                strIconFilePath = "cdrom_unmount.png"
            Case "monitor"
                strIconFilePath = "monitor_256.png"
            Case "diskdrives"
                strIconFilePath = "hdd_unmount.png"
            Case "ide"
                strIconFilePath = "our_process_b_256.png"
            Case "keyboard"
                strIconFilePath = "keyboard.png"
            Case "memory"
                strIconFilePath = "kcmmemory.png"
            Case "motherboard"
                strIconFilePath = "our_process_b_256.png"
            Case "networkadapter"
                strIconFilePath = "connect_256.png"
            Case "operatingsystem"
                strIconFilePath = "our_process_b_256.png"
            Case "parallelports"
                strIconFilePath = "input_devices_settings.png"
            Case "bios"
                strIconFilePath = "our_process_b_256.png"
            Case "pointing"
                strIconFilePath = "mouse.png"
            Case "processor"
                strIconFilePath = "kcmprocessor.png"
            Case "sounds"
                strIconFilePath = "music_256.png"
            Case "usb"
                strIconFilePath = "usb.png"
            Case "video"
                strIconFilePath = "systemsettings.png"
            Case "printer"
                strIconFilePath = "printer_256.png"
        End Select

        ' Each device record must hold at least one item, since its first Value becomes the combo
        ' text.
        For index As Integer = 0 To lstHardware.Count - 1
            Dim Hardware As List(Of HardwareListItem) = lstHardware(index)
            Dim Item As New ComboBoxItem
            Item.Content = Hardware(0).Value
            ComboBox1.Items.Add(Item)
        Next
        ' Raises SelectionChanged, so the first device's details show without user action.
        ComboBox1.SelectedIndex = 0
    End Sub
    Private Sub ComboBox1_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles ComboBox1.SelectionChanged
        ' Cleared first so nothing stale stays when the selection is empty, as after Items.Clear.
        lblCaption.Content = String.Empty
        txtDexcription.Text = String.Empty
        DataGrid1.ItemsSource = Nothing
        If Not IsNothing(ComboBox1.SelectedValue) Then
            Dim i As Integer = ComboBox1.SelectedIndex
            ' A copy, so the removals below leave the stored record intact for later selections.
            Dim Copy As New List(Of HardwareListItem)(lstHardware(i))
            lblCaption.Content = Copy(0).Value
            txtDexcription.Text = Copy(1).Value
            Copy.RemoveAt(0)
            ' Removes the description, which shifted to position 0 after the caption was removed.
            Copy.RemoveAt(0)
            DataGrid1.ItemsSource = Copy
        End If
    End Sub
End Class
