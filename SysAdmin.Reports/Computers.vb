' Provides computer-level data for reports. ComputerItem is the row shape filled from directory
' attributes, each property tied by ADAttribute to the attribute whose value it receives.
' Computers resolves a host name to an address and lists installed software either through a WMI
' query or by reading a machine's uninstall registry keys remotely. Both software methods produce
' SoftwareListItem rows, but they differ in which fields they fill and in what they return on
' failure.
Imports System.Net

Public Class ComputerItem
    <SysAdmin.ActiveDirectory.ADAttribute("Guid")>
    Public Property Guid As String
    <SysAdmin.ActiveDirectory.ADAttribute("CN")>
    Public Property Name As String
    <SysAdmin.ActiveDirectory.ADAttribute("description")>
    Public Property Description As String
    <SysAdmin.ActiveDirectory.ADAttribute("location")>
    Public Property Location As String
    <SysAdmin.ActiveDirectory.ADAttribute("managedBy")>
    Public Property ManagedBy As String
    <SysAdmin.ActiveDirectory.ADAttribute("operatingSystem")>
    Public Property OperatingSystem As String
    <SysAdmin.ActiveDirectory.ADAttribute("operatingSystemServicePack")>
    Public Property OperatingSystemServicePack As String
    <SysAdmin.ActiveDirectory.ADAttribute("operatingSystemVersion")>
    Public Property OperatingSystemVersion As String
    <SysAdmin.ActiveDirectory.ADAttribute("distinguishedName")>
    Public Property DistinguishedName As String
    ''' <summary>
    ''' Bound to the directory attribute name, while Name above is bound to CN, so the two can hold
    ''' different values.
    ''' </summary>
    <SysAdmin.ActiveDirectory.ADAttribute("name")>
    Public Property PreWindows2000 As String
    <SysAdmin.ActiveDirectory.ADAttribute("dNSHostName")>
    Public Property DNS As String
    <SysAdmin.ActiveDirectory.ADAttribute("canonicalName")>
    Public Property CanonicalName As String
End Class
Public Class Computers

    ''' <summary>
    ''' Return If Computer is On Line
    ''' </summary>
    ''' <param name="DNS"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckStatus(ByVal DNS As String) As String
        ' Only resolves the name through DNS and returns the first address as text; any failure
        ' gives Nothing, including a name that resolves to no addresses, where index 0 throws.
        Try
            Dim AddressList() As System.Net.IPAddress
            Dim addressInfo As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(DNS)
            AddressList = addressInfo.AddressList
            Return AddressList(0).ToString()
        Catch
            Return Nothing
        End Try
    End Function
    Public Function SoftwareListWMI(ByVal ComputerName As String) As System.Collections.Generic.List(Of SoftwareListItem)
        Dim ReturnCollection As New System.Collections.Generic.List(Of SoftwareListItem)
        ' These four property names are the keys the loop below reads from each returned
        ' Hashtable.
        Dim Properties As New System.Collections.ArrayList
        Properties.Add("Caption")
        Properties.Add("Vendor")
        Properties.Add("Version")
        Properties.Add("InstallDate")
        Dim WMIQuery As New WMI.WMI
        Dim WMIItemsCollection As New System.Collections.Generic.List(Of System.Collections.Hashtable)
        WMIItemsCollection = WMIQuery.GetProperties(ComputerName, "Select * From Win32_Product", Properties)
        For i = 0 To WMIItemsCollection.Count - 1
            Dim oSoftwareListItem As New SoftwareListItem
            oSoftwareListItem.Name = WMIItemsCollection(i)("Caption")
            oSoftwareListItem.Publisher = WMIItemsCollection(i)("Vendor")
            oSoftwareListItem.Version = WMIItemsCollection(i)("Version")
            Dim ShortDate As String = WMIItemsCollection(i)("InstallDate")
            ' The value is treated as a digit string: the first four characters become the year,
            ' the next two the month and the next two the day, converted implicitly to integers
            ' and rendered as a short date in the current culture. A missing value leaves
            ' InstallDate unset. There is no Catch here, so a string that is too short or not
            ' numeric throws to the caller.
            If Not IsNothing(ShortDate) Then oSoftwareListItem.InstallDate = New Date(ShortDate.Substring(0, 4), ShortDate.Substring(4, 2), ShortDate.Substring(6, 2)).ToShortDateString
            ReturnCollection.Add(oSoftwareListItem)
        Next
        Return ReturnCollection
    End Function
    Public Function SoftwareList(ByVal ComputerName As String) As System.Collections.Generic.List(Of SoftwareListItem)
        Dim ReturnCollection As New System.Collections.Generic.List(Of SoftwareListItem)
        Try
            ' OpenSubKey returns Nothing for a missing key. A break anywhere in this chain, or an
            ' unreachable host, therefore falls into the Catch, and the method returns Nothing
            ' rather than an empty list.
            Dim RegKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, ComputerName).OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows").OpenSubKey("CurrentVersion").OpenSubKey("Uninstall")
            For i = 0 To RegKey.GetSubKeyNames.Length - 1
                Dim RegKeySub As Microsoft.Win32.RegistryKey = RegKey.OpenSubKey(RegKey.GetSubKeyNames()(i))
                Dim oSoftwareListItem As New SoftwareListItem
                oSoftwareListItem.Name = RegKeySub.GetValue("DisplayName")
                oSoftwareListItem.Version = RegKeySub.GetValue("DisplayVersion")
                oSoftwareListItem.Publisher = RegKeySub.GetValue("Publisher")
                ' A Nothing DisplayName compares equal to an empty string in Visual Basic, so
                ' subkeys without a display name are left out; InstallDate is never filled on this
                ' path.
                If oSoftwareListItem.Name <> "" Then
                    ReturnCollection.Add(oSoftwareListItem)
                End If
                RegKeySub.Close()
            Next
            RegKey.Close()
        Catch
            Return Nothing
        End Try
        Return ReturnCollection
    End Function

End Class
