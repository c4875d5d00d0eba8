' Lets a user tick items in a popup list of check boxes and reports the choice as a parameter. The
' button toggles the popup, and closing it or calling View rewrites the caption with the count of
' ticked boxes.
Imports System.Windows
Imports System.Windows.Automation
Imports System.Windows.Automation.Peers
Imports System.Windows.Automation.Provider
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Public Class ComputersInventoryTypesListControl
    Implements IParameterControl

    Private _DomainName As String

    Public Property Text As String Implements IParameterControl.Text
        Get
            Return TextBlock1.Text
        End Get
        Set(ByVal value As String)
            TextBlock1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Assumes every StackPanel1 child is a CheckBox, else the cast throws; ticked items A and B
    ''' give "A|B|", and none gives an empty string.
    ''' </summary>
    Public Function Value() As Object Implements IParameterControl.Value
        Dim selected As String = String.Empty
        For i As Integer = 0 To StackPanel1.Children.Count - 1
            Dim chbox As CheckBox = DirectCast(StackPanel1.Children(i), CheckBox)
            If chbox.IsChecked Then
                selected += chbox.Content + "|"
            End If
        Next
        Return selected
    End Function

    Public Sub View(ByVal DomainName As String) Implements IParameterControl.View
        _DomainName = DomainName
        ShowSelected()
    End Sub

    Private Sub Button1_Click(sender As Object, e As RoutedEventArgs) Handles Button1.Click
        If Not Popup1.IsOpen Then
            ' Sized on each open so the popup matches the control's current width.
            Popup1.Width = Me.ActualWidth
            Popup1.IsOpen = True
        Else
            Popup1.IsOpen = False
            ShowSelected()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites any caption set through Text; both callers ignore the returned list.
    ''' </summary>
    Private Function ShowSelected() As List(Of String)
        Dim result As New List(Of String)
        For i As Integer = 0 To StackPanel1.Children.Count - 1
            Dim chbox As CheckBox = DirectCast(StackPanel1.Children(i), CheckBox)
            If chbox.IsChecked Then
                result.Add(CStr(chbox.Content))
            End If
        Next
        TextBlock1.Text = "Selected " + result.Count.ToString() + " items"
        Return result
    End Function

End Class
