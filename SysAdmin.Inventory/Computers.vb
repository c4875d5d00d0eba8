' Resolves a host name through DNS and returns the first listed address as text, or Nothing if the
' lookup throws.
Imports System.Net

Public Class Computers

    Public Function CheckStatus(ByVal DNS As String) As String
        Try
            Dim objHost As IPHostEntry = System.Net.Dns.GetHostEntry(DNS)
            Dim objIP As IPAddress() = objHost.AddressList
            Return objIP(0).ToString
        Catch
            Return Nothing
        End Try
    End Function
End Class
