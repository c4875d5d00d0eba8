' Drives each report class against a directory and WMI data that the constructor writes into a
' per-instance temporary folder. Dispose puts the redirected settings back and deletes the folder.
' Run executes a report, collects its rows and checks that it finished with status OK. The
' inventory test first writes WMI files with Computer and scans them. It then rewrites one
' computer's file, so the verify reports have changes to find.
Imports System.IO
Imports System.Text
Imports System.Xml.Linq
Imports Xunit

' 007's reports, unlicensed as the program runs (Extension.IsValid is False), on a directory (SYSADMIN_AD_DATA),
' WMI data (SYSADMIN_WMI_DATA) and an inventory store (Extended.Settings.InventoryPath) that the tests write.
<Collection("Global")>
Public Class ExtensionTests
    Implements IDisposable

    Private Const Domain = "ext.test"
    Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "extension-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Field initializers run before the constructor body, so these capture the values in force
    ''' before New overwrites them, for Dispose to restore.
    ''' </summary>
    Private ReadOnly _oldAD As String = Environment.GetEnvironmentVariable("SYSADMIN_AD_DATA")
    Private ReadOnly _oldWMI As String = Environment.GetEnvironmentVariable("SYSADMIN_WMI_DATA")
    Private ReadOnly _oldPath As String = Extended.Settings.InventoryPath

    ' Seven computers and seven users, three groups and three print queues, written out of name order.
    ' PC2, Admins, User1 and PrnC have an e-mail address.
    Public Sub New()
        Directory.CreateDirectory(Path.Combine(_root, "wmi"))
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", Path.Combine(_root, "wmi"))
        Extended.Settings.InventoryPath = _root
        ' The LDIF starts with a version line and the domain root entry; each entry is a block of
        ' attribute lines ended by a blank line.
        Dim ldif As New StringBuilder("version: 1" & vbLf & vbLf & "dn: DC=ext,DC=test" & vbLf & "objectClass: domainDNS" & vbLf & vbLf)
        For Each n In {7, 3, 1, 6, 2, 5, 4}
            ' For n = 1, whenCreated reads 20200101120000.0Z, that is 1 January 2020 12:00, and
            ' lastLogonTimestamp is the FILETIME of 1 June 2021 10:00 UTC. PC2 carries mail in
            ' place of an operating system.
            Entry(ldif, "PC" & n, "computer", "Computer", "whenCreated: 2020010" & n & "120000.0Z", "lastLogonTimestamp: " & New Date(2021, 6, n, 10, 0, 0, DateTimeKind.Utc).ToFileTimeUtc(),
                  If(n = 2, "mail: pc2@ext.test", "operatingSystem: Windows 10"))
            Entry(ldif, "User" & n, "user", "Person", "whenCreated: 2021010" & n & "120000.0Z", If(n = 1, "mail: user1@ext.test", "scriptPath: logon.cmd"))
        Next
        Entry(ldif, "Staff", "group", "Group")
        Entry(ldif, "Admins", "group", "Group", "mail: admins@ext.test")
        Entry(ldif, "Sales", "group", "Group", "whenCreated: 20190203040506.0Z")
        ' PrnC has mail and no printer attribute; PrnA and PrnB carry the driver, colour and
        ' priority values that the printers test reads.
        Entry(ldif, "PrnB", "printQueue", "Print-Queue", "priority: 2", "printColor: TRUE")
        Entry(ldif, "PrnC", "printQueue", "Print-Queue", "mail: prnc@ext.test")
        Entry(ldif, "PrnA", "printQueue", "Print-Queue", "driverName: Laser")
        File.WriteAllText(Path.Combine(_root, "domain.ldif"), ldif.ToString())
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", Path.Combine(_root, "domain.ldif"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restores the values captured at construction; setting a variable to Nothing removes it,
        ' so a variable that was absent stays absent.
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", _oldAD)
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", _oldWMI)
        Extended.Settings.InventoryPath = _oldPath
        Directory.Delete(_root, True)
    End Sub

    Private Shared Sub Entry(ldif As StringBuilder, cn As String, cls As String, category As String, ParamArray values As String())
        ' Each entry is named by cn under the domain root and gets objectClass, objectCategory and
        ' cn, then any extra attribute lines given as raw "name: value" text.
        ldif.Append("dn: CN=" & cn & ",DC=ext,DC=test" & vbLf & "objectClass: " & cls & vbLf & "objectCategory: " & category & vbLf & "cn: " & cn & vbLf)
        For Each v In values
            ldif.Append(v & vbLf)
        Next
        ldif.Append(vbLf)
    End Sub

    ''' <summary>
    ''' ToList enumerates every row before Status is read, so the check sees the state after the
    ''' report has produced its results. params stays Nothing for reports that take none.
    ''' </summary>
    Private Shared Function Run(report As Extended.IReport, Optional params As List(Of Extended.ReportParams) = Nothing) As List(Of Object)
        Dim rows = report.Results(Domain, params).Cast(Of Object).ToList()
        Assert.Equal(Extended.Reports.ReportStatuses.OK, report.Status)
        Return rows
    End Function

    Private Shared Function Names(rows As List(Of Object)) As String()
        ' Name is read late-bound, so rows of any report type with a Name member can be compared.
        Return rows.Select(Function(r) CStr(r.Name)).ToArray()
    End Function

    <Fact>
    Public Sub DirectoryReportsGiveTheFirstFiveRowsInQueryOrderAndFewerWhole()
        For Each r As Extended.IReport In {New Extension.ComputersCreationReport, New Extension.ComputersManagersReport,
                                           New Extension.ComputersOperatingSystemsReport, New Extension.ComputersLastLogonReport}
            ' The computers were written in the order 7, 3, 1, 6, 2, 5, 4, yet each report is
            ' expected to give exactly PC1 to PC5. So rows are capped at five and come in name
            ' order rather than file order.
            Dim rows = Run(r)
            Assert.Equal({"PC1", "PC2", "PC3", "PC4", "PC5"}, Names(rows))
            Assert.Equal(r.Description & " " & Domain, r.ResultDescription)
        Next
        Dim pc1 = CType(Run(New Extension.ComputersCreationReport)(0), Extension.ComputerItem)
        ' whenCreated 20200101120000.0Z is expected back as a plain date, while the FILETIME logon
        ' time is expected converted to local time.
        Assert.Equal(New Date(2020, 1, 1, 12, 0, 0), pc1.Created)
        Assert.Equal(New Date(2021, 6, 1, 10, 0, 0, DateTimeKind.Utc).ToLocalTime(), CType(Run(New Extension.ComputersLastLogonReport)(0), Extension.ComputerItem).LastLogon)

        Dim groups = Run(New Extension.GroupsCreationReport)
        ' Only three groups exist, fewer than the five-row cap, so all of them come back, in name
        ' order, with Sales at index 1.
        Assert.Equal({"Admins", "Sales", "Staff"}, Names(groups))
        Assert.Equal(New Date(2019, 2, 3, 4, 5, 6), CType(groups(1), Extension.GroupItem).Created)

        For Each r As Extended.IReport In {New Extension.UsersCreationReport, New Extension.UsersHomeFoldersReport, New Extension.UsersLogonScriptsReport,
                                           New Extension.UsersProfilePathsReport, New Extension.UsersPropertiesReport}
            Assert.Equal({"User1", "User2", "User3", "User4", "User5"}, Names(Run(r)))
        Next
    End Sub

    <Fact>
    Public Sub OthersReportsListObjectsWithoutEmailAndPrintQueues()
        Dim noMail = Run(New Extension.OthersNonEmailReport)
        ' PC2 drops out for its mail address. The five rows are all computers, so computers are
        ' listed before any of the users, who also lack mail.
        Assert.Equal({"PC1", "PC3", "PC4", "PC5", "PC6"}, Names(noMail))
        ' Type is expected to carry the lower-case objectClass value, not the objectCategory.
        Assert.Equal({"computer", "computer"}, noMail.Take(2).Select(Function(r) CStr(r.Type)))

        Dim printers = Run(New Extension.OthersPrintersReport).Cast(Of Extension.PrinterProperties).ToList()
        ' PrnC, the one queue with mail, is expected to be absent; the remaining two come in name
        ' order.
        Assert.Equal({"PrnA", "PrnB"}, printers.Select(Function(p) p.Name))
        Assert.Equal("Laser", printers(0).DriverName)
        Assert.True(printers(1).PrintColor)
        ' The text values printColor TRUE and priority 2 are expected back as typed values.
        Assert.Equal(2, printers(1).Priority)
    End Sub

    ' One computer's WMI data: programs (name and version), memory sticks and monitors by caption.
    Private Sub Computer(name As String, programs As String(), memory As String(), monitors As String())
        ' Each program string splits at its space into caption and version, so "Zip 1.0" gives
        ' Caption Zip and Version 1.0. Every memory stick gets Capacity 4096.
        Dim pc = <computer name=<%= name %>>
                     <class name="Win32_Product"><%= From p In programs Select
                                                     <instance><property name="Caption"><%= p.Split(" "c)(0) %></property>
                                                         <property name="Version"><%= p.Split(" "c)(1) %></property>
                                                         <property name="Vendor">Contoso</property>
                                                         <property name="InstallDate">20200102</property></instance> %></class>
                     <class name="Win32_PhysicalMemory"><%= From m In memory Select
                                                            <instance><property name="Caption"><%= m %></property>
                                                                <property name="Capacity" type="uint64">4096</property></instance> %></class>
                     <class name="Win32_DesktopMonitor"><%= From m In monitors Select
                                                            <instance><property name="Caption"><%= m %></property></instance> %></class>
                 </computer>
        ' Saving over an existing file replaces the computer's WMI data, which the verify part of
        ' the inventory test relies on.
        pc.Save(Path.Combine(_root, "wmi", name & ".xml"))
    End Sub

    Private Shared Function ComputerParam(name As String, value As String) As List(Of Extended.ReportParams)
        Return New List(Of Extended.ReportParams) From {New Extended.ReportParams(name, name, Extended.ReportParams.ParamTypes.Text) With {.Value = value}}
    End Function

    <Fact>
    Public Sub InventoryReportsReadTheScannedStoreAndVerifyItAgainstLiveWMI()
        Computer("PC1", {"Zip 1.0", "Editor 2.0", "Browser 3.0"}, {"DIMM A", "DIMM B"}, {"Screen 1"})
        Computer("PC2", {"Zip 1.0"}, {"DIMM C"}, {"Screen 2"})
        Dim inv As New Inventory.Inventory
        For Each pc In {"PC1", "PC2"}
            ' Both scans must run first; the listing and summary reports below read the stored
            ' scan.
            inv.ScanHardware(Domain, pc)
            inv.ScanSoftware(Domain, pc)
        Next
        ' The computer is named with its domain, PC1.ext.test, not the bare name used for the
        ' scan.
        Dim pc1 = ComputerParam("ComputerName", "PC1." & Domain)

        Assert.Equal({"Browser", "Editor", "Zip"}, Names(Run(New Extension.SoftwareInventoryComputersReport, pc1)))
        Dim hardware = Run(New Extension.HardwareInventoryComputersReport, pc1).Cast(Of Extension.HardwareFullListItem)
        ' Monitors are expected before memory. Each memory stick gives one row per property,
        ' Caption then Capacity, with DeviceName taken from the caption.
        Assert.Equal({"Monitor Screen 1 Caption Screen 1", "Memory DIMM A Caption DIMM A", "Memory DIMM A Capacity 4096",
                      "Memory DIMM B Caption DIMM B", "Memory DIMM B Capacity 4096"},
                     hardware.Select(Function(h) String.Join(" ", h.DeviceType, h.DeviceName, h.Name, h.Value)))

        ' Without a computer the summary spans both machines, so Zip appears once for each. The
        ' names are sorted before comparing, so row order is not checked.
        Assert.Equal({"Browser", "Editor", "Zip", "Zip"}, Names(Run(New Extension.SoftwareSummaryReport)).OrderBy(Function(n) n))
        ' The InventoryType value limits the summary to memory, giving the three sticks of both
        ' computers.
        Dim summary = Run(New Extension.HardwareSummaryReport, ComputerParam("InventoryType", "Memory|")).Cast(Of Extension.HardwareFullListItem)
        Assert.Equal({"PC1 Memory DIMM A", "PC1 Memory DIMM B", "PC2 Memory DIMM C"},
                     summary.Select(Function(h) String.Join(" ", h.ComputerName, h.DeviceType, h.DeviceName)).OrderBy(Function(s) s))

        ' Since the scan PC1 lost Editor and DIMM B and got Player and DIMM D.
        Computer("PC1", {"Zip 1.0", "Player 4.0", "Browser 3.0"}, {"DIMM D", "DIMM A"}, {"Screen 1"})
        ' Only changes since the scan are expected: Editor as Deleted and Player as Installed. Zip
        ' and Browser, present in both, give no row.
        Dim software = Run(New Extension.SoftwareVerifyReport, pc1).Cast(Of Extension.SoftwareVerifyListItem)
        Assert.Equal({"PC1 Editor 2.0 Deleted", "PC1 Player 4.0 Installed"},
                     software.Select(Function(s) String.Join(" ", s.ComputerName, s.Name, s.Version, s.Action)))
        ' The report screen keeps one report object, so a second verify (PC2 is unchanged) starts afresh.
        Dim verifyReport As New Extension.HardwareVerifyReport
        Dim verify = Run(verifyReport, pc1).Cast(Of Extension.HardwareVerifyListItem)
        ' Here Type is the lower-case memory, unlike DeviceType in the inventory reports; the
        ' unchanged DIMM A gives no row.
        Assert.Equal({"PC1 memory DIMM B Deleted", "PC1 memory DIMM D Installed"},
                     verify.Select(Function(h) String.Join(" ", h.ComputerName, h.Type, h.Value, h.Action)))
        ' An empty result shows that no PC1 rows carried over from the previous run of the same
        ' object.
        Assert.Empty(Run(verifyReport, ComputerParam("ComputerName", "PC2." & Domain)))
    End Sub

    <Fact>
    Public Sub GetListOf009ReachesTheReportsOfEachType()
        ' The expected classes for each report type, in the order GetList must return them, since
        ' Assert.Equal compares the sequences element by element.
        Dim expected As New Dictionary(Of Extended.Reports.ReportTypes, String()) From {
            {Extended.Reports.ReportTypes.Computers, {"ComputersCreationReport", "ComputersManagersReport", "ComputersOperatingSystemsReport", "ComputersLastLogonReport"}},
            {Extended.Reports.ReportTypes.Groups, {"GroupsCreationReport"}},
            {Extended.Reports.ReportTypes.Users, {"UsersCreationReport", "UsersHomeFoldersReport", "UsersLogonScriptsReport", "UsersProfilePathsReport", "UsersPropertiesReport"}},
            {Extended.Reports.ReportTypes.Inventory, {"SoftwareInventoryComputersReport", "HardwareInventoryComputersReport", "SoftwareSummaryReport",
                                                       "HardwareSummaryReport", "SoftwareVerifyReport", "HardwareVerifyReport"}},
            {Extended.Reports.ReportTypes.Others, {"OthersNonEmailReport", "OthersPrintersReport"}}}
        For Each kv In expected
            Dim list = New Extended.Reports().GetList(Domain, kv.Key)
            Assert.Equal(kv.Value, list.Select(Function(r) r.GetType().Name))
            Assert.All(list, Sub(r)
                                 Assert.False(String.IsNullOrEmpty(r.Name) OrElse String.IsNullOrEmpty(r.Description))
                                 ' Reports that are listed but not yet run are expected to be in
                                 ' Draft status.
                                 Assert.Equal(Extended.Reports.ReportStatuses.Draft, r.Status)
                             End Sub)
        Next
        Assert.Empty(New Extension.Reports().GetList(Domain, CType(9, Extended.Reports.ReportTypes)))
    End Sub

End Class
