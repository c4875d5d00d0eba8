' Queries the root\cimv2 WMI namespace on a named computer and returns one Hashtable per result
' object, keyed by the requested property names.
Imports System.Management

Public Class WMI

    Public Function GetProperties(ByVal ComputerName As String, ByVal QueryString As String, ByVal Params As ArrayList) As List(Of Hashtable)
        Dim Result As New List(Of Hashtable)
        Try
            Dim ms As New ManagementScope("\\" + ComputerName + "\root\cimv2")
            Dim o As New ManagementObjectSearcher(ms, New SelectQuery(QueryString))
            Dim moc As ManagementObjectCollection = o.Get()

            For Each m As ManagementObject In moc

                Dim ht As New Hashtable

                For i As Integer = 0 To Params.Count - 1
                    ' Each Params entry becomes a key for that property's value. A duplicate entry
                    ' makes Add throw, and because exceptions are swallowed the caller then gets
                    ' only the rows gathered so far.
                    ht.Add(Params(i), m.Item(Params(i).ToString()))
                Next

                Result.Add(ht)
                m.Dispose()
            Next
            moc.Dispose()
            o.Dispose()

        Catch ex As Exception

        End Try
        Return Result
    End Function

End Class
