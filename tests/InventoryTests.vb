Imports System.IO
Imports SysAdmin.Inventory
Imports Xunit

' Global: sets the shared inventory path (Extended.Settings.InventoryPath) and SYSADMIN_WMI_DATA.
<Collection("Global")>
Public Class InventoryTests
    Implements IDisposable

    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "inventory" & Guid.NewGuid().ToString("N"))
    Private ReadOnly OldPath As String = Extended.Settings.InventoryPath

    Public Sub New()
        Directory.CreateDirectory(Root)
        Extended.Settings.InventoryPath = Root
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Extended.Settings.InventoryPath = OldPath
        Directory.Delete(Root, True)
    End Sub

    Private Shared Function Device(ParamArray values As String()) As List(Of HardwareListItem)
        Return values.Select(Function(v, i) New HardwareListItem With {.Name = "P" & i, .Value = v}).ToList()
    End Function

    Private Sub SaveHardware(domain As String, computer As String, category As String, ParamArray names As String())
        Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        db.Init(domain, computer, category)
        db.Save(names.Select(Function(n) Device(n, "description")).ToList())
    End Sub

    <Fact>
    Public Sub InventoryDBStoresUnderThePathOf009sSettingsAndLoadsItBack()
        Assert.Equal(Root, New Inventory.Settings().InventoryPath)
        Dim db As New InventoryDB(Of List(Of SoftwareListItem))
        db.Init("corp", "PC1", "software")
        db.Save(New List(Of SoftwareListItem) From {New SoftwareListItem With {.Name = "Office", .Version = "1.0", .Publisher = "Contoso"}})
        Assert.True(File.Exists(Path.Combine(Root, "Inventory", "corp", "PC1", "software.xml")))
        Dim loaded = db.Load().Single()
        Assert.Equal({"Office", "1.0", "Contoso"}, {loaded.Name, loaded.Version, loaded.Publisher})

        Dim missing As New InventoryDB(Of List(Of SoftwareListItem))
        missing.Init("corp", "PC2", "software")
        Assert.Empty(missing.Load())
    End Sub

    <Fact>
    Public Sub InventoryDBInitWithAPathOfItsOwnStoresThereWithoutInventoryFolder()
        Dim own As String = Path.Combine(Root, "own")
        Dim db As New InventoryDB(Of List(Of List(Of HardwareListItem)))
        db.Init("corp", "PC1", own, "memory")
        db.Save(New List(Of List(Of HardwareListItem)) From {Device("DIMM 0", "Physical memory", "4096")})
        Assert.True(File.Exists(Path.Combine(own, "corp", "PC1", "memory.xml")))
        Assert.False(Directory.Exists(Path.Combine(Root, "Inventory")))
        Assert.Equal({"DIMM 0", "Physical memory", "4096"}, db.Load().Single().Select(Function(p) CStr(p.Value)))
    End Sub

    <Fact>
    Public Sub ListGivesStoredComputersWithLastScanTimeAndTheDomains()
        SaveHardware("corp", "PC1", "bios", "BIOS 1")
        SaveHardware("corp", "PC2", "bios", "BIOS 2")
        SaveHardware("branch", "PC3", "bios", "BIOS 3")
        Dim scanned As New Date(2020, 1, 2, 3, 4, 5)
        Directory.SetLastWriteTime(Path.Combine(Root, "Inventory", "corp", "PC1"), scanned)

        Dim inv As New Inventory.Inventory
        Dim pc1 = inv.List("corp").OrderBy(Function(i) i.ComputerName).ToList()
        Assert.Equal({"PC1", "PC2"}, pc1.Select(Function(i) i.ComputerName))
        Assert.Equal(scanned.ToString(), pc1(0).LastVerify)
        Assert.Equal({"PC1", "PC2"}, inv.ListComputers("corp").OrderBy(Function(n) n))
        Assert.Equal({"branch", "corp"}, inv.ListDomains().OrderBy(Function(n) n))
        Assert.Empty(inv.List("missing"))
        Assert.Empty(inv.ListComputers("missing"))
    End Sub

    <Fact>
    Public Sub CheckStatusGivesAnAddressOnlyForANameThatResolves()
        Assert.NotNull(New Computers().CheckStatus("localhost"))
        Assert.Null(New Computers().CheckStatus("no-such-computer.invalid"))
    End Sub

End Class
