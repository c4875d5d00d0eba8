' Shows one domain as a tile listing its domain mode and role holders, then pings the domain name
' in the background every 60 seconds and colours the tile by the result. Show must run first,
' because it stores the name that Ping sends to and starts both the first ping and the timer. Ping
' runs on a thread-pool thread through the delegate's BeginInvoke. CallbackMethod then collects
' the reply and passes it through the Dispatcher to UpdateUIIndicators.
Imports System.Net.NetworkInformation
Imports System.Runtime.Remoting.Messaging
Imports System.Windows
Imports System.Windows.Threading

Public Class ActiveDirectoryControl

#Region " Variables "
    Private WithEvents Timer1 As New DispatcherTimer

    Dim _DomainName As String
#End Region

#Region " Methods "

    Public Sub Show(ByVal Domain As ActiveDirectory.DomainListItem)
        _DomainName = Domain.Name

        TileControl1.Header = _DomainName.ToLower
        TileControl1.Description = "PDC emulator: " & Domain.fsmoPDC & vbNewLine & _
                                   "Infrastructure manager: " & Domain.fsmoINFRA & vbNewLine & _
                                   "Rid master: " & Domain.fsmoRID & vbNewLine
        ' vbNewLine is two characters (CR LF), so removing the last two characters drops the line
        ' break after the Rid master line before the domain mode line is put in front.
        TileControl1.Description = "Domain mode: " & Domain.DomainMode & vbNewLine & _
                                   TileControl1.Description.Remove(TileControl1.Description.Length - 2)

        AsynchronousStart()

        Timer1.Interval = TimeSpan.FromSeconds(60)
        Timer1.Start()
    End Sub

    Private Function Ping() As PingReply
        Try
            Using oPing As New Ping
                ' If Send throws, for example when the name cannot be resolved, the empty Catch
                ' lets the function return Nothing, which UpdateUIIndicators treats as a failure.
                Return oPing.Send(_DomainName)
            End Using
        Catch
        End Try
    End Function

    Private Sub AsynchronousStart()
        Dim AsyncMethod = New AsyncMethodHandler(AddressOf Ping)

        AsyncMethod.BeginInvoke(AddressOf CallbackMethod, Nothing)
    End Sub

    Protected Sub CallbackMethod(ByVal ar As IAsyncResult)
        Try
            ' The IAsyncResult from a delegate's BeginInvoke is an AsyncResult, and its
            ' AsyncDelegate gives back the delegate so EndInvoke can collect the PingReply.
            Dim AsyncRes As AsyncResult = CType(ar, AsyncResult)
            Dim AsyncDelegate As AsyncMethodHandler = CType(AsyncRes.AsyncDelegate, AsyncMethodHandler)

            Dim Result = AsyncDelegate.EndInvoke(ar)

            UpdateUI(Result)
        Catch
        End Try
    End Sub

    Delegate Sub UpdateUIHandler(ByVal Result As PingReply)
    Sub UpdateUI(ByVal Result As PingReply)
        Dim updater As New UpdateUIHandler(AddressOf UpdateUIIndicators)
        ' The tile may only be touched on the UI thread, and Invoke blocks the callback thread
        ' until the update has run.
        [Dispatcher].Invoke(DispatcherPriority.Normal, updater, Result)
    End Sub

    Sub UpdateUIIndicators(ByVal Result As PingReply)
        ' Both a Nothing reply and any non-Success status give the error brush.
        If Not IsNothing(Result) Then
            If Result.Status = IPStatus.Success Then
                TileControl1.TileBackground = Application.Current.Resources.Item("HyperlinkUsername")
            Else
                TileControl1.TileBackground = Application.Current.Resources.Item("MetroTextBoxErrorBorder")
            End If
        Else
            TileControl1.TileBackground = Application.Current.Resources.Item("MetroTextBoxErrorBorder")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        AsynchronousStart()
    End Sub

#End Region

#Region " Delegates "
    Delegate Function AsyncMethodHandler() As PingReply
#End Region

End Class
