' Reads hardware and operating-system details over WMI from the machine named by a computer and
' domain name, and turns them into ordered name/value display rows. A caller constructs Hardware
' with the two names and then calls Properties with a device key. Properties picks one private
' device function, which names a WMI class and an ordered list of row labels. Load fetches every
' instance of that class as a case-insensitive property table. HardwareList turns each table into
' one list of rows that follows the labels, and the device function then replaces coded values
' with text from the decoders in SysAdmin.WMI. The two names set by the constructor are the only
' state the calls share, so no call order is needed once the object exists.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Collections
Imports System.Collections.Generic
Imports System.Management
Imports SysAdmin.WMI

''' <summary>
''' Each device function pairs one WMI class name with a fixed row order and a set of decoders. To
''' add a device type, write another such function and add a Case for its key in Properties. Load
''' and HardwareList need no change, because they take the class name and the labels as arguments.
''' </summary>
Public Class Hardware
    ''' <summary>
    ''' Set once by the constructor and read only by Load, where it becomes the part of the host
    ''' name after the dot.
    ''' </summary>
    Private _DomainName As String
    ''' <summary>
    ''' Set once by the constructor and read only by Load, as the first part of the host name. One
    ''' instance therefore always queries the same machine, and querying another machine takes a new
    ''' Hardware.
    ''' </summary>
    Private _ComputerName As String

    ''' <summary>
    ''' Get list of hardware details
    ''' </summary>
    Public Sub New(ByVal DomainName As String, ByVal ComputerName As String)
        ' Only the names are stored here; no connection is made until Properties is called.
        _DomainName = DomainName
        _ComputerName = ComputerName
    End Sub

    ''' <summary>
    ''' Get list of device properties
    ''' </summary>
    Public Function Properties(ByVal DeviceType As String) As List(Of List(Of HardwareListItem))
        ' Any DeviceType not listed, including "parallelports", falls through and returns this
        ' empty list, never Nothing. Each call queries the remote machine afresh.
        Dim lstHardwareList As New List(Of List(Of HardwareListItem))
        ' The Case strings are the keys callers must pass. They are written in lower case and
        ' without spaces, e.g. "networkadapter" or "diskdrives", and they differ from the WMI
        ' class names that the device functions use.
        Select Case DeviceType
            Case "cdrom"
                ' Each branch replaces the empty list with the device function's own result. The
                ' caller gets one inner list per instance found, in the order WMI enumerated them.
                lstHardwareList = CDROM()
            Case "monitor"
                lstHardwareList = Monitor()
            Case "diskdrives"
                lstHardwareList = DiskDrives()
            Case "ide"
                lstHardwareList = IDE()
            Case "keyboard"
                lstHardwareList = Keyboard()
            Case "memory"
                lstHardwareList = Memory()
            Case "motherboard"
                lstHardwareList = Motherboard()
            Case "networkadapter"
                lstHardwareList = NetworkAdapter()
            Case "operatingsystem"
                lstHardwareList = OperatingSystem()
            Case "parallelports"
                ''Not Supported
            Case "bios"
                lstHardwareList = BIOS()
            Case "pointing"
                lstHardwareList = Pointing()
            Case "processor"
                lstHardwareList = Processor()
            Case "sounds"
                lstHardwareList = Sounds()
            Case "usb"
                lstHardwareList = Usb()
            Case "video"
                lstHardwareList = Video()
            Case "printer"
                lstHardwareList = Printer()
        End Select

        ' The lists are built fresh on each call and are not kept by this class.
        Return lstHardwareList

    End Function


    ''' <summary>
    ''' Loads Hardware details
    ''' </summary>
    Private Function Load(ByVal Prop As String) As List(Of Hashtable)
        ' One table is added per instance. Because the Catch below is empty, anything added before
        ' a failure is still returned, and a failure before the first instance returns an empty
        ' list.
        Dim lstPropOut As New List(Of Hashtable)
        ' Every exception in the query lands in the Catch below, whether it is an unreachable
        ' host, denied access or an unknown class name. A failed query and a class with no
        ' instances therefore both return an empty list.
        Try

            ' This builds "\\<ComputerName>.<DomainName>\root\cimv2", e.g. "PC1" and "corp"
            ' give "\\PC1.corp\root\cimv2". No ConnectionOptions are passed, so the connection
            ' runs under the identity of the calling process. A new scope is made on every
            ' call, and nothing is cached between calls.
            Dim Scope As New Management.ManagementScope("\\" & _ComputerName & "." & _DomainName & "\root\cimv2")

            ' Prop is a bare class name such as "Win32_Processor". Because it carries no
            ' namespace, it is resolved inside the root\cimv2 namespace of the scope above.
            Dim path As New ManagementPath(Prop)
            ' The arguments are no context, a timeout of TimeSpan.MaxValue, and a request for
            ' amended (localized) qualifiers. Because of the maximum timeout, retrieving the
            ' class has no time bound, and a slow host holds the caller until WMI returns.
            Dim Options As New ObjectGetOptions(Nothing, TimeSpan.MaxValue, True)
            ' The class is fetched from the host on first use below, not here. Connection or
            ' lookup failures therefore surface at the Qualifiers read or at GetInstances, and
            ' both end in the Catch.
            Dim WmiClass As ManagementClass = New ManagementClass(Scope, path, Options)
            WmiClass.Options.UseAmendedQualifiers = True
            Dim qualifiers As QualifierDataCollection = WmiClass.Qualifiers

            ' GetInstances returns every instance of the class named in Prop. Each instance
            ' becomes one Hashtable, and this enumeration order is kept through to the
            ' returned lists.
            Dim Instances As ManagementObjectCollection = WmiClass.GetInstances
            For Each InfoItem As Management.ManagementObject In Instances
                ' Unlike the indexer, Add throws on a key that is already present under this
                ' case-insensitive comparer. Such an exception would end the whole load through
                ' the Catch, keeping only the tables already added.
                Dim hsMap As New Hashtable(StringComparer.OrdinalIgnoreCase)
                ' InfoSubItem is typed Object, so the Name read on it is a late-bound call. Each
                ' item is one property of this instance, which is then read back by name through
                ' the object's indexer.
                For Each InfoSubItem As Object In InfoItem.Properties
                    ' Each property is stored under its exact WMI name, and a null value is
                    ' stored as Nothing. HardwareList later looks up rows by their label with
                    ' the spaces removed, ignoring case as WMI names do ("BIOS Characteristics"
                    ' finds BiosCharacteristics). A label spelt otherwise finds nothing, and its row is dropped.
                    hsMap.Add(InfoSubItem.Name, InfoItem(InfoSubItem.Name))
                Next
                ' The table is added only after all of its properties are stored, so a partly read
                ' instance is never part of the result.
                lstPropOut.Add(hsMap)
                ' Each instance is disposed once its properties are in the table, and the
                ' collection and class are disposed after the loop. Later steps read only the
                ' Hashtables.
                InfoItem.Dispose()
            Next
            Instances.Dispose()
            WmiClass.Dispose()
        Catch
        End Try
        ' The list is never Nothing, and its tables follow the instance order that GetInstances
        ' gave.
        Return lstPropOut
    End Function

    ''' <summary>
    ''' Create List
    ''' </summary>
    Private Function HardwareList(ByVal lstProperties As List(Of Hashtable), ByVal lstDisp As List(Of String)) As List(Of List(Of HardwareListItem))
        ' Returns one inner list per instance in lstProperties, in the same order. Each inner
        ' list holds one HardwareListItem per label in lstDisp, in lstDisp order, less the
        ' rows skipped for missing or null values. Labels are not deduplicated, so a label
        ' listed twice gives two identical rows.
        Dim lstOut As New List(Of List(Of HardwareListItem))
        ' An empty lstProperties, as after a failed Load, skips the loop and returns an empty
        ' list.
        For i = 0 To lstProperties.Count - 1
            Dim lstDevices As New List(Of HardwareListItem)
            ' Each label is handled inside its own Try, so a failure on one row leaves the rows
            ' before and after it untouched.
            For j = 0 To lstDisp.Count - 1
                Try
                    ' The label doubles as the lookup key once its spaces are removed, e.g.
                    ' "Config Manager Error Code" gives "ConfigManagerErrorCode". The label
                    ' with its spaces is kept as Name, and that is the string the device
                    ' functions compare against.
                    Dim pName As String = lstDisp.Item(j).Replace(" ", "")
                    ' A new item is made for each label and instance, so no two rows share an
                    ' object and decoding one row cannot change another.
                    Dim li As New HardwareListItem
                    li.Name = lstDisp.Item(j)
                    ' A property that is missing from the table, or whose value is null, makes
                    ' GetType throw here. The Catch below then drops only that one row, so a
                    ' device list can be shorter than lstDisp. Rows cannot be read by
                    ' position, which is why the device functions match them by Name.
                    If lstProperties(i).Item(pName).GetType.ToString = "System.String[]" Then
                        ' String arrays become one line per element with no trailing line
                        ' break, e.g. {"A", "B"} gives "A", a newline, then "B". An empty
                        ' array gives an empty Value, and the row is still added.
                        Dim strTemp As String = String.Empty
                        ' The Object value can be assigned to a String array here only because the
                        ' type test above has already confirmed its runtime type.
                        Dim arrTemp As String() = lstProperties(i).Item(pName)
                        For x = 0 To arrTemp.Length - 1
                            If x = arrTemp.Length - 1 Then
                                strTemp &= arrTemp(x)
                            Else
                                strTemp &= arrTemp(x) & vbNewLine
                            End If
                        Next
                        li.Value = strTemp
                    ElseIf lstProperties(i).Item(pName).GetType.ToString = "System.UInt16[]" Or lstProperties(i).Item(pName).GetType.ToString = "System.UInt32[]" Then
                        Dim strTemp As String = String.Empty
                        ' Length and the (x) index are late-bound calls on an Object value, as
                        ' is assigning Object to String() above. Both need Option Strict Off.
                        For x As Integer = 0 To lstProperties(i).Item(pName).Length - 1
                            ' An empty array skips the loop and leaves Value empty, which Decode
                            ' later turns into empty text. A one-element array gives just that
                            ' number, with no separator.
                            If x = lstProperties(i).Item(pName).Length - 1 Then
                                strTemp &= lstProperties(i).Item(pName)(x).ToString
                            Else
                                strTemp &= lstProperties(i).Item(pName)(x).ToString & ";"
                            End If
                        Next
                        li.Value = strTemp
                    Else
                        ' Scalars use their own ToString, so a Boolean becomes "True" or
                        ' "False" and a number its plain text. No other formatting is applied.
                        li.Value = lstProperties(i).Item(pName).ToString
                    End If
                    ' This line is reached only when every step above succeeded, so a row is
                    ' either added complete or not at all.
                    lstDevices.Add(li)
                Catch ex As Exception

                End Try
            Next
            ' The inner list is added even when every one of its rows was dropped. lstOut
            ' therefore always has exactly one entry per instance, and the index of each instance
            ' is kept.
            lstOut.Add(lstDevices)
        Next


        ' These are the same item objects that the calling device function then edits in place.
        Return lstOut
    End Function

    ''' <summary>
    ''' Decodes each code of an array that HardwareList joined with ";", one text per line
    ''' </summary>
    Private Function Decode(ByVal Value As String, ByVal Decoder As Func(Of Int32, String)) As String
        ' Because empty entries are removed, an empty Value gives an empty result without calling
        ' Decoder. A single code such as "4" gives just Decoder(4), and "1;3" gives Decoder(1), a
        ' line break, then Decoder(3). A piece that is not integer text makes Convert.ToInt32
        ' throw, and Decode does not catch it. Select is lazy, but String.Join consumes it at
        ' once, so every code is decoded before Decode returns.
        Return String.Join(vbNewLine, Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) Decoder(Convert.ToInt32(v))))
    End Function

    ''' <summary>
    ''' CDROMS
    ''' </summary>
    Private Function CDROM() As List(Of List(Of HardwareListItem))
        ' This order is the row order shown for each drive. Every label, with its spaces
        ' removed, must equal a Win32_CDROMDrive property name.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Drive")
        lstDisp.Add("Media Type")
        ' Media Loaded arrives as a Boolean and shows as "True" or "False". Drive and Size are
        ' shown as WMI returns them, since none of the tests below matches them.
        lstDisp.Add("Media Loaded")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Size")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' Load supplies one table per CD-ROM instance, and HardwareList turns each table into rows
        ' in lstDisp order. An empty result leaves the loops below with nothing to do.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_CDROMDrive"), lstDisp)
        ' The conversions below rewrite Value in place on the items that HardwareList
        ' returned. Names are compared exactly, so renaming a label in lstDisp without
        ' changing the matching If leaves that row as raw text. Rows that were dropped for
        ' null values are simply not visited.
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            ' Each row is tested against every If, but the names differ, so at most one conversion
            ' applies to a row. The order of the tests therefore does not change the result, and a
            ' decoded value is never passed to a second decoder.
            For j = 0 To lstDevice.Count - 1
                ' The CD-ROM rows are decoded with the Win32_DiskDrive tables, so any change
                ' to those tables also changes what is shown for CD-ROM drives.
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_DiskDrive.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Capabilities is passed on as the text HardwareList built, e.g. "3;4" for an
                ' array, and not as a number.
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_DiskDrive.Capabilities(lstDevice.Item(j).Value)
                ' Convert.ToInt32 needs the Value text to be a single integer. Joined array
                ' text such as "3;4", or any other non-numeric text, throws FormatException.
                ' Nothing in this function catches it, so the exception leaves Properties.
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_DiskDrive.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                ' The decoder is passed with AddressOf and must fit Func(Of Int32, String), taking
                ' one integer code and returning its text.
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_DiskDrive.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_DiskDrive.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Monitor 
    ''' </summary>
    Private Function Monitor() As List(Of List(Of HardwareListItem))
        ' Rows follow this order for each Win32_DesktopMonitor instance. For the lookup, a label
        ' such as "Pixels Per X Logical Inch" becomes "PixelsPerXLogicalInch".
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Display Type")
        lstDisp.Add("Monitor Type")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Screen Width")
        lstDisp.Add("Screen Height")
        lstDisp.Add("Status Info")
        lstDisp.Add("Pixels Per X Logical Inch")
        lstDisp.Add("Pixels Per Y Logical Inch")
        lstDisp.Add("Status")

        ' Screen Width, Screen Height and the pixels-per-inch rows are shown as raw numbers;
        ' only the coded rows below are decoded.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_DesktopMonitor"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                ' Monitors use the Win32_DesktopMonitor decoders for the shared rows, unlike
                ' CDROM, which uses the disk drive decoders.
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_DesktopMonitor.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_DesktopMonitor.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Display Type goes through Convert.ToInt32, so like Availability and Status Info
                ' it must hold a single integer.
                If lstDevice.Item(j).Name = "Display Type" Then lstDevice.Item(j).Value = Win32_DesktopMonitor.DisplayType(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_DesktopMonitor.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_DesktopMonitor.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Memory 
    ''' </summary>
    Private Function Memory() As List(Of List(Of HardwareListItem))
        ' The list has no Status, Availability or Config Manager Error Code row, so none of the
        ' shared decoders run for memory modules.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Bank Label")
        lstDisp.Add("Capacity")
        lstDisp.Add("Data Width")
        lstDisp.Add("Device Locator")
        lstDisp.Add("Form Factor")
        lstDisp.Add("Interleave Data Depth")
        lstDisp.Add("Interleave Position")
        lstDisp.Add("Memory Type")
        lstDisp.Add("Position In Row")
        lstDisp.Add("Speed")
        lstDisp.Add("Total Width")
        lstDisp.Add("Type Detail")

        ' Each label with its spaces removed must match a Win32_PhysicalMemory property, e.g.
        ' "Position In Row" gives "PositionInRow". A mismatch silently drops the row from every
        ' module.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_PhysicalMemory"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                ' Only these three rows are decoded. Capacity, Speed and the width rows are
                ' shown as the raw values WMI returns.
                If lstDevice.Item(j).Name = "Form Factor" Then lstDevice.Item(j).Value = Win32_PhysicalMemory.FormFactor(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Interleave Position" Then lstDevice.Item(j).Value = Win32_PhysicalMemory.InterleavePosition(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Memory Type" Then lstDevice.Item(j).Value = Win32_PhysicalMemory.MemoryType(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Disk drives
    ''' </summary>
    Private Function DiskDrives() As List(Of List(Of HardwareListItem))
        ' The geometry rows, from "Bytes Per Sector" to "Tracks Per Cylinder", have no matching If
        ' below and are shown as the numbers WMI returns.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Media Type")
        lstDisp.Add("Media Loaded")
        lstDisp.Add("Bytes Per Sector")
        lstDisp.Add("Interface Type")
        lstDisp.Add("Model")
        lstDisp.Add("Partitions")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Sectors Per Track")
        lstDisp.Add("Size")
        lstDisp.Add("Status Info")
        lstDisp.Add("Total Cylinders")
        lstDisp.Add("Total Heads")
        lstDisp.Add("Total Sectors")
        lstDisp.Add("Total Tracks")
        lstDisp.Add("Tracks Per Cylinder")
        lstDisp.Add("Status")

        ' Gives one inner list per Win32_DiskDrive instance, decoded with the same Win32_DiskDrive
        ' tables that CDROM uses.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_DiskDrive"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_DiskDrive.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_DiskDrive.Capabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_DiskDrive.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_DiskDrive.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_DiskDrive.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' IDE 
    ''' </summary>
    Private Function IDE() As List(Of List(Of HardwareListItem))
        ' These rows come from Win32_IDEController, and the shared rows below are decoded with
        ' that class's own decoders rather than the disk drive ones.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Protocol Supported")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' If the host reports no IDE controller, Load returns no tables and this function returns
        ' an empty list.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_IDEController"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_IDEController.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Capabilities is passed as text and Power Management Capabilities code by code;
                ' the other decoded rows, Protocol Supported included, must hold a single integer.
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_IDEController.Capabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_IDEController.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_IDEController.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_IDEController.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Protocol Supported" Then lstDevice.Item(j).Value = Win32_IDEController.ProtocolSupported(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Keyboard
    ''' </summary>
    Private Function Keyboard() As List(Of List(Of HardwareListItem))
        ' Rows come from Win32_Keyboard. For the lookup, "Number Of Function Keys" becomes
        ' "NumberOfFunctionKeys".
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        ' Number Of Function Keys has no matching If below, so it stays as the number WMI returns.
        lstDisp.Add("Number Of Function Keys")
        lstDisp.Add("Password")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' Gives one inner list per keyboard instance that the host reports.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_Keyboard"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_Keyboard.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Capabilities is passed as text; Password goes through Convert.ToInt32 like
                ' the other single coded rows, so it must be integer text.
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_Keyboard.Capabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_Keyboard.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_Keyboard.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_Keyboard.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Password" Then lstDevice.Item(j).Value = Win32_Keyboard.Password(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' MotherBoard 
    ''' </summary>
    Private Function Motherboard() As List(Of List(Of HardwareListItem))
        ' Gives one list per Win32_MotherboardDevice instance. The shared Availability,
        ' Capabilities, error, power and status rows use that class's own decoders.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Install Date")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Primary Bus Type")
        lstDisp.Add("Secondary Bus Type")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' As in the other device functions, a null property such as an absent Install Date drops
        ' only that row.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_MotherboardDevice"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_MotherboardDevice.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Capabilities is passed as text; Install Date and the bus type rows are shown
                ' as returned.
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_MotherboardDevice.Capabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_MotherboardDevice.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_MotherboardDevice.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_MotherboardDevice.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Network Adapter 
    ''' </summary>
    Private Function NetworkAdapter() As List(Of List(Of HardwareListItem))
        ' For the lookup, "Net Connection ID" becomes "NetConnectionID" and "MAC Address" becomes
        ' "MACAddress".
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Adapter Type")
        lstDisp.Add("Installed")
        ' A row such as MAC Address that has no value on one adapter is dropped from that
        ' adapter's list only. The lists of different adapters can therefore differ in length, and
        ' rows must be found by Name.
        lstDisp.Add("MAC Address")
        lstDisp.Add("Status")
        lstDisp.Add("Install Date")
        lstDisp.Add("Max Speed")
        lstDisp.Add("Net Connection ID")
        lstDisp.Add("Net Connection Status")
        lstDisp.Add("Product Name")
        lstDisp.Add("Service Name")
        lstDisp.Add("Speed")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Status Info")

        ' Every instance the class returns is listed; nothing here filters adapters by
        ' Installed or by connection status.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_NetworkAdapter"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_NetworkAdapter.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_NetworkAdapter.Capabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_NetworkAdapter.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_NetworkAdapter.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_NetworkAdapter.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Net Connection Status must be integer text, and is turned into text by the
                ' Win32_NetworkAdapter decoder.
                If lstDevice.Item(j).Name = "Net Connection Status" Then lstDevice.Item(j).Value = Win32_NetworkAdapter.NetConnectionStatus(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Operating System 
    ''' </summary>
    Private Function OperatingSystem() As List(Of List(Of HardwareListItem))
        ' For the lookup, "OS Language", "CSD Version" and "Operating System SKU" become
        ' "OSLanguage", "CSDVersion" and "OperatingSystemSKU".
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Boot Device")
        lstDisp.Add("Build Number")
        lstDisp.Add("Build Type")
        lstDisp.Add("Code Set")
        lstDisp.Add("Country Code")
        lstDisp.Add("CSD Version")
        lstDisp.Add("Current Time Zone")
        lstDisp.Add("Status")
        lstDisp.Add("Free Physical Memory")
        lstDisp.Add("Free Space In Paging Files")
        lstDisp.Add("Free Virtual Memory")
        lstDisp.Add("Install Date")
        lstDisp.Add("Last Boot Up Time")
        lstDisp.Add("Local Date Time")
        lstDisp.Add("Locale")
        lstDisp.Add("Max Number Of Processes")
        lstDisp.Add("Max Process Memory Size")
        lstDisp.Add("Number Of Licensed Users")
        lstDisp.Add("Number Of Processes")
        lstDisp.Add("Number Of Users")
        lstDisp.Add("Operating System SKU")
        lstDisp.Add("Organization")
        lstDisp.Add("OS Language")
        lstDisp.Add("OS Type")
        lstDisp.Add("Product Type")
        ' Primary is a Boolean and shows as "True" or "False".
        lstDisp.Add("Primary")
        lstDisp.Add("Registered User")
        lstDisp.Add("Serial Number")
        lstDisp.Add("Service Pack Major Version")
        lstDisp.Add("Service Pack Minor Version")
        lstDisp.Add("Size Stored In Paging Files")
        lstDisp.Add("System Device")
        lstDisp.Add("System Directory")
        lstDisp.Add("System Drive")
        lstDisp.Add("Total Swap Space Size")
        lstDisp.Add("Total Virtual Memory Size")
        lstDisp.Add("Total Visible Memory Size")
        lstDisp.Add("Version")
        lstDisp.Add("Windows Directory")

        ' Each Win32_OperatingSystem instance, usually just one, gives one inner list.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_OperatingSystem"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                ' Only SKU, language, OS type and product type are decoded. Sizes, counts and
                ' the date and time rows are shown as the raw text WMI returns.
                If lstDevice.Item(j).Name = "Operating System SKU" Then lstDevice.Item(j).Value = Win32_OperatingSystem.OperatingSystemSKU(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "OS Language" Then lstDevice.Item(j).Value = Win32_OperatingSystem.OSLanguage(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "OS Type" Then lstDevice.Item(j).Value = Win32_OperatingSystem.OSType(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Product Type" Then lstDevice.Item(j).Value = Win32_OperatingSystem.ProductType(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Bios
    ''' </summary>
    Private Function BIOS() As List(Of List(Of HardwareListItem))
        ' In Win32_BIOS, BIOS Version and List Of Languages are string arrays, so HardwareList
        ' shows them one entry per line. Install Date, Release Date and the SMBIOS numbers are
        ' shown as returned.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("BIOS Version")
        lstDisp.Add("BIOS Characteristics")
        lstDisp.Add("Build Number")
        lstDisp.Add("Code Set")
        lstDisp.Add("Current Language")
        lstDisp.Add("Identification Code")
        lstDisp.Add("Installable Languages")
        lstDisp.Add("Install Date")
        lstDisp.Add("Language Edition")
        lstDisp.Add("List Of Languages")
        lstDisp.Add("Primary BIOS")
        lstDisp.Add("Release Date")
        lstDisp.Add("Serial Number")
        ' Removing the spaces gives "SMBIOSBIOSVersion", which matches the WMI name only because
        ' the lookup ignores case.
        lstDisp.Add("SM BIOS BIOS Version")
        lstDisp.Add("SM BIOS Major Version")
        lstDisp.Add("SM BIOS Minor Version")
        lstDisp.Add("SM BIOS Present")
        lstDisp.Add("Software Element ID")
        lstDisp.Add("Software Element State")
        lstDisp.Add("Target Operating System")
        lstDisp.Add("Version")
        lstDisp.Add("Status")

        ' One inner list is made per BIOS instance, and only the two rows tested below are
        ' decoded.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_BIOS"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                ' BIOS Characteristics is passed as the text HardwareList built, not as a
                ' number. Software Element State must be integer text.
                If lstDevice.Item(j).Name = "BIOS Characteristics" Then lstDevice.Item(j).Value = Win32_BIOS.BIOSCharacteristics(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Software Element State" Then lstDevice.Item(j).Value = Win32_BIOS.SoftwareElementState(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Processor 
    ''' </summary>
    Private Function Processor() As List(Of List(Of HardwareListItem))
        ' For the lookup, "Cpu Status" becomes "CpuStatus" and "L2 Cache Size" becomes
        ' "L2CacheSize".
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Availability")
        lstDisp.Add("Address Width")
        lstDisp.Add("Architecture")
        lstDisp.Add("Cpu Status")
        lstDisp.Add("Current Clock Speed")
        lstDisp.Add("Current Voltage")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Data Width")
        lstDisp.Add("Ext Clock")
        lstDisp.Add("Family")
        lstDisp.Add("Install Date")
        lstDisp.Add("L2 Cache Size")
        lstDisp.Add("L2 Cache Speed")
        lstDisp.Add("Level")
        lstDisp.Add("Load Percentage")
        lstDisp.Add("Max Clock Speed")
        lstDisp.Add("Number Of Cores")
        lstDisp.Add("Number Of Logical Processors")
        lstDisp.Add("Power Management Capabilities")
        ' Processor Id is text and passes through unchanged, as do the clock, cache and core count
        ' rows.
        lstDisp.Add("Processor Id")
        lstDisp.Add("Processor Type")
        lstDisp.Add("Revision")
        lstDisp.Add("Role")
        lstDisp.Add("Socket Designation")
        lstDisp.Add("Status Info")
        lstDisp.Add("Stepping")
        lstDisp.Add("Upgrade Method")
        lstDisp.Add("Version")
        lstDisp.Add("Voltage Caps")
        lstDisp.Add("Status")

        ' There is one inner list per Win32_Processor instance, so a machine with several
        ' processors gives several lists.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_Processor"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_Processor.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_Processor.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_Processor.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_Processor.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Architecture through Voltage Caps each go through Convert.ToInt32 on the whole
                ' Value text, so each must hold a single integer.
                If lstDevice.Item(j).Name = "Architecture" Then lstDevice.Item(j).Value = Win32_Processor.Architecture(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Cpu Status" Then lstDevice.Item(j).Value = Win32_Processor.CpuStatus(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Family" Then lstDevice.Item(j).Value = Win32_Processor.Family(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Processor Type" Then lstDevice.Item(j).Value = Win32_Processor.ProcessorType(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Upgrade Method" Then lstDevice.Item(j).Value = Win32_Processor.UpgradeMethod(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Voltage Caps" Then lstDevice.Item(j).Value = Win32_Processor.VoltageCaps(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Pointing 
    ''' </summary>
    Private Function Pointing() As List(Of List(Of HardwareListItem))
        ' For the lookup, "Inf File Name" becomes "InfFileName". Is Locked and Synch are shown as
        ' returned.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Install Date")
        lstDisp.Add("Device Interface")
        lstDisp.Add("Double Speed Threshold")
        lstDisp.Add("Handedness")
        lstDisp.Add("Hardware Type")
        lstDisp.Add("Inf File Name")
        lstDisp.Add("Inf Section")
        lstDisp.Add("Is Locked")
        lstDisp.Add("Number Of Buttons")
        lstDisp.Add("Pointing Type")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Quad Speed Threshold")
        lstDisp.Add("Resolution")
        lstDisp.Add("Sample Rate")
        lstDisp.Add("Synch")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' Gives one inner list per Win32_PointingDevice instance, such as each mouse or touchpad
        ' the host reports.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_PointingDevice"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_PointingDevice.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_PointingDevice.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_PointingDevice.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_PointingDevice.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Device Interface, Handedness and Pointing Type are decoded from integer
                ' text. Thresholds, resolution and sample rate are shown raw.
                If lstDevice.Item(j).Name = "Device Interface" Then lstDevice.Item(j).Value = Win32_PointingDevice.DeviceInterface(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Handedness" Then lstDevice.Item(j).Value = Win32_PointingDevice.Handedness(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Pointing Type" Then lstDevice.Item(j).Value = Win32_PointingDevice.PointingType(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Sounds 
    ''' </summary>
    Private Function Sounds() As List(Of List(Of HardwareListItem))
        ' For the lookup, "MPU 401 Address" becomes "MPU401Address". DMA Buffer Size and the
        ' address are shown raw.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Install Date")
        lstDisp.Add("DMA Buffer Size")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("MPU 401 Address")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' Gives one inner list per Win32_SoundDevice instance, with only the four shared rows
        ' decoded.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_SoundDevice"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_SoundDevice.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_SoundDevice.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_SoundDevice.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_SoundDevice.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' USB
    ''' </summary>
    Private Function Usb() As List(Of List(Of HardwareListItem))
        ' Max Number Controlled and Install Date are shown as returned. The shared rows and
        ' Protocol Supported are decoded below.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Install Date")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Max Number Controlled")
        lstDisp.Add("Protocol Supported")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' Gives one inner list per Win32_USBController instance.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_USBController"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_USBController.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_USBController.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_USBController.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_USBController.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Protocol Supported is decoded from integer text; Max Number Controlled is
                ' shown raw.
                If lstDevice.Item(j).Name = "Protocol Supported" Then lstDevice.Item(j).Value = Win32_USBController.ProtocolSupported(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Video Adater 
    ''' </summary>
    Private Function Video() As List(Of List(Of HardwareListItem))
        ' "Inf Filename" here becomes "InfFilename", unlike "Inf File Name" in Pointing. Both find
        ' their property, because the lookup ignores case.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Manufacturer")
        lstDisp.Add("Accelerator Capabilities")
        lstDisp.Add("Adapter Compatibility")
        lstDisp.Add("Adapter DAC Type")
        lstDisp.Add("Adapter RAM")
        lstDisp.Add("Color Table Entries")
        lstDisp.Add("Current Bits Per Pixel")
        lstDisp.Add("Current Horizontal Resolution")
        lstDisp.Add("Current Number Of Colors")
        lstDisp.Add("Current Number Of Columns")
        lstDisp.Add("Current Number Of Rows")
        lstDisp.Add("Current Refresh Rate")
        lstDisp.Add("Current Scan Mode")
        lstDisp.Add("Current Vertical Resolution")
        lstDisp.Add("Device Specific Pens")
        lstDisp.Add("Dither Type")
        lstDisp.Add("Driver Date")
        lstDisp.Add("Driver Version")
        lstDisp.Add("ICM Intent")
        lstDisp.Add("ICM Method")
        lstDisp.Add("Inf Filename")
        lstDisp.Add("Inf Section")
        lstDisp.Add("Install Date")
        ' Installed Display Drivers is text and is shown as returned, like Video Mode Description
        ' and Video Processor.
        lstDisp.Add("Installed Display Drivers")
        lstDisp.Add("Max Memory Supported")
        lstDisp.Add("Max Number Controlled")
        lstDisp.Add("Max Refresh Rate")
        lstDisp.Add("Min Refresh Rate")
        lstDisp.Add("Monochrome")
        lstDisp.Add("Number Of Color Planes")
        lstDisp.Add("Number Of Video Pages")
        lstDisp.Add("Protocol Supported")
        lstDisp.Add("Video Architecture")
        lstDisp.Add("Video Memory Type")
        lstDisp.Add("Video Mode")
        lstDisp.Add("Video Mode Description")
        lstDisp.Add("Video Processor")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Status Info")
        lstDisp.Add("Status")

        ' Gives one inner list per Win32_VideoController instance, i.e. per display adapter that
        ' the host reports.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_VideoController"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_VideoController.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_VideoController.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_VideoController.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_VideoController.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Accelerator Capabilities is decoded code by code, the rows after it from integer
                ' text. Resolutions, refresh rates, memory sizes and the driver date are shown as returned.
                If lstDevice.Item(j).Name = "Accelerator Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_VideoController.AcceleratorCapabilities)
                If lstDevice.Item(j).Name = "Current Scan Mode" Then lstDevice.Item(j).Value = Win32_VideoController.CurrentScanMode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Dither Type" Then lstDevice.Item(j).Value = Win32_VideoController.DitherType(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "ICM Intent" Then lstDevice.Item(j).Value = Win32_VideoController.ICMIntent(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "ICM Method" Then lstDevice.Item(j).Value = Win32_VideoController.ICMMethod(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Protocol Supported" Then lstDevice.Item(j).Value = Win32_VideoController.ProtocolSupported(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

    ''' <summary>
    ''' Printers 
    ''' </summary>
    Private Function Printer() As List(Of List(Of HardwareListItem))
        ' Many Win32_Printer properties here are Booleans, such as Default, Direct, Hidden, Local,
        ' Network and Shared, and show as "True" or "False". String arrays such as Capability
        ' Descriptions, Char Sets Supported and Printer Paper Names show one entry per line.
        Dim lstDisp As New List(Of String)
        lstDisp.Add("Caption")
        lstDisp.Add("Description")
        lstDisp.Add("Availability")
        lstDisp.Add("Capabilities")
        lstDisp.Add("Config Manager Error Code")
        lstDisp.Add("Attributes")
        lstDisp.Add("Available Job Sheets")
        lstDisp.Add("Average Pages Per Minute")
        lstDisp.Add("Capability Descriptions")
        lstDisp.Add("Char Sets Supported")
        lstDisp.Add("Comment")
        lstDisp.Add("Current Capabilities")
        lstDisp.Add("Current Char Set")
        lstDisp.Add("Current Language")
        lstDisp.Add("Current Mime Type")
        lstDisp.Add("Current Natural Language")
        lstDisp.Add("Current Paper Type")
        lstDisp.Add("Default")
        lstDisp.Add("Default Capabilities")
        lstDisp.Add("Default Copies")
        lstDisp.Add("Default Language")
        lstDisp.Add("Default Mime Type")
        lstDisp.Add("Default Number Up")
        lstDisp.Add("Default Paper Type")
        lstDisp.Add("Default Priority")
        lstDisp.Add("Detected Error State")
        lstDisp.Add("Direct")
        lstDisp.Add("Do Complete First")
        lstDisp.Add("Driver Name")
        lstDisp.Add("Enable BIDI")
        lstDisp.Add("Enable Dev Query Print")
        lstDisp.Add("Extended Detected Error State")
        lstDisp.Add("Extended Printer Status")
        lstDisp.Add("Hidden")
        lstDisp.Add("Horizontal Resolution")
        lstDisp.Add("Install Date")
        lstDisp.Add("Job Count Since Last Reset")
        lstDisp.Add("Keep Printed Jobs")
        lstDisp.Add("Languages Supported")
        lstDisp.Add("Local")
        lstDisp.Add("Location")
        lstDisp.Add("Marking Technology")
        lstDisp.Add("Max Copies")
        lstDisp.Add("Max Number Up")
        lstDisp.Add("Max Size Supported")
        lstDisp.Add("Mime Types Supported")
        lstDisp.Add("Natural Languages Supported")
        lstDisp.Add("Network")
        lstDisp.Add("Paper Sizes Supported")
        lstDisp.Add("Paper Types Available")
        lstDisp.Add("Parameters")
        lstDisp.Add("Port Name")
        lstDisp.Add("Printer Paper Names")
        lstDisp.Add("Printer State")
        lstDisp.Add("Printer Status")
        lstDisp.Add("Print Job Data Type")
        lstDisp.Add("Print Processor")
        lstDisp.Add("Priority")
        lstDisp.Add("Published")
        lstDisp.Add("Queued")
        lstDisp.Add("Raw Only")
        lstDisp.Add("Separator File")
        lstDisp.Add("Server Name")
        lstDisp.Add("Shared")
        lstDisp.Add("Share Name")
        lstDisp.Add("Spool Enabled")
        lstDisp.Add("Start Time")
        lstDisp.Add("Status Info")
        lstDisp.Add("Until Time")
        lstDisp.Add("Vertical Resolution")
        lstDisp.Add("Work Offline")
        lstDisp.Add("Power Management Capabilities")
        lstDisp.Add("Status")

        ' Gives one inner list per Win32_Printer instance. Start Time and Until Time are shown as
        ' the raw text WMI returns.
        Dim lstOut As List(Of List(Of HardwareListItem)) = HardwareList(Load("Win32_Printer"), lstDisp)
        For i = 0 To lstOut.Count - 1
            Dim lstDevice As List(Of HardwareListItem) = lstOut.Item(i)
            For j = 0 To lstDevice.Count - 1
                If lstDevice.Item(j).Name = "Availability" Then lstDevice.Item(j).Value = Win32_Printer.Availability(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Capabilities" Then lstDevice.Item(j).Value = Win32_Printer.Capabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Config Manager Error Code" Then lstDevice.Item(j).Value = Win32_Printer.ConfigManagerErrorCode(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Power Management Capabilities" Then lstDevice.Item(j).Value = Decode(lstDevice.Item(j).Value, AddressOf Win32_Printer.PowerManagementCapabilities)
                If lstDevice.Item(j).Name = "Status Info" Then lstDevice.Item(j).Value = Win32_Printer.StatusInfo(Convert.ToInt32(lstDevice.Item(j).Value))
                ' Current Capabilities, Default Capabilities, Languages Supported and Paper
                ' Sizes Supported are passed as text, like Capabilities. Every other decoded
                ' row here but Power Management Capabilities goes through Convert.ToInt32 and
                ' must hold a single integer.
                If lstDevice.Item(j).Name = "Current Capabilities" Then lstDevice.Item(j).Value = Win32_Printer.CurrentCapabilities(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Default Capabilities" Then lstDevice.Item(j).Value = Win32_Printer.DefaultCapabilities(lstDevice.Item(j).Value)
                ' Current Language and Default Language are single codes, whereas Languages
                ' Supported is a list and stays as joined text.
                If lstDevice.Item(j).Name = "Current Language" Then lstDevice.Item(j).Value = Win32_Printer.CurrentLanguage(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Default Language" Then lstDevice.Item(j).Value = Win32_Printer.DefaultLanguage(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Languages Supported" Then lstDevice.Item(j).Value = Win32_Printer.LanguagesSupported(lstDevice.Item(j).Value)
                ' Detected Error State, Printer State and Printer Status each become one decoded
                ' text, so each needs integer text.
                If lstDevice.Item(j).Name = "Detected Error State" Then lstDevice.Item(j).Value = Win32_Printer.DetectedErrorState(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Extended Detected Error State" Then lstDevice.Item(j).Value = Win32_Printer.ExtendedDetectedErrorState(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Extended Printer Status" Then lstDevice.Item(j).Value = Win32_Printer.ExtendedPrinterStatus(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Marking Technology" Then lstDevice.Item(j).Value = Win32_Printer.MarkingTechnology(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Paper Sizes Supported" Then lstDevice.Item(j).Value = Win32_Printer.PaperSizesSupported(lstDevice.Item(j).Value)
                If lstDevice.Item(j).Name = "Printer State" Then lstDevice.Item(j).Value = Win32_Printer.PrinterState(Convert.ToInt32(lstDevice.Item(j).Value))
                If lstDevice.Item(j).Name = "Printer Status" Then lstDevice.Item(j).Value = Win32_Printer.PrinterStatus(Convert.ToInt32(lstDevice.Item(j).Value))
            Next
        Next
        Return lstOut
    End Function

End Class
