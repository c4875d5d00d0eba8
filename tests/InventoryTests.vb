' Tests scanning a computer's WMI data into the inventory store, the decoding of hardware codes,
' the InventoryDB file store and its listings, and name resolution in CheckStatus. The constructor
' points the shared inventory path and the WMI data variable at a per-instance temporary folder.
' Dispose restores both and deletes that folder. Each test writes a computer's WMI data as XML
' named after the computer in the wmi folder. It then scans or reads that data and checks the
' files InventoryDB keeps in domain and computer folders.
Imports System.IO
Imports SysAdmin.Inventory
Imports Xunit

' Global: sets the shared inventory path (Extended.Settings.InventoryPath) and SYSADMIN_WMI_DATA.
<Collection("Global")>
Public Class InventoryTests
    Implements IDisposable

    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "inventory" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Captured by field initializers, which run before the constructor changes these values.
    ''' </summary>
    Private ReadOnly OldPath As String = Extended.Settings.InventoryPath
    Private ReadOnly OldWmi As String = Environment.GetEnvironmentVariable("SYSADMIN_WMI_DATA")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Root, "wmi"))
        Extended.Settings.InventoryPath = Root
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", Path.Combine(Root, "wmi"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Extended.Settings.InventoryPath = OldPath
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", OldWmi)
        Directory.Delete(Root, True)
    End Sub

    Private Shared Function Device(ParamArray values As String()) As List(Of HardwareListItem)
        ' Builds one device as properties P0, P1, … holding the given values in order. For
        ' example, Device("DIMM 0", "Physical memory", "4096") gives P0 = DIMM 0, P1 = Physical
        ' memory and P2 = 4096.
        Return values.Select(Function(v, i) New HardwareListItem With {.Name = "P" & i, .Value = v}).ToList()
    End Function

    Private Sub SaveHardware(domain As String, computer As String, category As String, ParamArray names As String())
        Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        db.Init(domain, computer, category)
        ' Stores one device per name, each holding that name and the value description, under the
        ' default inventory path.
        db.Save(names.Select(Function(n) Device(n, "description")).ToList())
    End Sub

    ''' <summary>
    ''' Always reads corp and PC1, the domain and computer that the scan tests store under.
    ''' </summary>
    Private Shared Function Stored(Of T As New)(category As String) As T
        Dim db As New InventoryDB(Of T)
        db.Init("corp", "PC1", category)
        Return db.Load()
    End Function

    <Fact>
    Public Sub ScanStoresEachCategoryWithDevicesLeavesAnEmptyOnesFileAndStoresSoftware()
        Dim pc = <computer name="PC1">
                     <class name="Win32_DiskDrive">
                         <instance><property name="Caption">Disk A</property><property name="Availability" type="uint16">3</property></instance>
                         <instance><property name="Caption">Disk B</property></instance>
                     </class>
                     <class name="Win32_OperatingSystem"><instance><property name="Caption">Windows 10</property><property name="OSType" type="uint16">18</property></instance></class>
                     <class name="Win32_BIOS"><instance><property name="Caption">BIOS</property><property name="BiosCharacteristics" type="uint16[]"><value>7</value></property></instance></class>
                     <class name="Win32_CDROMDrive"/>
                     <class name="Win32_Product"><instance>
                         <property name="Caption">Office</property><property name="Vendor">Contoso</property>
                         <property name="Version">1.0</property><property name="InstallDate">20200131</property>
                     </instance><instance><property name="Caption">Viewer</property><property name="Vendor"/><property name="Version"/><property name="InstallDate"/></instance></class>
                 </computer>
        pc.Save(Path.Combine(Root, "wmi", "PC1.xml"))
        ' A cdrom file stored before the scan; the empty Win32_CDROMDrive class in the WMI data
        ' must leave it as it is.
        SaveHardware("corp", "PC1", "cdrom", "Old drive")

        Dim inv As New Inventory.Inventory
        inv.ScanHardware("corp", "PC1")
        inv.ScanSoftware("corp", "PC1")
        ' PC9 has no WMI file, so this scan must store nothing for it.
        inv.ScanHardware("corp", "PC9")

        Dim disks = Stored(Of List(Of List(Of HardwareListItem)))("diskdrives")
        ' Devices are stored in WMI instance order, with the caption as the first property.
        Assert.Equal({"Disk A", "Disk B"}, disks.Select(Function(d) CStr(d(0).Value)))
        ' Codes are stored as text under spaced property names: Availability 3 as shown here, and
        ' OSType as OS Type with 18 read as WINNT.
        Assert.Equal("Running or Full Power", disks(0).Single(Function(p) p.Name = "Availability").Value)
        Assert.Equal("WINNT", Stored(Of List(Of List(Of HardwareListItem)))("operatingsystem").Single().Single(Function(p) p.Name = "OS Type").Value)
        Assert.Contains(Stored(Of List(Of List(Of HardwareListItem)))("bios").Single(), Function(p) p.Name = "BIOS Characteristics")
        ' A category whose class has no instances leaves its existing file in place.
        Assert.Equal("Old drive", Stored(Of List(Of List(Of HardwareListItem)))("cdrom").Single()(0).Value)
        ' No usb file is written when the WMI data holds nothing for that category.
        Assert.False(File.Exists(Path.Combine(Root, "Inventory", "corp", "PC1", "usb.xml")))
        Assert.False(Directory.Exists(Path.Combine(Root, "Inventory", "corp", "PC9")))
        Dim sw = Stored(Of List(Of SoftwareListItem))("software")
        ' InstallDate 20200131 is expected as a short date in the current culture, and Viewer's
        ' empty InstallDate as Nothing rather than an empty string.
        Assert.Equal({"Office", "Contoso", "1.0", New Date(2020, 1, 31).ToShortDateString()}, {sw(0).Name, sw(0).Publisher, sw(0).Version, sw(0).InstallDate})
        Assert.Equal({"Viewer", Nothing}, {sw(1).Name, sw(1).InstallDate})
    End Sub

    <Fact>
    Public Sub HardwareDecodesEachCodeOfAnArrayAndAnIdlePrinter()
        Dim pc = <computer name="PC1">
                     <class name="Win32_VideoController"><instance>
                         <property name="Caption">Video</property>
                         <property name="PowerManagementCapabilities" type="uint16[]"><value>2</value><value>3</value></property>
                         <property name="AcceleratorCapabilities" type="uint16[]"><value>2</value><value>3</value></property>
                     </instance></class>
                     <class name="Win32_Printer"><instance><property name="Caption">Printer</property><property name="PrinterState" type="uint32">0</property></instance></class>
                 </computer>
        pc.Save(Path.Combine(Root, "wmi", "PC1.xml"))
        ' Hardware reads the WMI file directly without storing anything; properties are grouped by
        ' category key, and Single expects one device.
        Dim video = New Hardware("corp", "PC1").Properties("video").Single()
        Assert.Equal("Disabled" & vbNewLine & "Enabled", video.Single(Function(p) p.Name = "Power Management Capabilities").Value)
        ' The same codes 2 and 3 decode differently for each property, and each code of an array
        ' becomes its own line, joined by vbNewLine.
        Assert.Equal("Graphics Accelerator" & vbNewLine & "3-D Accelerator", video.Single(Function(p) p.Name = "Accelerator Capabilities").Value)
        ' A PrinterState of 0 is expected to read Idle.
        Assert.Equal("Idle", New Hardware("corp", "PC1").Properties("printer").Single().Single(Function(p) p.Name = "Printer State").Value)
    End Sub

    <Fact>
    Public Sub InventoryDBStoresUnderThePathOf009sSettingsAndLoadsItBack()
        Assert.Equal(Root, New Inventory.Settings().InventoryPath)
        Dim db As New InventoryDB(Of List(Of SoftwareListItem))
        db.Init("corp", "PC1", "software")
        db.Save(New List(Of SoftwareListItem) From {New SoftwareListItem With {.Name = "Office", .Version = "1.0", .Publisher = "Contoso"}})
        ' With the default path, files go under an Inventory folder, then domain and computer
        ' folders, and are named after the category.
        Assert.True(File.Exists(Path.Combine(Root, "Inventory", "corp", "PC1", "software.xml")))
        Dim loaded = db.Load().Single()
        Assert.Equal({"Office", "1.0", "Contoso"}, {loaded.Name, loaded.Version, loaded.Publisher})

        Dim missing As New InventoryDB(Of List(Of SoftwareListItem))
        missing.Init("corp", "PC2", "software")
        ' Loading a category that was never saved gives an empty list rather than Nothing or an
        ' exception.
        Assert.Empty(missing.Load())
    End Sub

    <Fact>
    Public Sub InventoryDBSaveToALockedFileThrows()
        Dim db As New InventoryDB(Of List(Of SoftwareListItem))
        db.Init("corp", "PC1", "software")
        ' The file is opened before Save and outside the assertion, so Init must already have
        ' created the computer's folder; FileShare.None makes Save's write fail.
        Using lock As New FileStream(Path.Combine(Root, "Inventory", "corp", "PC1", "software.xml"), FileMode.Create, FileAccess.Write, FileShare.None)
            ' Assert.Throws matches the exception type exactly, so a subclass of IOException would
            ' fail the test.
            Assert.Throws(Of IOException)(Sub() db.Save(New List(Of SoftwareListItem)))
        End Using
    End Sub

    <Fact>
    Public Sub InventoryDBInitWithAPathOfItsOwnStoresThereWithoutInventoryFolder()
        Dim own As String = Path.Combine(Root, "own")
        Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        ' Given a path of its own, InventoryDB stores directly under it in domain and computer
        ' folders, with no Inventory level, and touches nothing under the shared path.
        db.Init("corp", "PC1", own, "memory")
        db.Save(New List(Of List(Of HardwareListItem)) From {Device("DIMM 0", "Physical memory", "4096")})
        Assert.True(File.Exists(Path.Combine(own, "corp", "PC1", "memory.xml")))
        Assert.False(Directory.Exists(Path.Combine(Root, "Inventory")))
        Assert.Equal({"DIMM 0", "Physical memory", "4096"}, db.Load().Single().Select(Function(p) CStr(p.Value)))
    End Sub

    <Fact>
    Public Sub ScanWithAPathOfItsOwnStoresThere()
        Dim pc = <computer name="PC1">
                     <class name="Win32_PhysicalMemory"><instance><property name="Caption">DIMM 0</property></instance></class>
                     <class name="Win32_Product"><instance><property name="Caption">Office</property><property name="Vendor">Contoso</property>
                         <property name="Version">1.0</property><property name="InstallDate">20200131</property></instance></class>
                 </computer>
        pc.Save(Path.Combine(Root, "wmi", "PC1.xml"))
        Dim own As String = Path.Combine(Root, "own")
        Dim inv As New Inventory.Inventory
        ' The scans take the same own path and are expected to store there alone.
        inv.ScanHardware("corp", "PC1", own)
        inv.ScanSoftware("corp", "PC1", own)
        Assert.True(File.Exists(Path.Combine(own, "corp", "PC1", "memory.xml")))
        Assert.True(File.Exists(Path.Combine(own, "corp", "PC1", "software.xml")))
        Assert.False(Directory.Exists(Path.Combine(Root, "Inventory")))
    End Sub

    <Fact>
    Public Sub ListGivesStoredComputersWithLastScanTimeAndTheDomains()
        SaveHardware("corp", "PC1", "bios", "BIOS 1")
        SaveHardware("corp", "PC2", "bios", "BIOS 2")
        SaveHardware("branch", "PC3", "bios", "BIOS 3")
        Dim scanned As New Date(2020, 1, 2, 3, 4, 5)
        ' Set after the saves, because writing into the folder would move its time; List is
        ' expected to report this folder time as LastVerify.
        Directory.SetLastWriteTime(Path.Combine(Root, "Inventory", "corp", "PC1"), scanned)

        Dim inv As New Inventory.Inventory
        Dim pc1 = inv.List("corp").OrderBy(Function(i) i.ComputerName).ToList()
        Assert.Equal({"PC1", "PC2"}, pc1.Select(Function(i) i.ComputerName))
        Assert.Equal(scanned.ToString(), pc1(0).LastVerify)
        Assert.Equal({"PC1", "PC2"}, inv.ListComputers("corp").OrderBy(Function(n) n))
        ' Domains are the folders under Inventory; the results are sorted before comparing, so
        ' order is not checked.
        Assert.Equal({"branch", "corp"}, inv.ListDomains().OrderBy(Function(n) n))
        ' An unknown domain gives empty results rather than an exception.
        Assert.Empty(inv.List("missing"))
        Assert.Empty(inv.ListComputers("missing"))
    End Sub

    <Fact>
    Public Sub CheckStatusGivesAnAddressOnlyForANameThatResolves()
        Assert.NotNull(New Computers().CheckStatus("localhost"))
        ' Names under .invalid are reserved and never resolve, so CheckStatus is expected to
        ' return Nothing there, while localhost gives an address.
        Assert.Null(New Computers().CheckStatus("no-such-computer.invalid"))
    End Sub

End Class
