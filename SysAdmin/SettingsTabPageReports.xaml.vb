''' <summary>
''' Sets the report-date checkbox from Reports.Settings on both Initialized and Loaded, overwriting
''' its state each time.
''' </summary>
Public Class SettingsTabPageReports

    Private Sub SettingsTabPageReports_Loaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized, Me.Loaded
        chkShowReportDate.IsChecked = Reports.Settings.ShowReportDate
    End Sub

End Class
