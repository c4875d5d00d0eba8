' Shows one line of status text in a coloured bar and hides it on a timer or on request. Show
' passes the text and status to ShowPermanent and then starts the DispatcherTimer. Its Tick calls
' Hide, which stops the timer, so each timed message hides only once. ShowPermanent stops any
' running timer first, so an earlier timed message cannot hide a later permanent one.
Imports System.Windows.Threading

''' <summary>
''' The notification bar of the program: one line of text coloured by its status. Show hides it
''' again after Interval seconds, ShowPermanent keeps it until Hide.
''' </summary>
Public Class NotificationControl
    Inherits UserControl

    ''' <summary>
    ''' Err and Errors share the value of Error; Info and Loading both fall to the Case Else blue.
    ''' </summary>
    Public Enum Statuses
        Info
        Loading
        Good
        Warning
        [Error]
        Err = [Error]
        Errors = [Error]
    End Enum

    ''' <summary>Seconds a notification from Show stays visible.</summary>
    Public Property Interval As Integer = 5

    Private WithEvents Timer1 As New DispatcherTimer
    Private ReadOnly _Border As New Border
    Private ReadOnly _Text As New TextBlock

    Public Sub New()
        _Text.Margin = New Thickness(10, 4, 10, 4)
        _Text.TextWrapping = TextWrapping.Wrap
        _Text.Foreground = Brushes.White
        _Border.Child = _Text
        Content = _Border
        Visibility = Visibility.Collapsed
    End Sub

    Public Sub Show(ByVal Text As String, ByVal Status As Statuses)
        ShowPermanent(Text, Status)
        ' Interval is read at each Show, so a change applies from the next message on.
        Timer1.Interval = TimeSpan.FromSeconds(Interval)
        Timer1.Start()
    End Sub

    Public Sub ShowPermanent(ByVal Text As String, ByVal Status As Statuses)
        Timer1.Stop()
        _Text.Text = Text
        Select Case Status
            Case Statuses.Good
                _Border.Background = Brushes.SeaGreen
            Case Statuses.Warning
                _Border.Background = Brushes.DarkOrange
            Case Statuses.Error
                _Border.Background = Brushes.Firebrick
            Case Else
                _Border.Background = Brushes.SteelBlue
        End Select
        Visibility = Visibility.Visible
    End Sub

    Public Sub Hide()
        Timer1.Stop()
        Visibility = Visibility.Collapsed
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Hide()
    End Sub

End Class
