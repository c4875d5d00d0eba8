' Once loaded, wraps a Windows Forms WebBrowser in a WindowsFormsHost inside Grid1 and reloads one
' fixed page every 60 seconds.
Imports System.Windows.Forms.Integration
Imports System.Windows.Threading

Public Class AdsHomeControl

    Private WithEvents Timer1 As New DispatcherTimer

    Private _Address As String = "http://banners.example/ads.html"
    Private WithEvents WebBrowser1 As New System.Windows.Forms.WebBrowser

    Private Sub AdsHomeControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            Dim WFH As New WindowsFormsHost
            ' A WPF Grid cannot hold a Windows Forms control directly, so the host wraps it.
            WFH.Child = WebBrowser1
            Grid1.Children.Add(WFH)

            WebBrowser1.ScrollBarsEnabled = False
            WebBrowser1.Navigate(_Address)

            Timer1.Interval = TimeSpan.FromSeconds(60)
            Timer1.Start()
        Catch
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Navigating to the same address again reloads the page.
            WebBrowser1.Navigate(_Address)
        Catch
        End Try
    End Sub

End Class
