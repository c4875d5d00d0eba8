' Collects hardware or software data for one computer and saves each non-empty result through
' InventoryDB, with one store per category name. _Path, set only by the three-argument
' constructor, decides which Init overload each save uses.
Imports System.IO
Imports System.Management

Public Class InventoryScan
    Private _ComputerName As String
    Private _DomainName As String
    Private _Path As String

    Public Sub New(ByVal DomainName As String, ByVal ComputerName As String)
        _DomainName = DomainName
        _ComputerName = ComputerName
    End Sub

    Public Sub New(ByVal DomainName As String, ByVal ComputerName As String, ByVal Path As String)
        _DomainName = DomainName
        _ComputerName = ComputerName
        _Path = Path
    End Sub

    ''' <summary>
    ''' Queries and saves sixteen categories one at a time in this order. There is no exception
    ''' handling here, so a failure in one category stops the categories after it.
    ''' </summary>
    Public Sub Hardware()
        Dim h As New Hardware(_DomainName, _ComputerName)

        SaveHardware(h, "cdrom")
        SaveHardware(h, "monitor")
        SaveHardware(h, "diskdrives")
        SaveHardware(h, "ide")
        SaveHardware(h, "keyboard")
        SaveHardware(h, "memory")
        SaveHardware(h, "motherboard")
        SaveHardware(h, "networkadapter")
        SaveHardware(h, "operatingsystem")
        SaveHardware(h, "bios")
        SaveHardware(h, "pointing")
        SaveHardware(h, "processor")
        SaveHardware(h, "sounds")
        SaveHardware(h, "usb")
        SaveHardware(h, "video")
        SaveHardware(h, "printer")
    End Sub

    Private Sub SaveHardware(ByVal hard As Hardware, ByVal PropertyName As String)
        Dim listprop As New List(Of List(Of HardwareListItem))

        listprop = hard.Properties(PropertyName)

        ' A category with no entries writes nothing.
        If listprop.Count > 0 Then
            Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))

            ' Init must come before Save. When _Path is Nothing the store is keyed only by domain,
            ' computer and category.
            If _Path Is Nothing Then db.Init(_DomainName, _ComputerName, PropertyName) Else db.Init(_DomainName, _ComputerName, _Path, PropertyName)
            db.Save(listprop)
        End If
    End Sub

    ''' <summary>
    ''' Software is saved under the category name "software", and only if the WMI query returned at
    ''' least one entry.
    ''' </summary>
    Public Sub Software()
        Dim s As New Software
        Dim Result As New List(Of SoftwareListItem)

        Result = s.ListWMI(_DomainName, _ComputerName)

        If Result.Count > 0 Then
            Dim db As New InventoryDB(Of List(Of SoftwareListItem))
            If _Path Is Nothing Then db.Init(_DomainName, _ComputerName, "software") Else db.Init(_DomainName, _ComputerName, _Path, "software")
            db.Save(Result)
        End If
    End Sub
End Class
