' Reads and starts scans of an inventory stored on disk as folders under
' Settings.InventoryPath\Inventory, one per domain, each holding one folder per computer. List,
' ListComputers and ListDomains turn subfolder names into results, and a missing directory gives
' an empty list rather than an error. The Scan methods build an InventoryScan for one computer and
' run its software or hardware pass synchronously.
Imports System.IO
Imports System.Management

Public Class Inventory
    Public Function List(ByVal DomainName As String) As List(Of InventoryListItem)
        Dim result As New List(Of InventoryListItem)
        Dim s As New Settings
        ' For an InventoryPath of "D:\Inv" and domain "corp", this reads "D:\Inv\Inventory\corp".
        Dim strpath As String = s.InventoryPath + "\Inventory\" + DomainName
        Dim d As New DirectoryInfo(strpath)

        If d.Exists Then
            Dim subfolders As DirectoryInfo() = d.GetDirectories()
            Dim i As Integer

            For i = 0 To subfolders.Length - 1
                Dim item As New InventoryListItem
                item.ComputerName = subfolders(i).Name
                ' The last verify time is the computer folder's last write time, formatted in the
                ' current culture.
                item.LastVerify = subfolders(i).LastWriteTime.ToString
                result.Add(item)
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' The two-argument overloads leave InventoryScan's path as Nothing, so it uses the InventoryDB
    ''' Init form without a path.
    ''' </summary>
    Public Sub ScanSoftware(ByVal DomainName As String, ByVal ComputerName As String)
        Dim inv As New InventoryScan(DomainName, ComputerName)
        inv.Software()
    End Sub

    Public Sub ScanHardware(ByVal DomainName As String, ByVal ComputerName As String)
        Dim inv As New InventoryScan(DomainName, ComputerName)
        inv.Hardware()
    End Sub

    ''' <summary>
    ''' This overload and the next also pass Path through to InventoryScan.
    ''' </summary>
    Public Sub ScanSoftware(ByVal DomainName As String, ByVal ComputerName As String, ByVal Path As String)
        Dim inv As New InventoryScan(DomainName, ComputerName, Path)
        inv.Software()
    End Sub

    Public Sub ScanHardware(ByVal DomainName As String, ByVal ComputerName As String, ByVal Path As String)
        Dim inv As New InventoryScan(DomainName, ComputerName, Path)
        inv.Hardware()
    End Sub

    ''' <summary>
    ''' Returns the same folder names as List, without timestamps.
    ''' </summary>
    Public Function ListComputers(ByVal DomainName As String) As List(Of String)
        Dim result As New List(Of String)
        Dim s As New Settings
        Dim strpath As String = s.InventoryPath + "\Inventory\" + DomainName
        Dim d As New DirectoryInfo(strpath)

        If d.Exists Then
            Dim subfolders As DirectoryInfo() = d.GetDirectories()
            Dim i As Integer

            For i = 0 To subfolders.Length - 1
                result.Add(subfolders(i).Name)
            Next
        End If

        Return result
    End Function

    Public Function ListDomains() As List(Of String)
        Dim result As New List(Of String)
        Dim s As New Settings
        ' Reads one level higher: each subfolder here is a domain.
        Dim strpath As String = s.InventoryPath + "\Inventory"
        Dim d As New DirectoryInfo(strpath)

        If d.Exists Then
            Dim subfolders As DirectoryInfo() = d.GetDirectories()
            Dim i As Integer

            For i = 0 To subfolders.Length - 1
                result.Add(subfolders(i).Name)
            Next
        End If

        Return result
    End Function
End Class
