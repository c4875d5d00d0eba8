' Lists inventory computer names for a domain in a combo box and returns the chosen name qualified
' by that domain. View must run before Value, since it stores the domain and loads the items.
Imports System.Windows.Controls


Partial Public Class ComputersInventoryListControl
    Implements IParameterControl

    Private _DomainName As String
    Public Property Text As String Implements IParameterControl.Text
        Get
            Return ComboBox1.Text
        End Get
        Set(ByVal value As String)
            ComboBox1.Text = value
        End Set
    End Property
    Public Function Value() As Object Implements IParameterControl.Value
        ' Selecting "PC01" in domain "corp.local" yields "PC01.corp.local".
        Return ComboBox1.SelectedValue + "." + _DomainName
    End Function
    Public Sub View(ByVal DomainName As String) Implements IParameterControl.View
        _DomainName = DomainName

        Dim objList As New List(Of SysAdmin.Inventory.InventoryListItem)
        Dim objInventory As New SysAdmin.Inventory.Inventory
        objList = objInventory.List(DomainName)

        ComboBox1.Items.Clear()

        Dim count As Integer = objList.Count - 1

        Dim objExtension As New SysAdmin.Extended.Extension
        ' Without a valid extension the last index is capped at 4, so at most five computers are
        ' listed.
        If objExtension.IsValid = False Then
            If count > 4 Then count = 4
        End If

        For Index As Integer = 0 To count
            ComboBox1.Items.Add(objList(Index).ComputerName)
        Next Index

        ComboBox1.SelectedIndex = 0

    End Sub
End Class
