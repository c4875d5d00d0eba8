''' <summary>
''' The version line of the settings page. No update server is asked: it shows the Version that
''' the program sets.
''' </summary>
Public Class CheckUpdatesControl
    Inherits UserControl

    Private _Version As Version
    Private ReadOnly _Text As New TextBlock

    Public Sub New()
        Content = _Text
    End Sub

    Public Property Version As Version
        Get
            Return _Version
        End Get
        Set(ByVal value As Version)
            _Version = value
            _Text.Text = "Installed version: " & If(value Is Nothing, "", value.ToString)
        End Set
    End Property

End Class
