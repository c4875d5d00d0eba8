''' <summary>
''' A row of page names. A click selects a name and raises Selected; setting SelectedItem only
''' marks the name (compared without case) and raises nothing.
''' </summary>
Public Class NavigateControl
    Inherits UserControl

    Public Event Selected(ByVal item As String)

    ''' <summary>Key of the TextBlock style given to the names, e.g. "MetroHeading1".</summary>
    Public Property StyleName As String

    Private ReadOnly _Panel As New WrapPanel
    Private _SelectedItem As String = ""

    Public Sub New()
        Content = _Panel
    End Sub

    Public Property SelectedItem As String
        Get
            Return _SelectedItem
        End Get
        Set(ByVal value As String)
            _SelectedItem = value
            For Each tb As TextBlock In _Panel.Children
                If String.Equals(tb.Text, value, StringComparison.CurrentCultureIgnoreCase) Then
                    tb.Opacity = 1
                Else
                    tb.Opacity = 0.5
                End If
            Next
        End Set
    End Property

    Public Sub Clear()
        _Panel.Children.Clear()
        _SelectedItem = ""
    End Sub

    Public Sub AddItem(ByVal Text As String)
        Dim tb As New TextBlock
        If Not String.IsNullOrEmpty(StyleName) Then tb.SetResourceReference(StyleProperty, StyleName)
        tb.Text = Text
        tb.FontSize = FontSize
        tb.Margin = New Thickness(0, 0, 20, 0)
        tb.Cursor = Input.Cursors.Hand
        tb.Opacity = 0.5
        AddHandler tb.MouseLeftButtonUp, AddressOf Item_Click
        _Panel.Children.Add(tb)
    End Sub

    Private Sub Item_Click(ByVal sender As Object, ByVal e As Input.MouseButtonEventArgs)
        SelectedItem = CType(sender, TextBlock).Text
        RaiseEvent Selected(_SelectedItem)
    End Sub

End Class
