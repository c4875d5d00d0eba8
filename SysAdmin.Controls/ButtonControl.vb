''' <summary>
''' The button of the screens: a Button whose content (text or drawing) the XAML sets.
''' </summary>
Public Class ButtonControl
    Inherits Button

    ''' <summary>
    ''' A button that the XAML gives no content shows its tooltip, or else its name without "btn".
    ''' </summary>
    Protected Overrides Sub OnInitialized(ByVal e As EventArgs)
        MyBase.OnInitialized(e)
        If Content Is Nothing Then Content = If(ToolTip, If(Name.StartsWith("btn"), Name.Substring(3), Name))
    End Sub
End Class
