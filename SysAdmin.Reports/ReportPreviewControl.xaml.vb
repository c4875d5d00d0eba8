' Shows a report's parameter form and its rendered output. Show builds the form from the report's
' parameter definitions. The Generate button reads the values back and runs the report's Results
' on a thread-pool thread through a delegate's BeginInvoke. The callback then marshals the
' returned list to the dispatcher thread, where View binds it into the ReportViewer. _Report,
' _mItem and _ParamValues carry state between these steps, so Show must run before Generate is
' used.
Imports System.Windows.Controls
Imports Microsoft.Reporting.WinForms

Public Partial Class ReportPreviewControl
    Private _mItem As Controls.ManagementListItem
    Private _Report As Extended.IReport
    Private _ParamValues As System.Collections.Generic.List(Of Extended.ReportParams)

    Public Sub Show(ByRef nav As Controls.NavigateControl, ByVal item As Controls.ManagementListItem)
        _mItem = item
        nav.Visibility = Windows.Visibility.Collapsed
        ' Tag must hold the IReport for this item; it is converted implicitly, so anything else
        ' fails here.
        _Report = _mItem.Tag
        Canvas1.Children.Clear()
        If IsNothing(_Report.Params) Then
            Dim tb As New TextBlock
            tb.Text = My.Resources.Resource.ReportDoesntContainParametersLabel
            Canvas1.Children.Add(tb)
        Else
            ' Children are added in pairs: a label at an even index with the parameter name in its
            ' Tag, then its input control. GetParamValues relies on this layout to read the values
            ' back.
            Dim fp As New Controls.FormPanel
            fp.Columns = 1
            fp.VerticalAlignment = Windows.VerticalAlignment.Top
            fp.LabelControlSpacing = 10
            fp.RowSpacing = 7
            For Each rp In _Report.Params
                Dim ltb As New TextBlock
                ltb.Text = rp.Label
                ltb.Tag = rp.Name
                fp.Children.Add(ltb)
                Select Case rp.Type
                    Case Extended.ReportParams.ParamTypes.Computers, Extended.ReportParams.ParamTypes.Text
                        Dim cl As New ComputersListControl
                        cl.View(_mItem.DomainName)
                        fp.Children.Add(cl)
                    Case Extended.ReportParams.ParamTypes.ComputersInventoryItems
                        Dim cl As New ComputersInventoryListControl
                        cl.View(_mItem.DomainName)
                        fp.Children.Add(cl)
                    Case Extended.ReportParams.ParamTypes.InventoryTypes
                        Dim cl As New ComputersInventoryTypesListControl
                        cl.View(_mItem.DomainName)
                        fp.Children.Add(cl)
                End Select
            Next
            Canvas1.Children.Add(fp)
        End If
    End Sub
    Public Delegate Function AsyncMethodHandler() As System.Collections.IList

    Private Function Generate() As System.Collections.IList
        Return _Report.Results(_mItem.DomainName, _ParamValues)
    End Function
    Private Sub btnGenerate_Click() Handles btnGenerate.Click
        ' Printing stays disabled until View succeeds with the new data.
        btnPrint.IsEnabled = False
        ' Values are read here on the UI thread; the background work then sees only _ParamValues,
        ' not the controls.
        _ParamValues = GetParamValues()
        AsynchronousStart()
    End Sub
    Sub View(ByVal Name As String, ByVal Description As String, lst As System.Collections.IList, ByVal Template As String)
        Try
            Dim ReportData As New System.Windows.Forms.BindingSource
            ReportData.DataSource = lst
            Dim rprtSrc As New ReportDataSource
            ' The template needs a dataset named DataSet1 and the four parameters set below,
            ' ReportName, ReportDescription, ReportCreated and ReportException; otherwise the
            ' Catch shows the error notification.
            rprtSrc.Name = "DataSet1"
            rprtSrc.Value = ReportData
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(rprtSrc)
            ReportViewer1.LocalReport.ReportPath = "Templates\" & Template
            ReportViewer1.LocalReport.SetParameters(New ReportParameter("ReportName", Name))
            ReportViewer1.LocalReport.SetParameters(New ReportParameter("ReportDescription", Description))
            If Settings.ShowReportDate Then
                ReportViewer1.LocalReport.SetParameters(New ReportParameter("ReportCreated", Now.ToString))
            Else
                ReportViewer1.LocalReport.SetParameters(New ReportParameter("ReportCreated", " "))
            End If
            Dim oExt As New Extended.Extension
            ' When the extension is installed and valid, ReportException is not set in this
            ' method. Only the invalid case gets the trial message, and the not-installed case
            ' gets a single space.
            If oExt.IsInstalled Then
                If Not oExt.IsValid Then
                    ReportViewer1.LocalReport.SetParameters(New ReportParameter("ReportException", My.Resources.Resource.TrialMessage))
                End If
            Else
                ReportViewer1.LocalReport.SetParameters(New ReportParameter("ReportException", " "))
            End If
            ReportViewer1.RefreshReport()
            ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            ReportViewer1.ZoomMode = ZoomMode.PageWidth
            btnPrint.IsEnabled = True
        Catch ex As Exception
            Controls.Notification.Show(My.Resources.Resource.ErrorMessage, Controls.NotificationControl.Statuses.Err)
            ' Exiting here skips the Hide call below.
            Exit Sub
        End Try
        Controls.Notification.Hide()
    End Sub

    Private Sub AsynchronousStart()
        Controls.Notification.ShowPermanent(My.Resources.Resource.PreparationReportPleaseWaitMessage, Controls.NotificationControl.Statuses.Info)
        Cursor = Windows.Input.Cursors.Wait
        Dim worker As New AsyncMethodHandler(AddressOf Generate)
        Dim cb As AsyncCallback
        cb = New AsyncCallback(AddressOf CallbackMethod)
        ' CallbackMethod runs on the thread-pool thread when Generate finishes, not on the UI
        ' thread.
        worker.BeginInvoke(cb, Nothing)
    End Sub
    Protected Sub CallbackMethod(ByVal ar As System.IAsyncResult)
        Try
            Dim result As System.Runtime.Remoting.Messaging.AsyncResult = ar
            Dim caller As AsyncMethodHandler = result.AsyncDelegate
            ' EndInvoke rethrows any exception raised inside Generate, so report failures land in
            ' the Catch. The Catch uses Dispatcher.BeginInvoke because this code is not on the UI
            ' thread.
            Dim Lst As System.Collections.IList = caller.EndInvoke(ar)
            UpdateUI(Lst)
        Catch
            Dispatcher.BeginInvoke(Sub() Controls.Notification.Show(My.Resources.Resource.ErrorMessage, Controls.NotificationControl.Statuses.Err))
            Dispatcher.BeginInvoke(Sub() Cursor = Windows.Input.Cursors.Arrow)
        End Try
    End Sub
    Public Delegate Sub UpdateUIHandler(ByVal Result As System.Collections.IList)

    Sub UpdateUI(ByVal Result As System.Collections.IList)
        Dim del As New UpdateUIHandler(AddressOf UpdateUIIndicators)
        ' Invoke blocks the worker thread until UpdateUIIndicators has run on the dispatcher
        ' thread.
        Dispatcher.Invoke(Windows.Threading.DispatcherPriority.Normal, del, Result)
    End Sub

    Sub UpdateUIIndicators(ByVal Result As System.Collections.IList)
        ' Status is read after Results has returned, so a report whose status is not OK is shown
        ' as an error even when a list came back.
        If _Report.Status = Extended.Reports.ReportStatuses.OK Then
            View(_Report.Name, _Report.ResultDescription, Result, _Report.Template)
        Else
            Controls.Notification.Show(My.Resources.Resource.ErrorMessage, Controls.NotificationControl.Statuses.Err)
        End If
        Cursor = Windows.Input.Cursors.Arrow
    End Sub
    Private Function GetParamValues() As System.Collections.Generic.List(Of Extended.ReportParams)
        Dim ret As New System.Collections.Generic.List(Of Extended.ReportParams)
        ' Any failure is swallowed and the values gathered so far are returned. When the report
        ' has no parameters, the first child is a TextBlock, the cast to FormPanel throws, and the
        ' result is an empty list.
        Try
            Dim cnv As Controls.FormPanel = Canvas1.Children(0)
            ' With three parameters the panel holds six children, so j visits 0, 2 and 4 and pairs
            ' each label with the control at j + 1. Names match case-insensitively; Name, Label
            ' and Type come from the report definition, and only Value comes from the control.
            For i = 0 To _Report.Params.Count - 1
                For j = 0 To cnv.Children.Count - 2 Step 2
                    Dim tb As TextBlock = cnv.Children(j)
                    If tb.Tag.ToString.ToLower = _Report.Params(i).Name.ToLower Then
                        Dim cnt As IParameterControl = cnv.Children(j + 1)
                        Dim rp As New Extended.ReportParams
                        rp.Name = _Report.Params(i).Name
                        rp.Label = _Report.Params(i).Label
                        rp.Type = _Report.Params(i).Type
                        rp.Value = cnt.Value
                        ret.Add(rp)
                    End If
                Next
            Next
        Catch
        End Try
        Return ret
    End Function

    Private Sub btnPrint_Click() Handles btnPrint.Click
        ReportViewer1.PrintDialog()
    End Sub

    Private Sub btnZoomIn_Click() Handles btnZoomIn.Click
        ' ZoomPercent only applies in Percent mode, so the mode is switched first.
        ReportViewer1.ZoomMode = ZoomMode.Percent
        ReportViewer1.ZoomPercent += 10
    End Sub

    Private Sub btnZoomOut_Click() Handles btnZoomOut.Click
        ReportViewer1.ZoomMode = ZoomMode.Percent
        ' Steps down by 10 but never below 10 percent: from 15 the result is Math.Max(5, 10) = 10.
        ReportViewer1.ZoomPercent = Math.Max(ReportViewer1.ZoomPercent - 10, 10)
    End Sub

    Private Sub btnActualSize_Click() Handles btnActualSize.Click
        ReportViewer1.ZoomMode = ZoomMode.Percent
        ReportViewer1.ZoomPercent = 100
    End Sub
    Private Sub btnPageWidth_Click() Handles btnPageWidth.Click
        ReportViewer1.ZoomMode = ZoomMode.PageWidth
    End Sub

    Private Sub btnWholePage_Click() Handles btnWholePage.Click
        ReportViewer1.ZoomMode = ZoomMode.FullPage
    End Sub

End Class
