' Shows one computer's hardware inventory as a list of categories. Show records the item's domain
' and computer names and then rebuilds the list. Selecting an entry passes those names and the
' entry's tag to HardwarePropertyControl1.Hardware, which fills the property view.
Imports System.Windows
Imports System.Windows.Controls
Imports SysAdmin.Controls

''' <summary>
''' Interaction logic for ComputerHardwareControl.xaml
''' </summary>
Public Partial Class ComputerHardwareControl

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
        Load()
    End Sub

    Private Sub Load()

        ListBox1.Items.Clear()
        ' Each entry displays a readable header and carries a short lowercase tag in Tag; the
        ' hardware view receives the tag, not the header.
        ListBox1.Items.Add(GetNode("CD-ROM drive", "cdrom"))
        ListBox1.Items.Add(GetNode("Desktop monitor", "monitor"))
        ListBox1.Items.Add(GetNode("Disk drives", "diskdrives"))
        ListBox1.Items.Add(GetNode("IDE controller", "ide"))
        ListBox1.Items.Add(GetNode("Keyboard", "keyboard"))
        ListBox1.Items.Add(GetNode("Memory", "memory"))
        ListBox1.Items.Add(GetNode("Motherboard", "motherboard"))
        ListBox1.Items.Add(GetNode("Network adapter", "networkadapter"))
        ListBox1.Items.Add(GetNode("Operating system", "operatingsystem"))
        ListBox1.Items.Add(GetNode("PC BIOS", "bios"))
        ListBox1.Items.Add(GetNode("Pointing devices", "pointing"))
        ListBox1.Items.Add(GetNode("Processor", "processor"))
        ListBox1.Items.Add(GetNode("Sound devices", "sounds"))
        ListBox1.Items.Add(GetNode("USB controller", "usb"))
        ListBox1.Items.Add(GetNode("Video controller", "video"))
        ListBox1.Items.Add(GetNode("Printer", "printer"))

        ' Selecting the first entry raises SelectionChanged, so each Show immediately loads the
        ' CD-ROM drive category.
        ListBox1.SelectedIndex = 0

    End Sub

    Private Function GetNode(ByVal Header As String, ByVal Tag As String) As ListBoxItem
        Dim r As New ListBoxItem
        r.Content = Header
        r.Tag = Tag
        Return r
    End Function

    Private Sub ListBox1_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) _
            Handles ListBox1.SelectionChanged
        ' Clearing the list also raises SelectionChanged with nothing selected, and this guard
        ' skips that case.
        If ListBox1.SelectedItems.Count > 0 Then
            ' The wait cursor stays set while Hardware runs on the UI thread and is restored to
            ' Arrow afterwards.
            Cursor = Input.Cursors.Wait
            HardwarePropertyControl1.Visibility = Visibility.Visible

            Dim node = CType(ListBox1.SelectedItem, ListBoxItem)
            HardwarePropertyControl1.Hardware(_DomainName, _ComputerName, CStr(node.Tag))

            Cursor = Input.Cursors.Arrow
        End If
    End Sub
End Class
