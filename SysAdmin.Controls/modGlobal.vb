Imports SysAdmin.ActiveDirectory

''' <summary>
''' What the screens of every part share: the theme, the program's notification bar and new-object
''' screen, the domains found at start and the scan progress.
''' </summary>
Public Module modGlobal

    Public Enum ThemeType
        LightTheme
        DarkTheme
    End Enum

    ''' <summary>The notification bar that the program shows; the program sets it at start.</summary>
    Public Property Notification As NotificationControl
        Get
            Return _Notification
        End Get
        Set(ByVal value As NotificationControl)
            _Notification = value
        End Set
    End Property

    ''' <summary>The program's new-object screen; the program sets it at start.</summary>
    Public NewObject As INewObjectControl

    ''' <summary>The domains that the program fills at start.</summary>
    Public Domains As New List(Of DomainListItem)

    ' The WPF objects are kept As Object so that the module also loads where WPF is missing (Mono):
    ' Domains and ThemeType are used outside the screens too.
    Private _Notification As Object
    Private _Progress As Object
    Private _SelectedTheme As ThemeType = ThemeType.LightTheme

    ''' <summary>
    ''' Pack address of a theme's resource dictionary, e.g.
    ''' pack://application:,,,/SysAdmin.Controls;component/Themes/Light.xaml.
    ''' </summary>
    Public Function ThemeUri(ByVal Theme As ThemeType) As Uri
        Dim name As String = If(Theme = ThemeType.DarkTheme, "Dark", "Light")
        Return New Uri("pack://application:,,,/SysAdmin.Controls;component/Themes/" & name & ".xaml", UriKind.Absolute)
    End Function

    ''' <summary>
    ''' Setting it puts the theme's dictionary in place of the other one among the Application's
    ''' merged dictionaries; DynamicResource users change at once.
    ''' </summary>
    Public Property SelectedTheme As ThemeType
        Get
            Return _SelectedTheme
        End Get
        Set(ByVal value As ThemeType)
            _SelectedTheme = value
            If Application.Current Is Nothing Then Return

            Dim dictionaries = Application.Current.Resources.MergedDictionaries
            For i As Integer = dictionaries.Count - 1 To 0 Step -1
                Dim source = dictionaries(i).Source
                If source IsNot Nothing AndAlso (source.Equals(ThemeUri(ThemeType.LightTheme)) OrElse source.Equals(ThemeUri(ThemeType.DarkTheme))) Then
                    dictionaries.RemoveAt(i)
                End If
            Next
            dictionaries.Add(New ResourceDictionary With {.Source = ThemeUri(value)})
        End Set
    End Property

    ''' <summary>
    ''' Shows the progress bar of a scan at the end of the panel (once) and returns its value, 0 to 100.
    ''' </summary>
    Public Function hfProgress(ByVal Panel As Panel) As Integer
        Dim bar As ProgressBar = _Progress
        If bar Is Nothing OrElse bar.Parent IsNot Panel Then
            bar = New ProgressBar With {.Minimum = 0, .Maximum = 100, .Width = 150, .Height = 16, .Margin = New Thickness(10, 0, 0, 0)}
            Panel.Children.Add(bar)
            _Progress = bar
        End If
        Return CInt(bar.Value)
    End Function

    ''' <summary>Sets the value of the scan's progress bar (0 to 100).</summary>
    Public Sub hfSetProgress(ByVal Value As Integer)
        Dim bar As ProgressBar = _Progress
        If bar IsNot Nothing Then bar.Value = Value
    End Sub

End Module
