' Lists the computer objects of a domain in a combo box and returns the chosen name qualified by
' that domain. View stores the domain and loads the items that Value then reads.
Imports System.Windows.Controls
Imports SysAdmin.ActiveDirectory


Partial Public Class ComputersListControl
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
        Return ComboBox1.SelectedValue + "." + _DomainName
    End Function
    Public Sub View(ByVal DomainName As String) Implements IParameterControl.View
        _DomainName = DomainName

        Dim objList As New List(Of ComputerItem)
        Try
            ' Queries the domain with the filter (objectCategory=computer). On any failure a
            ' notification is shown and the list stays empty, leaving the combo box with no items.
            objList = ADT(Of ComputerItem).List(_DomainName, "(objectCategory=computer)", "CN", "computer")
        Catch ex As Exception
            Controls.Notification.Show(My.Resources.Resource.ErrorMessage, Controls.NotificationControl.Statuses.Err)
        End Try

        ComboBox1.Items.Clear()

        For Index As Integer = 0 To objList.Count - 1
            ComboBox1.Items.Add(objList(Index).Name)
        Next Index

        ComboBox1.SelectedIndex = 0

     End Sub
End Class
