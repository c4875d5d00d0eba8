''' <summary>
''' Stands in for the ad banner of the unregistered program (no ad server is asked): a plain
''' banner that the screens show while the extension is not registered.
''' </summary>
Public Class AdsControl
    Inherits UserControl

    Public Sub New()
        Dim tb As New TextBlock With {.Text = "Advertisement", .Margin = New Thickness(6, 2, 6, 2)}
        tb.SetResourceReference(TextBlock.ForegroundProperty, "SecondText")
        Content = tb
    End Sub

End Class
