' Shows the details of a list item. Show fills the header, resets NavigateControl1 to a single
' overview entry, clears Grid1 and adds one details control chosen by the item's lower-cased type.
' The same navigator is passed to that child's Show, so the child and this panel share it. The
' Back button and Close both end in VisibleChanged, so listeners handle the hiding.
Imports SysAdmin.Controls
Imports SysAdmin.Management
Imports SysAdmin.Reports
Imports SysAdmin.Extended

Public Class PropertiesControl
    Implements IPropertiesControl

    Public Event VisibleChanged()

    ''' <summary>
    ''' Close this control.
    ''' </summary>
    Private Sub btnBack_Click() Handles btnBack.Click
        Me.Close()
    End Sub

	''' <summary>
	''' Close the details control.
	''' 
	''' Raise the visiblechanged event
	''' </summary>
	Public Sub Close() Implements IPropertiesControl.Close
		RaiseEvent VisibleChanged()
	End Sub

	''' <summary>
    ''' Show this control and set all the details.
    ''' </summary>
    ''' <param name="item">The ManagementListItem associated with the item selected.</param>
    Public Sub Show(ByVal item As ManagementListItem) Implements IPropertiesControl.Show
        txtHeader.Text = item.Name
        txtDescription.Text = item.Description
        NavigateControl1.Visibility = Windows.Visibility.Visible

        ' The style and font size are set again on every Show, so the navigator looks the same no
        ' matter how it was left.
        NavigateControl1.StyleName = "MetroHeading1"
        NavigateControl1.FontSize = 16

        ' Clearing first drops entries left from the previously shown item. Selecting the same
        ' resource string then marks the overview as the current entry before any child runs.
        NavigateControl1.Clear()
        NavigateControl1.AddItem(My.Resources.Resource.OverviewNavigate)
        NavigateControl1.SelectedItem = My.Resources.Resource.OverviewNavigate

        ' The grid is cleared before the switch, so a type with no matching case leaves Grid1
        ' empty while the header still shows the new item.
        Grid1.Children.Clear()

        Select Case item.Type.ToLower
            Case "computer"
                Dim c As New ComputerControl
                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)

            Case "contact"
                Dim c As New ContactControl
                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)

            Case "group"
                Dim c As New GroupControl
                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)

            Case "printer"
                Dim c As New PrinterControl
                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)

            Case "user"
                Dim c As New UsersControl
                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)

            Case "report"
                Dim c As New ReportPreviewControl
                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)

            Case "inventory"
                ' Inventory details come from an Inventory instance's ComputerControl, used only
                ' through IComputerControl, unlike the other cases that construct their controls
                ' directly.
                Dim c As IComputerControl = New Inventory().ComputerControl

                c.Show(NavigateControl1, item)
                Grid1.Children.Add(c)
        End Select
    End Sub
End Class
