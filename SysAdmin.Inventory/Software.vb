' Gathers the software installed on a remote computer, addressed as ComputerName.DomainName, and
' returns it as a list of SoftwareListItem. List reads the uninstall subkeys of the remote
' LocalMachine registry and keeps only entries that have a display name. ListWMI queries
' Win32_Product through the WMI helper, keeps rows that have a Caption and also fills in the
' install date. The two methods fail differently: List swallows errors and returns what it has
' collected so far, while ListWMI lets parse failures reach the caller.
Imports Microsoft.Win32
Imports System.Management
Imports SysAdmin.WMI

Public Class Software

    Public Function List(ByVal DomainName As String, ByVal ComputerName As String) As List(Of SoftwareListItem)
        Dim _ItemList As New List(Of SoftwareListItem)

        Try
            Dim regKey As RegistryKey
            ' The host is the computer name joined to the domain, so pc1 and corp.local become
            ' pc1.corp.local.
            regKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, ComputerName & "." & DomainName)
            regKey = regKey.OpenSubKey("Software")
            regKey = regKey.OpenSubKey("Microsoft")
            regKey = regKey.OpenSubKey("Windows")
            regKey = regKey.OpenSubKey("CurrentVersion")
            regKey = regKey.OpenSubKey("Uninstall")
            For I = 0 To regKey.GetSubKeyNames.Length - 1
                ' Each subkey of Uninstall is one installed entry, and it is closed after its
                ' values are read.
                Dim tmpRegKey As RegistryKey = regKey.OpenSubKey(regKey.GetSubKeyNames(I))
                Dim _TmpListItem As New SoftwareListItem
                _TmpListItem.Name = tmpRegKey.GetValue("DisplayName")
                _TmpListItem.Version = tmpRegKey.GetValue("DisplayVersion")
                _TmpListItem.Publisher = tmpRegKey.GetValue("Publisher")

                ' In Visual Basic, a missing DisplayName (Nothing) equals an empty string, so
                ' unnamed entries are skipped.
                If _TmpListItem.Name <> "" Then
                    _ItemList.Add(_TmpListItem)
                End If

                tmpRegKey.Close()
            Next

            regKey.Close()
        Catch

        End Try

        ' When any step above throws, the list holds only the entries read before the failure, and
        ' it may be empty.
        Return _ItemList
    End Function

    Public Function ListWMI(ByVal DomainName As String, ByVal ComputerName As String) As List(Of SoftwareListItem)
        Dim _ItemList As New List(Of SoftwareListItem)
        Dim _PropertyList As New ArrayList

        _PropertyList.Add("Caption")
        _PropertyList.Add("Vendor")
        _PropertyList.Add("Version")
        _PropertyList.Add("InstallDate")
        Dim _WMI As New WMI.WMI
        Dim _Data As New List(Of Hashtable)

        ' Each row is read as a Hashtable keyed by the property names listed above.
        _Data = _WMI.GetProperties(ComputerName & "." & DomainName, "Select * From Win32_Product", _PropertyList)

        For I = 0 To _Data.Count - 1
            ' Rows without a Caption are skipped entirely, so their vendor, version and date are
            ' never read.
            If Not IsNothing(_Data(I).Item("Caption")) Then
                Dim _TmpItem As New SoftwareListItem
                _TmpItem.Name = _Data(I).Item("Caption")
                _TmpItem.Publisher = _Data(I).Item("Vendor")
                _TmpItem.Version = _Data(I).Item("Version")
                Dim strDate As String = _Data(I).Item("InstallDate")
                ' InstallDate is read as yyyyMMdd: year, then month, then day. A missing value
                ' leaves it empty; a shorter one throws to the caller.
                If Not IsNothing(strDate) Then _TmpItem.InstallDate = New Date(strDate.Substring(0, 4), strDate.Substring(4, 2), strDate.Substring(6, 2)).ToShortDateString

                _ItemList.Add(_TmpItem)
            End If
        Next

        Return _ItemList
    End Function
End Class
