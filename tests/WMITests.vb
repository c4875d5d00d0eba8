' Tests the WMI layer against XML files that stand in for live WMI queries. The constructor points
' SYSADMIN_WMI_DATA at a new directory and writes PC1.xml, which holds one instance of each class
' in Types with the same coded property values, plus two Win32_Product rows. The tests query PC1,
' which has a file, and PC9, which has none, to check both the decoded text and how each method
' handles a missing computer. Dispose restores the variable and deletes the directory.
Imports System.IO
Imports System.Xml.Linq
Imports SysAdmin.WMI
Imports Xunit

<Collection("Global")>
Public Class WMITests
    Implements IDisposable

    Private ReadOnly _Dir As String = Path.Combine(Path.GetTempPath(), "wmi-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _Old As String = Environment.GetEnvironmentVariable("SYSADMIN_WMI_DATA")

    ''' <summary>
    ''' Each row holds the key passed to Hardware.Properties, the WMI class written to the file, and
    ''' a kind code. A leading A selects the Availability, error-code and power checks, and the rest
    ''' (C, V, P, or a lone M, O, B) selects checks for that class.
    ''' </summary>
    Private Shared ReadOnly Types As String(,) = {
        {"cdrom", "Win32_CDROMDrive", "AC"}, {"monitor", "Win32_DesktopMonitor", "A"}, {"diskdrives", "Win32_DiskDrive", "AC"},
        {"ide", "Win32_IDEController", "AC"}, {"keyboard", "Win32_Keyboard", "AC"}, {"motherboard", "Win32_MotherboardDevice", "AC"},
        {"networkadapter", "Win32_NetworkAdapter", "AC"}, {"pointing", "Win32_PointingDevice", "A"}, {"processor", "Win32_Processor", "A"},
        {"sounds", "Win32_SoundDevice", "A"}, {"usb", "Win32_USBController", "A"}, {"video", "Win32_VideoController", "AV"},
        {"printer", "Win32_Printer", "AP"}, {"memory", "Win32_PhysicalMemory", "M"}, {"operatingsystem", "Win32_OperatingSystem", "O"},
        {"bios", "Win32_BIOS", "B"}}

    ' One computer, PC1: one device of each class with the same coded values, and two Win32_Product rows.
    Public Sub New()
        Directory.CreateDirectory(_Dir)
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", _Dir)
        Dim pc = <computer name="PC1"/>
        For i = 0 To Types.GetLength(0) - 1
            ' Every class gets the same instance with every property, so one set of values serves
            ' all rows; the type attribute marks numbers and arrays.
            pc.Add(<class name=<%= Types(i, 1) %>><instance>
                       <property name="Caption"><%= Types(i, 1) %></property>
                       <property name="Availability" type="uint16">3</property>
                       <property name="Capabilities" type="uint16[]"><value>3</value><value>4</value></property>
                       <property name="PowerManagementCapabilities" type="uint16[]"><value>2</value><value>3</value></property>
                       <property name="AcceleratorCapabilities" type="uint16[]"><value>2</value><value>3</value></property>
                       <property name="PrinterState" type="uint32">0</property>
                       <property name="ConfigManagerErrorCode" type="uint32">22</property>
                       <property name="FormFactor" type="uint16">8</property>
                       <property name="OSType" type="uint16">18</property>
                       <property name="BiosCharacteristics" type="uint16[]"><value>7</value><value>9</value></property>
                       <property name="BIOSVersion" type="string[]"><value>DELL - 1072009</value><value>1.15.0</value></property>
                       <property name="NumberOfCores" type="uint32">4</property>
                   </instance></class>)
        Next
        ' Product rows have no type attributes and no other properties, which is enough for the
        ' plain row and item queries.
        pc.Add(<class name="Win32_Product">
                   <instance><property name="Caption">7-Zip</property><property name="Version">19.00</property></instance>
                   <instance><property name="Caption">Notepad++</property><property name="Version">8.5</property></instance>
               </class>)
        pc.Save(Path.Combine(_Dir, "PC1.xml"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", _Old)
        Directory.Delete(_Dir, True)
    End Sub

    ''' <summary>
    ''' Find gives Nothing when no item has the name, and ?. then gives Nothing instead of throwing,
    ''' so a missing property fails the comparison with a null value.
    ''' </summary>
    Private Shared Function Value(items As List(Of ListItem), name As String) As String
        Return items.Find(Function(i) i.Name = name)?.Value
    End Function

    <Fact>
    Public Sub PropertiesTurnCodesIntoTextForEachDeviceType()
        Dim hw As New Hardware("PC1")
        For i = 0 To Types.GetLength(0) - 1
            Dim devices = hw.Properties(Types(i, 0))
            ' Assert.Single also checks that exactly one device is returned for the type.
            Dim d = Assert.Single(devices)
            Assert.Equal(Types(i, 1), Value(d, "Caption"))
            Dim kind = Types(i, 2)
            ' Availability 3 decodes to "Running or Full Power" and error code 22 to "Device is
            ' disabled". Array codes are decoded one by one and joined with vbNewLine, so power
            ' codes 2 and 3 give "Disabled" and "Enabled".
            If kind.StartsWith("A") Then
                Assert.Equal("Running or Full Power", Value(d, "Availability"))
                Assert.Equal("Device is disabled", Value(d, "Config Manager Error Code"))
                Assert.Equal("Disabled" & vbNewLine & "Enabled", Value(d, "Power Management Capabilities"))
            End If
            If kind = "AV" Then Assert.Equal("Graphics Accelerator" & vbNewLine & "3-D Accelerator", Value(d, "Accelerator Capabilities"))
            ' The same Capabilities codes 3 and 4 give different text for disk-like devices and
            ' for printers, so the decoding depends on the device type.
            If kind = "AC" Then Assert.Equal("Random Access" & vbNewLine & "Supports Writing", Value(d, "Capabilities"))
            If kind = "AP" Then Assert.Equal("Duplex Printing" & vbNewLine & "Copies", Value(d, "Capabilities"))
            If kind = "AP" Then Assert.Equal("Idle", Value(d, "Printer State"))
            If kind = "M" Then Assert.Equal("DIMM", Value(d, "Form Factor"))
            If kind = "O" Then Assert.Equal("WINNT", Value(d, "OS Type"))
            If kind = "B" Then
                Assert.Equal("PCI is supported" & vbNewLine & "Plug and Play is supported", Value(d, "BIOS Characteristics"))
                ' A string array is not decoded; its values are only joined with vbNewLine.
                Assert.Equal("DELL - 1072009" & vbNewLine & "1.15.0", Value(d, "BIOS Version"))
            End If
        Next
    End Sub

    <Fact>
    Public Sub PropertiesGiveEmptyListForUnknownTypeAndFailForUnreachableComputer()
        ' An unknown device type gives an empty list, but a computer with no data file throws.
        Assert.Empty(New Hardware("PC1").Properties("floppy"))
        Assert.ThrowsAny(Of Exception)(Function() New Hardware("PC9").Properties("bios"))
    End Sub

    <Fact>
    Public Sub CapabilitiesOfNoCodesGiveNoText()
        Assert.Equal("", Win32_Processor.Capabilities(""))
        ' Codes are separated by semicolons, and the empty piece after "3;" adds no text, not even
        ' a trailing line break.
        Assert.Equal("Random Access", Win32_Processor.Capabilities("3;"))
    End Sub

    <Fact>
    Public Sub GetPropertiesReadsTheQueriedRows()
        Dim w As New SysAdmin.WMI.WMI
        ' Rows come back in file order and are indexed by property name.
        Dim rows = w.GetProperties("PC1", "Select Caption, Version From Win32_Product", New ArrayList From {"Caption", "Version"})
        Assert.Equal({"7-Zip", "Notepad++"}, rows.Select(Function(r) CStr(r("Caption"))))
        Assert.Equal("8.5", rows(1)("Version"))
        ' GetProperties throws for a missing computer, while GetPropertyItems below returns an
        ' empty list for the same case.
        Assert.ThrowsAny(Of Exception)(Function() w.GetProperties("PC9", "Select * From Win32_Product", New ArrayList From {"Caption"}))

        Dim items = w.GetPropertyItems("PC1", "Select * From Win32_Product", New ArrayList From {"Version"})
        Assert.Equal({"19.00", "8.5"}, items.Select(Function(i) CStr(i.Value)))
        Assert.All(items, Sub(i) Assert.Equal("Version", i.Name))
        items = w.GetPropertyItems("PC1", "Select * From Win32_Product", New ArrayList From {"Caption", "Version"})
        ' Items are flattened row by row, with properties in the order of the requested list
        ' within each row.
        Assert.Equal({"Caption 7-Zip", "Version 19.00", "Caption Notepad++", "Version 8.5"}, items.Select(Function(i) i.Name & " " & i.Value))
        Assert.Empty(w.GetPropertyItems("PC9", "Select * From Win32_Product", New ArrayList From {"Version"}))
    End Sub

    <Fact>
    Public Sub LoadValueReadsANumberOrGivesZero()
        Dim w As New SysAdmin.WMI.WMI
        ' LoadValue takes a computer name and LoadValueFromPath takes a full namespace path; both
        ' return the number as a Long.
        Assert.Equal(4L, w.LoadValue("PC1", "Win32_Processor", "NumberOfCores"))
        Assert.Equal(4L, w.LoadValueFromPath("\\PC1\root\cimv2", "Win32_Processor", "NumberOfCores"))
        ' Zero is returned both for a computer without data and for a class that has no instances
        ' in the file.
        Assert.Equal(0L, w.LoadValue("PC9", "Win32_Processor", "NumberOfCores"))
        Assert.Equal(0L, w.LoadValueFromPath("\\PC1\root\cimv2", "Win32_Fan", "NumberOfCores"))
    End Sub

    <Fact>
    Public Sub CheckWMIConnectTellsKnownFromUnknownComputer()
        ' PC1 has a data file and counts as reachable; PC9 has none and does not.
        Assert.True(New SysAdmin.WMI.WMI().CheckWMIConnect("PC1"))
        Assert.False(New SysAdmin.WMI.WMI().CheckWMIConnect("PC9"))
    End Sub

End Class
