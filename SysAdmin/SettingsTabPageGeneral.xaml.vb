Imports SysAdmin.Extended

Public Class SettingsTabPageGeneral

    Private Sub SettingsTabPageGeneral_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Me.AboutInfo.Text = My.Resources.Resource.AboutLabel + " SysAdmin Anywhere"

        Me.CheckUpdatesControl1.Version = My.Application.Info.Version


        ' Any failure reading resources or assembly info is swallowed, leaving these labels unset.
        Try
            Me.VersionInfo.Text = My.Resources.Resource.VersionLabel + " " + My.Application.Info.Version.ToString

            Me.CopyrightInfo.Text = My.Application.Info.Copyright
        Catch
        End Try

        Try
            Dim extension As New Extended.Extension

            If extension.IsInstalled = True Then
                Me.RegistrationControl1.Visibility = Windows.Visibility.Visible
                ' Runs after the first block, so the suffix is appended to whatever version text
                ' it set.
                Me.VersionInfo.Text += " + Extension"
            Else
                Me.RegistrationControl1.Visibility = Windows.Visibility.Collapsed
            End If

        Catch

        End Try
    End Sub
End Class
