''' <summary>
''' A tile of the home screen: the glyph at the left, the Header and the Description from TextStart
''' on, all on the TileBackground.
''' </summary>
Public Class TileControl
    Inherits UserControl

    Private ReadOnly _Border As New Border
    ''' <summary>
    ''' The glyph is aligned top-left in the same grid cell as _Text, so the two overlap unless
    ''' TextStart moves the text past the glyph.
    ''' </summary>
    Private ReadOnly _Glyph As New TextBlock With {.FontSize = 20, .TextAlignment = TextAlignment.Center,
                                                   .HorizontalAlignment = HorizontalAlignment.Left, .VerticalAlignment = VerticalAlignment.Top,
                                                   .Margin = New Thickness(10)}
    ''' <summary>
    ''' The header keeps to one line and ends with an ellipsis when too long; the description wraps
    ''' instead.
    ''' </summary>
    Private ReadOnly _Header As New TextBlock With {.FontSize = 20, .TextTrimming = TextTrimming.CharacterEllipsis}
    Private ReadOnly _Description As New TextBlock With {.TextWrapping = TextWrapping.Wrap}
    Private ReadOnly _Text As New StackPanel With {.Margin = New Thickness(10)}
    Private _AccentColor As Color

    Public Sub New()
        _Text.Children.Add(_Header)
        _Text.Children.Add(_Description)
        Dim g As New Grid
        g.Children.Add(_Glyph)
        g.Children.Add(_Text)
        _Border.Child = g
        Content = _Border
    End Sub

    Public Property Header As String
        Get
            Return _Header.Text
        End Get
        Set(ByVal value As String)
            _Header.Text = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description.Text
        End Get
        Set(ByVal value As String)
            _Description.Text = value
        End Set
    End Property

    ''' <summary>The glyph: a character of the tile's font (or of TileGlyphStyle's).</summary>
    Public Property TileGlyph As String
        Get
            Return _Glyph.Text
        End Get
        Set(ByVal value As String)
            _Glyph.Text = value
        End Set
    End Property

    ''' <summary>
    ''' WPF's Width is NaN until set, so the glyph sizes to its text, and the getter returns that
    ''' NaN.
    ''' </summary>
    Public Property GlyphWidth As Double
        Get
            Return _Glyph.Width
        End Get
        Set(ByVal value As Double)
            _Glyph.Width = value
        End Set
    End Property

    Public Property GlyphHeight As Double
        Get
            Return _Glyph.Height
        End Get
        Set(ByVal value As Double)
            _Glyph.Height = value
        End Set
    End Property

    ''' <summary>
    ''' The FontSize 20 and the alignments set on the field are local values. A Style cannot change
    ''' them, and it also gives way to GlyphWidth, GlyphHeight and AccentColor once those are set.
    ''' </summary>
    Public Property TileGlyphStyle As Style
        Get
            Return _Glyph.Style
        End Get
        Set(ByVal value As Style)
            _Glyph.Style = value
        End Set
    End Property

    ''' <summary>The colour of the glyph.</summary>
    Public Property AccentColor As Color
        Get
            Return _AccentColor
        End Get
        Set(ByVal value As Color)
            _AccentColor = value
            ' A local Foreground outranks a Style setter, so once this is set the colour wins over
            ' any Foreground in TileGlyphStyle. The getter returns the stored colour, not the
            ' brush.
            _Glyph.Foreground = New SolidColorBrush(value)
        End Set
    End Property

    Public Property TileBackground As Brush
        Get
            Return _Border.Background
        End Get
        Set(ByVal value As Brush)
            _Border.Background = value
        End Set
    End Property

    ''' <summary>Distance from the tile's left edge at which the header and description start.</summary>
    Public Property TextStart As Double
        Get
            ' Reads 10 until TextStart is set, from the Thickness(10) that _Text starts with.
            Return _Text.Margin.Left
        End Get
        Set(ByVal value As Double)
            ' The other sides stay at the 10 that _Text starts with, so only the left edge
            ' changes.
            _Text.Margin = New Thickness(value, 10, 10, 10)
        End Set
    End Property

End Class
