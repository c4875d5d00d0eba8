''' <summary>
''' One report row: device type, device name, property name, value and computer.
''' </summary>
Public Class HardwareFullListItem

    Public Property DeviceType As String


    Public Property DeviceName As String


    Public Property Name As String


    Public Property Value As String


    Public Property ComputerName As String

End Class
