''' <summary>
''' A text label; the TextBlock styles (Default, MetroHeading1) apply to it.
''' </summary>
Public Class TextLabel
    Inherits TextBlock
End Class
