' Shows a panel for creating a new object from a list item. Show sets the header and description,
' clears Grid1 and fills it with one child control chosen by the item's lower-cased type. Back,
' Cancel and Close all raise VisibleChanged, and Save raises Save, leaving the real work to
' listeners. HideButtons must run after Show, because Show makes the buttons visible again.
Imports SysAdmin.Controls
Imports SysAdmin.Management
Imports SysAdmin.Extended

Public Class NewObjectControl
    Implements INewObjectControl

    Public Event VisibleChanged()
    Public Event Save() Implements INewObjectControl.Save

    Private Sub btnBack_Click() Handles btnBack.Click
        RaiseEvent VisibleChanged()
    End Sub

    Public Sub Show(ByVal item As ManagementListItem) Implements INewObjectControl.Show
        txtHeader.Text = item.Name
        txtDescription.Text = item.Description
        stackButtons.Visibility = Windows.Visibility.Visible

        ' The bottom margin of 56 leaves room for the button strip, and HideButtons narrows it to
        ' 24 when the strip is collapsed.
        Grid1.Margin = New Thickness(40, 68, 24, 56)
        Grid1.Children.Clear()

        ' Matching is case-insensitive, so "User" and "USER" both match. An unknown type leaves
        ' Grid1 empty but keeps the header text.
        Select Case item.Type.ToLower
            Case "computer"
                Dim c As New NewComputerControl
                c.Show(item)
                Grid1.Children.Add(c)

            Case "contact"
                Dim c As New NewContactControl
                c.Show(item)
                Grid1.Children.Add(c)

            Case "group"
                Dim c As New NewGroupControl
                c.Show(item)
                Grid1.Children.Add(c)

            Case "user"
                Dim c As New NewUserControl
                c.Show(item)
                Grid1.Children.Add(c)

            Case "inventoryscan"
                ' This child comes from an Inventory instance instead of being built directly, and
                ' it is used only through IScanControl.
                Dim c As IScanControl = New Inventory().ScanControl

                c.Show(item)
                Grid1.Children.Add(c)
        End Select
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        RaiseEvent VisibleChanged()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As RoutedEventArgs) Handles btnSave.Click
        RaiseEvent Save()
    End Sub

	Public Sub Close() Implements INewObjectControl.Close
        RaiseEvent VisibleChanged()
    End Sub

    Public Sub HideButtons() Implements INewObjectControl.HideButtons
        stackButtons.Visibility = Windows.Visibility.Collapsed
        Grid1.Margin = New Thickness(40, 68, 24, 24)
    End Sub
End Class
