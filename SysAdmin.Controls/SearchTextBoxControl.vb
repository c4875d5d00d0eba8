''' <summary>
''' The search box of the lists: raises TextChanged with the text at each change. The hint
''' "Search" shows while it is empty.
''' </summary>
Public Class SearchTextBoxControl
    Inherits UserControl

    Public Event TextChanged(ByVal Text As String)

    Private WithEvents TextBox1 As New TextBox
    Private ReadOnly _Hint As New TextBlock With {.Text = "Search", .IsHitTestVisible = False, .Margin = New Thickness(4, 2, 0, 0)}

    Public Sub New()
        Dim g As New Grid
        g.Children.Add(TextBox1)
        g.Children.Add(_Hint)
        Content = g
        ThemeChanged()
    End Sub

    Public Property Text As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    ''' <summary>Takes the colours of the current theme (ActiveText, SecondText).</summary>
    Public Sub ThemeChanged()
        TextBox1.SetResourceReference(ForegroundProperty, "ActiveText")
        TextBox1.SetResourceReference(BackgroundProperty, "Transparent")
        _Hint.SetResourceReference(TextBlock.ForegroundProperty, "SecondText")
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles TextBox1.TextChanged
        _Hint.Visibility = If(TextBox1.Text = "", Visibility.Visible, Visibility.Collapsed)
        RaiseEvent TextChanged(TextBox1.Text)
    End Sub

End Class
