' Stand-in for the Extended WPF Toolkit's NumericUpDown (WPFToolkit.Extended, not served):
' a plain text box for a number, with the Text that the settings pages read and write.
Public Class NumericUpDown
    Inherits System.Windows.Controls.TextBox
End Class
