Imports System.Management
Public Class WMI
    Public Function GetProperties(ComputerName As String, QueryString As String, Params As ArrayList) As List(Of Hashtable)
        Dim retList As New List(Of Hashtable)
        Dim scope As New ManagementScope("\\" & ComputerName & "\root\cimv2")
        Dim searcher As New ManagementObjectSearcher(scope, New SelectQuery(QueryString))
        Dim queryCollection As ManagementObjectCollection = searcher.Get()
        For Each m As ManagementObject In queryCollection
            Dim retItem As Hashtable = New Hashtable
            For i As Integer = 0 To Params.Count - 1
                retItem.Add(Params(i), m(Params(i).ToString()))
            Next i
            retList.Add(retItem)
            m.Dispose()
        Next m
        queryCollection.Dispose()
        searcher.Dispose()
        Return retList
    End Function 'GetProperties


    Public Function GetPropertyItems(ComputerName As String, QueryString As String, Params As ArrayList) As List(Of ListItem)
        Dim retList As New List(Of ListItem)
        Try
            Dim scope As New ManagementScope("\\" & ComputerName & "\root\cimv2")
            Dim searcher As New ManagementObjectSearcher(scope, New SelectQuery(QueryString))
            Dim queryCollection As ManagementObjectCollection = searcher.Get()
            For Each m As ManagementObject In queryCollection
                For i As Integer = 0 To Params.Count - 1
                    Dim retItem As New ListItem
                    retItem.Name = Params(i)
                    retItem.Value = m(Params(i).ToString())
                    retList.Add(retItem)
                Next i
                m.Dispose()
            Next m
            queryCollection.Dispose()
            searcher.Dispose()
        Catch ex As Exception

        End Try
        Return retList
    End Function 'GetPropertyItems


    Public Function LoadValue(ComputerName As String, Type As String, Name As String) As Long
        Dim RetVal As Long = 0
        Try
            ' set management scope
            Dim scope As New ManagementScope("\\" & ComputerName & "\root\cimv2")


            ' The path to the requested class
            Dim path As New ManagementPath(Type)

            'create the options object, and tell
            'WMI to use amended qualifiers
            Dim options As New ObjectGetOptions(Nothing, TimeSpan.MaxValue, True)

            ' Get the management class
            Dim objClass As New ManagementClass(scope, path, options)
            objClass.Options.UseAmendedQualifiers = True

            'read the qualifier data of the class
            Dim qdc As QualifierDataCollection = objClass.Qualifiers


            ' Enumerate the instances of the class; the value of the last instance is returned
            Dim mo As ManagementObject
            Dim Instances As ManagementObjectCollection = objClass.GetInstances()
            For Each mo In Instances
                RetVal = CLng(mo(Name))
                mo.Dispose()
            Next
            Instances.Dispose()
            objClass.Dispose()
        Catch
        End Try
        Return RetVal
    End Function 'LoadValue

    Public Function LoadValueFromPath(Path As String, Type As String, Name As String) As Long
        Dim RetVal As Long = 0
        Try
            ' set management scope
            Dim scope As New ManagementScope(Path)


            ' The path to the requested class
            Dim classPath As New ManagementPath(Type)

            'create the options object, and tell
            'WMI to use amended qualifiers
            Dim options As New ObjectGetOptions(Nothing, TimeSpan.MaxValue, True)

            ' Get the management class
            Dim objClass As New ManagementClass(scope, classPath, options)
            objClass.Options.UseAmendedQualifiers = True

            'read the qualifier data of the class
            Dim qdc As QualifierDataCollection = objClass.Qualifiers


            ' Enumerate the instances of the class; the value of the last instance is returned
            Dim mo As ManagementObject
            Dim Instances As ManagementObjectCollection = objClass.GetInstances()
            For Each mo In Instances
                RetVal = CLng(mo(Name))
                mo.Dispose()
            Next
            Instances.Dispose()
            objClass.Dispose()
        Catch
        End Try
        Return RetVal
    End Function 'LoadValueFromPath


    Public Function CheckWMIConnect(ComputerName As String) As Boolean
        Dim RetVal As Boolean = True
        'Connect to WMI
        Dim ConnOptions As New ConnectionOptions()
        Dim path As New ManagementPath("\\" & ComputerName & "\root\cimv2")
        Dim scope As New ManagementScope(path, ConnOptions)
        Try
            scope.Connect()
        Catch ex As Exception
            RetVal = False
        Finally
            scope.Clone()
        End Try
        Return RetVal
    End Function
End Class
