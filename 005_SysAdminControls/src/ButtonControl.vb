''' <summary>
''' The button of the screens: a Button whose content (text or drawing) the XAML sets.
''' </summary>
Public Class ButtonControl
    Inherits Button
End Class
