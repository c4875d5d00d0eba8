Public Class RegistrationControl

    ''' <summary>
    ''' Asks the licence server about the key; its refusal is shown under the button.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnRegister.Click
        If New LicenceServer.Server().Check(txtKey.Text) Then
            txtRefused.Visibility = Windows.Visibility.Collapsed
        Else
            txtRefused.Visibility = Windows.Visibility.Visible
        End If
    End Sub

End Class
