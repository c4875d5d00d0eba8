' Reads hardware and system details of one computer over WMI and turns them into labelled text
' rows for display. Properties maps a device keyword to one private builder. Each builder names
' the labels it wants. Load fetches all instances of one Win32 class from the computer's
' root\cimv2 namespace, and HardwareList turns each instance into a list of label and value items.
' The builder then rewrites coded numbers as text through the matching Win32_* helper, using
' Decode for lists of codes. The result holds one inner list per instance, and the only shared
' state is the computer name given to the constructor.
Imports System.Management


Public Class Hardware
    ''' <summary>
    ''' The host part of the WMI scope path. The constructor sets it once and every Load reads it,
    ''' so all queries of one object target the same computer.
    ''' </summary>
    Private _ComputerName As String

    'PUBLIC CONSTRUCTOR
    Public Sub New(ByVal ComputerName As String)
        ' The name is not checked here. A wrong or unreachable name fails only when Load connects,
        ' and that error reaches the caller of Properties.
        _ComputerName = ComputerName
    End Sub

    'PUBLIC FUNCTION
    Public Function Properties(ByVal DeviceType As String) As List(Of List(Of ListItem))
        ' Starts empty, so a keyword that no case matches gives an empty list instead of Nothing.
        Dim ReturnList As New List(Of List(Of ListItem))

        ' Each keyword runs one builder, and that builder queries WMI anew on every call, because
        ' nothing is cached between calls.
        Select Case DeviceType
            Case "cdrom"
                ReturnList = CDROM()
            Case "monitor"
                ReturnList = Monitor()
            Case "diskdrives"
                ReturnList = DiskDrives()
            Case "ide"
                ReturnList = IDE()
            Case "keyboard"
                ReturnList = Keyboard()
            Case "memory"
                ReturnList = Memory()
            Case "motherboard"
                ReturnList = Motherboard()
            Case "networkadapter"
                ReturnList = NetworkAdapter()
            Case "operatingsystem"
                ReturnList = OperatingSystem()
            Case "parallelports"
            Case "bios"
                ReturnList = BIOS()
            Case "pointing"
                ReturnList = Pointing()
            Case "processor"
                ReturnList = Processor()
            Case "sounds"
                ReturnList = Sounds()
            Case "usb"
                ReturnList = Usb()
            Case "video"
                ReturnList = Video()
            Case "printer"
                ReturnList = Printer()
        End Select

        Return ReturnList
    End Function

    'PRIVATE FUNCTIONS
    Private Function Load(ByVal Prop As String) As List(Of Hashtable)
        ' Returns one table per instance of the WMI class named by Prop. Each table maps a
        ' property name to its raw value: Nothing for a WMI null, a scalar, or an array such as
        ' String() or UInt16(). A class with no instances gives an empty list, so its builder
        ' returns no rows.
        Dim List As New List(Of Hashtable)
        Try
            ' For ComputerName "PC01" the scope is \\PC01\root\cimv2, the namespace that holds the
            ' Win32 hardware classes.
            Dim scope As System.Management.ManagementScope = New ManagementScope("\\" + _ComputerName + "\root\cimv2")
            Dim path As ManagementPath = New ManagementPath(Prop)
            ' No context and an unlimited timeout (TimeSpan.MaxValue), so a slow remote host is
            ' waited for rather than cut off. Amended qualifiers are on, which adds localized
            ' qualifier text to the class.
            Dim opt As New ObjectGetOptions(Nothing, TimeSpan.MaxValue, True)
            Dim WmiClass As ManagementClass = New ManagementClass(scope, path, opt)
            WmiClass.Options.UseAmendedQualifiers = True
            Dim QDC As QualifierDataCollection = WmiClass.Qualifiers

            ' Any connection, access or query failure, here or during the loop, leaves through the
            ' rethrow below to the caller of Properties.
            Dim Instances As ManagementObjectCollection = WmiClass.GetInstances()
            For Each InfoItem As ManagementObject In Instances
                Dim Properties As New Hashtable(StringComparer.OrdinalIgnoreCase) ' WMI names ignore case: the label "BIOS Characteristics" reads BiosCharacteristics

                ' Every property of the instance is copied, wanted or not, so HardwareList can
                ' look up any label by name without another WMI call.
                For Each PD In InfoItem.Properties
                    ' A WMI null is stored as Nothing under its name, so the key exists but
                    ' HardwareList later drops that label.
                    Properties.Add(PD.Name, InfoItem(PD.Name))
                Next

                List.Add(Properties)
                ' The instance is disposed as soon as its values are copied, because the table
                ' keeps only the values.
                InfoItem.Dispose()
            Next
            Instances.Dispose()
            WmiClass.Dispose()
        Catch
            ' Rethrowing leaves the exception as it was, so callers see the original WMI error.
            Throw
        End Try
        ' An instance whose properties are all null still adds a table, filled with Nothing
        ' values.
        Return List
    End Function

    Private Function HardwareList(ByVal lstProperties As List(Of Hashtable), ByVal PropertyNames As List(Of String)) As List(Of List(Of ListItem))
        ' Builds one row list per instance and keeps the label order of PropertyNames. Each label
        ' is looked up with its spaces removed, e.g. "Max Clock Speed" reads MaxClockSpeed.
        Dim result As New List(Of List(Of ListItem))
        ' result(i) always belongs to lstProperties(i), because every instance adds exactly one
        ' row list below.
        For z = 0 To lstProperties.Count - 1
            Dim deviceInfo As New List(Of ListItem)
            For i = 0 To PropertyNames.Count - 1
                ' A failure for one label skips just that label. A key the class lacks gives
                ' Nothing from the Hashtable, as a WMI null does, and GetType on Nothing throws.
                ' Such labels therefore leave no row, rather than an empty one.
                Try
                    Dim key As String = PropertyNames(i).Replace(" ", "")
                    Dim c As New ListItem
                    c.Name = PropertyNames(i)

                    ' The value's type is told apart by its type name. A String array is joined
                    ' one element per line, e.g. {"A", "B"} becomes "A", a line break, then "B".
                    If lstProperties(z).Item(key).GetType.ToString = "System.String[]" Then
                        Dim arr() As String = lstProperties(z).Item(key)
                        Dim val As String = String.Empty

                        For x = 0 To arr.Length - 1
                            ' Only the last element goes without a separator, so there is no
                            ' trailing break. A one-element array shows just that element, and an
                            ' empty array gives an empty Value.
                            If x = arr.Length - 1 Then
                                val &= arr(x)
                            Else
                                val &= arr(x) & vbNewLine
                            End If

                        Next

                        c.Value = val

                    ElseIf lstProperties(z).Item(key).GetType.ToString = "System.UInt16[]" Or lstProperties(z).Item(key).GetType.ToString = "System.UInt32[]" Then
                        Dim val As String = String.Empty
                        ' Length and the element access are late-bound on the Object value, and
                        ' the type test above guarantees that the value is an array here.
                        For x = 0 To lstProperties(z).Item(key).Length - 1
                            If x = lstProperties(z).Item(key).Length - 1 Then
                                val &= lstProperties(z).Item(key)(x).ToString
                            Else
                                val &= lstProperties(z).Item(key)(x).ToString & ";"
                            End If
                        Next
                        c.Value = val
                    Else
                        ' Every other value goes through ToString: numbers become digits, booleans
                        ' become True or False, and WMI dates stay in their raw DMTF text.
                        c.Value = lstProperties(z).Item(key).ToString
                    End If

                    deviceInfo.Add(c)
                Catch ex As Exception
                End Try
            Next
            ' A row list is added even when all its labels were skipped, so an instance with no
            ' wanted values still gives an empty entry.
            result.Add(deviceInfo)
        Next
        Return result
    End Function

    Private Function Decode(ByVal Value As String, ByVal Decoder As Func(Of Int32, String)) As String
        ' Splits a ";"-joined code list from HardwareList, passes each piece through Decoder and
        ' joins the texts one per line, e.g. "3;4" becomes Decoder(3), a line break, then
        ' Decoder(4). Empty pieces are dropped, so an empty Value stays empty. A piece that is not
        ' an Int32 number makes Convert.ToInt32 throw, and the exception leaves Properties.
        Return String.Join(vbNewLine, Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) Decoder(Convert.ToInt32(v))))
    End Function

    ''' <summary>
    ''' Rows for each Win32_CDROMDrive instance. Each label is the name shown and, without its
    ''' spaces, the WMI property name, and the order of the labels is the order of the rows.
    ''' </summary>
    Private Function CDROM() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        list.Add("Manufacturer")
        list.Add("Drive")
        list.Add("Media Type")
        list.Add("Media Loaded")
        list.Add("Power Management Capabilities")
        list.Add("Size")
        list.Add("Status Info")
        list.Add("Status")
        ' Labels whose value is null drop out here, so the loops below see only rows that exist.
        ' Size and Media Loaded keep the raw text HardwareList made.
        Dim results = HardwareList(Load("Win32_CDROMDrive"), list)

        ' Decoding rewrites Value in place after the rows exist. Each test compares the exact
        ' label text from the list above, so a label renamed there must be renamed here too, or
        ' its code stays a bare number.
        For i = 0 To results.Count - 1
            Dim cd = results(i)

            For z = 0 To cd.Count - 1
                If cd(z).Name = "Availability" Then
                    ' Availability is one number held as text, e.g. "3", so Convert.ToInt32 reads
                    ' it back before the helper turns it into words. A value that is not a number
                    ' would throw out of Properties.
                    cd(z).Value = Win32_DiskDrive.Availability(Convert.ToInt32(cd(z).Value))
                End If
                If cd(z).Name = "Capabilities" Then
                    ' Capabilities is a UInt16 array, so it arrives as ";"-joined text and the
                    ' helper gets it whole. Power Management Capabilities below is split by Decode
                    ' first.
                    cd(z).Value = Win32_DiskDrive.Capabilities(cd(z).Value)
                End If
                If cd(z).Name = "Config Manager Error Code" Then
                    cd(z).Value = Win32_DiskDrive.ConfigManagerErrorCode(Convert.ToInt32(cd(z).Value))
                End If
                If cd(z).Name = "Power Management Capabilities" Then
                    ' Decode hands each code of the list to the helper separately, so "1;4" shows
                    ' as two decoded lines.
                    cd(z).Value = Decode(cd(z).Value, AddressOf Win32_DiskDrive.PowerManagementCapabilities)
                End If
                If cd(z).Name = "Status Info" Then
                    cd(z).Value = Win32_DiskDrive.StatusInfo(Convert.ToInt32(cd(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_DesktopMonitor instance, decoded in the same way as the drives but
    ''' through the Win32_DesktopMonitor helpers.
    ''' </summary>
    Private Function Monitor() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Config Manager Error Code")
        list.Add("Display Type")
        list.Add("Monitor Type")
        list.Add("Power Management Capabilities")
        ' Screen Width, Screen Height and the two logical-inch pixel counts are left as plain
        ' numbers, e.g. 1920 and 1080.
        list.Add("Screen Width")
        list.Add("Screen Height")
        list.Add("Status Info")
        list.Add("Pixels Per X Logical Inch")
        list.Add("Pixels Per Y Logical Inch")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_DesktopMonitor"), list)

        For i = 0 To results.Count - 1
            Dim m = results(i)

            For z = 0 To m.Count - 1
                If m(z).Name = "Availability" Then
                    m(z).Value = Win32_DesktopMonitor.Availability(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Config Manager Error Code" Then
                    m(z).Value = Win32_DesktopMonitor.ConfigManagerErrorCode(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Display Type" Then
                    ' Display Type is one code, converted and decoded in the same way as
                    ' Availability.
                    m(z).Value = Win32_DesktopMonitor.DisplayType(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Power Management Capabilities" Then
                    m(z).Value = Decode(m(z).Value, AddressOf Win32_DesktopMonitor.PowerManagementCapabilities)
                End If
                If m(z).Name = "Status Info" Then
                    m(z).Value = Win32_DesktopMonitor.StatusInfo(Convert.ToInt32(m(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each installed memory module, one Win32_PhysicalMemory instance each. Only the form
    ''' factor, the interleave position and the memory type are decoded.
    ''' </summary>
    Private Function Memory() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Bank Label")
        ' Capacity is a byte count shown as a plain number, e.g. 8589934592 for one 8 GiB module.
        ' Speed, Data Width and Total Width are also raw numbers.
        list.Add("Capacity")
        list.Add("Data Width")
        list.Add("Device Locator")
        list.Add("Form Factor")
        list.Add("Interleave Data Depth")
        list.Add("Interleave Position")
        list.Add("Memory Type")
        list.Add("Position In Row")
        list.Add("Speed")
        list.Add("Total Width")
        ' Type Detail is a bit field that is not decoded, so it shows as one number.
        list.Add("Type Detail")
        Dim results = HardwareList(Load("Win32_PhysicalMemory"), list)

        For i = 0 To results.Count - 1
            Dim m = results(i)

            For z = 0 To m.Count - 1
                If m(z).Name = "Form Factor" Then
                    m(z).Value = Win32_PhysicalMemory.FormFactor(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Interleave Position" Then
                    m(z).Value = Win32_PhysicalMemory.InterleavePosition(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Memory Type" Then
                    m(z).Value = Win32_PhysicalMemory.MemoryType(Convert.ToInt32(m(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each physical disk, one Win32_DiskDrive instance each. They are decoded with the
    ''' same five labels and helpers as the CD drives.
    ''' </summary>
    Private Function DiskDrives() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        list.Add("Manufacturer")
        list.Add("Media Type")
        list.Add("Media Loaded")
        ' Bytes Per Sector, the cylinder, head, sector and track counts, and Size are all shown as
        ' the raw numbers WMI reports.
        list.Add("Bytes Per Sector")
        list.Add("Interface Type")
        list.Add("Model")
        list.Add("Partitions")
        list.Add("Power Management Capabilities")
        list.Add("Sectors Per Track")
        list.Add("Size")
        list.Add("Status Info")
        list.Add("Total Cylinders")
        list.Add("Total Heads")
        list.Add("Total Sectors")
        list.Add("Total Tracks")
        list.Add("Tracks Per Cylinder")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_DiskDrive"), list)

        For i = 0 To results.Count - 1
            Dim dd = results(i)

            For z = 0 To dd.Count - 1
                If dd(z).Name = "Availability" Then
                    dd(z).Value = Win32_DiskDrive.Availability(Convert.ToInt32(dd(z).Value))
                End If
                If dd(z).Name = "Capabilities" Then
                    dd(z).Value = Win32_DiskDrive.Capabilities(dd(z).Value)
                End If
                If dd(z).Name = "Config Manager Error Code" Then
                    dd(z).Value = Win32_DiskDrive.ConfigManagerErrorCode(Convert.ToInt32(dd(z).Value))
                End If
                If dd(z).Name = "Power Management Capabilities" Then
                    dd(z).Value = Decode(dd(z).Value, AddressOf Win32_DiskDrive.PowerManagementCapabilities)
                End If
                If dd(z).Name = "Status Info" Then
                    dd(z).Value = Win32_DiskDrive.StatusInfo(Convert.ToInt32(dd(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_IDEController instance. Besides the usual status codes, Protocol
    ''' Supported is decoded.
    ''' </summary>
    Private Function IDE() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        list.Add("Manufacturer")
        list.Add("Power Management Capabilities")
        list.Add("Protocol Supported")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_IDEController"), list)

        For i = 0 To results.Count - 1
            Dim ctrl = results(i)

            For z = 0 To ctrl.Count - 1
                If ctrl(z).Name = "Availability" Then
                    ctrl(z).Value = Win32_IDEController.Availability(Convert.ToInt32(ctrl(z).Value))
                End If
                If ctrl(z).Name = "Capabilities" Then
                    ctrl(z).Value = Win32_IDEController.Capabilities(ctrl(z).Value)
                End If
                If ctrl(z).Name = "Config Manager Error Code" Then
                    ctrl(z).Value = Win32_IDEController.ConfigManagerErrorCode(Convert.ToInt32(ctrl(z).Value))
                End If
                If ctrl(z).Name = "Power Management Capabilities" Then
                    ctrl(z).Value = Decode(ctrl(z).Value, AddressOf Win32_IDEController.PowerManagementCapabilities)
                End If
                If ctrl(z).Name = "Status Info" Then
                    ctrl(z).Value = Win32_IDEController.StatusInfo(Convert.ToInt32(ctrl(z).Value))
                End If
                If ctrl(z).Name = "Protocol Supported" Then
                    ' Protocol Supported is a single code here, read with Convert.ToInt32, not a
                    ' list.
                    ctrl(z).Value = Win32_IDEController.ProtocolSupported(Convert.ToInt32(ctrl(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_Keyboard instance, with the usual status codes and the password setting
    ''' decoded.
    ''' </summary>
    Private Function Keyboard() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        list.Add("Number Of Function Keys")
        ' Password is a numeric setting code, which the decode loop below turns into text. It is
        ' not a password.
        list.Add("Password")
        list.Add("Power Management Capabilities")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_Keyboard"), list)

        For i = 0 To results.Count - 1
            Dim d = results(i)

            For z = 0 To d.Count - 1
                If d(z).Name = "Availability" Then
                    d(z).Value = Win32_Keyboard.Availability(Convert.ToInt32(d(z).Value))
                End If
                If d(z).Name = "Capabilities" Then
                    d(z).Value = Win32_Keyboard.Capabilities(d(z).Value)
                End If
                If d(z).Name = "Config Manager Error Code" Then
                    d(z).Value = Win32_Keyboard.ConfigManagerErrorCode(Convert.ToInt32(d(z).Value))
                End If
                If d(z).Name = "Power Management Capabilities" Then
                    d(z).Value = Decode(d(z).Value, AddressOf Win32_Keyboard.PowerManagementCapabilities)
                End If
                If d(z).Name = "Status Info" Then
                    d(z).Value = Win32_Keyboard.StatusInfo(Convert.ToInt32(d(z).Value))
                End If
                If d(z).Name = "Password" Then
                    d(z).Value = Win32_Keyboard.Password(Convert.ToInt32(d(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_MotherboardDevice instance. The bus types are plain text and stay as
    ''' they are.
    ''' </summary>
    Private Function Motherboard() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        ' Install Date, when WMI has one, stays in its raw DMTF date text, and a null date drops
        ' the row.
        list.Add("Install Date")
        list.Add("Power Management Capabilities")
        list.Add("Primary Bus Type")
        list.Add("Secondary Bus Type")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_MotherboardDevice"), list)

        For i = 0 To results.Count - 1
            Dim m = results(i)

            For z = 0 To m.Count - 1
                If m(z).Name = "Availability" Then
                    m(z).Value = Win32_MotherboardDevice.Availability(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Capabilities" Then
                    m(z).Value = Win32_MotherboardDevice.Capabilities(m(z).Value)
                End If
                If m(z).Name = "Config Manager Error Code" Then
                    m(z).Value = Win32_MotherboardDevice.ConfigManagerErrorCode(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Power Management Capabilities" Then
                    m(z).Value = Decode(m(z).Value, AddressOf Win32_MotherboardDevice.PowerManagementCapabilities)
                End If
                If m(z).Name = "Status Info" Then
                    m(z).Value = Win32_MotherboardDevice.StatusInfo(Convert.ToInt32(m(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_NetworkAdapter instance. An adapter with null fields, such as no MAC
    ''' address, gets fewer rows.
    ''' </summary>
    Private Function NetworkAdapter() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        list.Add("Manufacturer")
        list.Add("Adapter Type")
        list.Add("Installed")
        list.Add("MAC Address")
        ' Status sits in the middle of this list, so it shows in the middle of the rows, because
        ' the order here is the display order.
        list.Add("Status")
        list.Add("Install Date")
        list.Add("Max Speed")
        list.Add("Net Connection ID")
        list.Add("Net Connection Status")
        list.Add("Product Name")
        list.Add("Service Name")
        ' Speed and Max Speed are raw numbers in bits per second, as WMI reports them.
        list.Add("Speed")
        list.Add("Power Management Capabilities")
        list.Add("Status Info")
        Dim results = HardwareList(Load("Win32_NetworkAdapter"), list)

        For i = 0 To results.Count - 1
            Dim n = results(i)

            For z = 0 To n.Count - 1
                If n(z).Name = "Availability" Then
                    n(z).Value = Win32_NetworkAdapter.Availability(Convert.ToInt32(n(z).Value))
                End If
                If n(z).Name = "Capabilities" Then
                    n(z).Value = Win32_NetworkAdapter.Capabilities(n(z).Value)
                End If
                If n(z).Name = "Config Manager Error Code" Then
                    n(z).Value = Win32_NetworkAdapter.ConfigManagerErrorCode(Convert.ToInt32(n(z).Value))
                End If
                If n(z).Name = "Power Management Capabilities" Then
                    n(z).Value = Decode(n(z).Value, AddressOf Win32_NetworkAdapter.PowerManagementCapabilities)
                End If
                If n(z).Name = "Status Info" Then
                    n(z).Value = Win32_NetworkAdapter.StatusInfo(Convert.ToInt32(n(z).Value))
                End If
                If n(z).Name = "Net Connection Status" Then
                    ' Net Connection Status is decoded only here, because the other builders have
                    ' no such label.
                    n(z).Value = Win32_NetworkAdapter.NetConnectionStatus(Convert.ToInt32(n(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_OperatingSystem instance, normally the single running system. Four codes
    ''' are decoded, and the memory, time and version fields stay raw.
    ''' </summary>
    Private Function OperatingSystem() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Manufacturer")
        list.Add("Boot Device")
        list.Add("Build Number")
        list.Add("Build Type")
        list.Add("Code Set")
        list.Add("Country Code")
        list.Add("CSD Version")
        list.Add("Current Time Zone")
        list.Add("Status")
        ' The free-memory figures are kilobyte counts shown as plain numbers, e.g. 4194304 for 4
        ' GiB.
        list.Add("Free Physical Memory")
        list.Add("Free Space In Paging Files")
        list.Add("Free Virtual Memory")
        list.Add("Install Date")
        ' Last Boot Up Time and Local Date Time stay in WMI's raw DMTF date text, because nothing
        ' here converts them.
        list.Add("Last Boot Up Time")
        list.Add("Local Date Time")
        list.Add("Locale")
        list.Add("Max Number Of Processes")
        list.Add("Max Process Memory Size")
        list.Add("Number Of Licensed Users")
        list.Add("Number Of Processes")
        list.Add("Number Of Users")
        list.Add("Operating System SKU")
        list.Add("Organization")
        list.Add("OS Language")
        list.Add("OS Type")
        list.Add("Product Type")
        list.Add("Primary")
        list.Add("Registered User")
        list.Add("Serial Number")
        list.Add("Service Pack Major Version")
        list.Add("Service Pack Minor Version")
        list.Add("Size Stored In Paging Files")
        list.Add("System Device")
        list.Add("System Directory")
        list.Add("System Drive")
        list.Add("Total Swap Space Size")
        list.Add("Total Virtual Memory Size")
        list.Add("Total Visible Memory Size")
        list.Add("Version")
        list.Add("Windows Directory")

        Dim results = HardwareList(Load("Win32_OperatingSystem"), list)

        For i = 0 To results.Count - 1
            Dim o = results(i)

            For z = 0 To o.Count - 1
                If o(z).Name = "Operating System SKU" Then
                    o(z).Value = Win32_OperatingSystem.OperatingSystemSKU(Convert.ToInt32(o(z).Value))
                End If
                If o(z).Name = "OS Language" Then
                    ' OS Language is a numeric language identifier, read back with Convert.ToInt32
                    ' and decoded by the helper.
                    o(z).Value = Win32_OperatingSystem.OSLanguage(Convert.ToInt32(o(z).Value))
                End If
                If o(z).Name = "OS Type" Then
                    o(z).Value = Win32_OperatingSystem.OSType(Convert.ToInt32(o(z).Value))
                End If
                If o(z).Name = "Product Type" Then
                    o(z).Value = Win32_OperatingSystem.ProductType(Convert.ToInt32(o(z).Value))
                End If

            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_BIOS instance. Several labels hold arrays: the string lists show one
    ''' entry per line, and BIOS Characteristics goes to its helper whole as ";"-joined codes.
    ''' </summary>
    Private Function BIOS() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Manufacturer")
        ' BIOS Version is a string array in WMI, so each entry shows on its own line.
        list.Add("BIOS Version")
        list.Add("BIOS Characteristics")
        list.Add("Build Number")
        list.Add("Code Set")
        list.Add("Current Language")
        list.Add("Identification Code")
        list.Add("Installable Languages")
        list.Add("Install Date")
        list.Add("Language Edition")
        list.Add("List Of Languages")
        list.Add("Primary BIOS")
        list.Add("Release Date")
        list.Add("Serial Number")
        list.Add("SM BIOS BIOS Version")
        list.Add("SM BIOS Major Version")
        list.Add("SM BIOS Minor Version")
        list.Add("SM BIOS Present")
        list.Add("Software Element ID")
        list.Add("Software Element State")
        list.Add("Target Operating System")
        list.Add("Version")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_BIOS"), list)

        For i = 0 To results.Count - 1
            Dim b = results(i)

            For z = 0 To b.Count - 1
                If b(z).Name = "BIOS Characteristics" Then
                    b(z).Value = Win32_BIOS.BIOSCharacteristics(b(z).Value)
                End If
                If b(z).Name = "Software Element State" Then
                    b(z).Value = Win32_BIOS.SoftwareElementState(Convert.ToInt32(b(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_Processor instance, one per physical processor rather than one per core.
    ''' </summary>
    Private Function Processor() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Manufacturer")
        list.Add("Availability")
        list.Add("Address Width")
        list.Add("Architecture")
        list.Add("Cpu Status")
        list.Add("Current Clock Speed")
        list.Add("Current Voltage")
        list.Add("Config Manager Error Code")
        list.Add("Data Width")
        list.Add("Ext Clock")
        list.Add("Family")
        list.Add("Install Date")
        ' L2 Cache Size reads L2CacheSize once its spaces are removed, and the digit stays part of
        ' the key.
        list.Add("L2 Cache Size")
        list.Add("L2 Cache Speed")
        list.Add("Level")
        ' Load Percentage is the load at the moment of the query, so each call to Properties can
        ' show a new value.
        list.Add("Load Percentage")
        list.Add("Max Clock Speed")
        list.Add("Number Of Cores")
        ' Number Of Cores and Number Of Logical Processors are raw counts. When WMI has no value
        ' for them, their rows are missing.
        list.Add("Number Of Logical Processors")
        list.Add("Power Management Capabilities")
        list.Add("Processor Id")
        list.Add("Processor Type")
        list.Add("Revision")
        list.Add("Role")
        list.Add("Socket Designation")
        list.Add("Status Info")
        list.Add("Stepping")
        list.Add("Upgrade Method")
        list.Add("Version")
        list.Add("Voltage Caps")
        list.Add("Status")

        Dim results = HardwareList(Load("Win32_Processor"), list)

        For i = 0 To results.Count - 1
            Dim l = results(i)

            For z = 0 To l.Count - 1
                If l(z).Name = "Availability" Then
                    l(z).Value = Win32_Processor.Availability(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Config Manager Error Code" Then
                    l(z).Value = Win32_Processor.ConfigManagerErrorCode(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Power Management Capabilities" Then
                    l(z).Value = Decode(l(z).Value, AddressOf Win32_Processor.PowerManagementCapabilities)
                End If
                If l(z).Name = "Status Info" Then
                    l(z).Value = Win32_Processor.StatusInfo(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Architecture" Then
                    l(z).Value = Win32_Processor.Architecture(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Cpu Status" Then
                    l(z).Value = Win32_Processor.CpuStatus(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Family" Then
                    l(z).Value = Win32_Processor.Family(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Processor Type" Then
                    l(z).Value = Win32_Processor.ProcessorType(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Upgrade Method" Then
                    l(z).Value = Win32_Processor.UpgradeMethod(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Voltage Caps" Then
                    ' Voltage Caps is read as one code and decoded by the helper, not split by
                    ' Decode.
                    l(z).Value = Win32_Processor.VoltageCaps(Convert.ToInt32(l(z).Value))
                End If
            Next
        Next

        Return results

    End Function

    ''' <summary>
    ''' Rows for each Win32_PointingDevice instance. Besides the status codes, the device interface,
    ''' handedness and pointing type codes are decoded.
    ''' </summary>
    Private Function Pointing() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Config Manager Error Code")
        list.Add("Install Date")
        list.Add("Device Interface")
        list.Add("Double Speed Threshold")
        list.Add("Handedness")
        list.Add("Hardware Type")
        list.Add("Inf File Name")
        list.Add("Inf Section")
        list.Add("Is Locked")
        list.Add("Number Of Buttons")
        list.Add("Pointing Type")
        list.Add("Power Management Capabilities")
        list.Add("Quad Speed Threshold")
        list.Add("Resolution")
        list.Add("Sample Rate")
        list.Add("Synch")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_PointingDevice"), list)

        For i = 0 To results.Count - 1
            Dim l = results(i)

            For z = 0 To l.Count - 1
                If l(z).Name = "Availability" Then
                    l(z).Value = Win32_PointingDevice.Availability(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Config Manager Error Code" Then
                    l(z).Value = Win32_PointingDevice.ConfigManagerErrorCode(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Power Management Capabilities" Then
                    l(z).Value = Decode(l(z).Value, AddressOf Win32_PointingDevice.PowerManagementCapabilities)
                End If
                If l(z).Name = "Status Info" Then
                    l(z).Value = Win32_PointingDevice.StatusInfo(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Device Interface" Then
                    l(z).Value = Win32_PointingDevice.DeviceInterface(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Handedness" Then
                    l(z).Value = Win32_PointingDevice.Handedness(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Pointing Type" Then
                    l(z).Value = Win32_PointingDevice.PointingType(Convert.ToInt32(l(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_SoundDevice instance, with only the status codes decoded.
    ''' </summary>
    Private Function Sounds() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Config Manager Error Code")
        list.Add("Install Date")
        list.Add("DMA Buffer Size")
        list.Add("Manufacturer")
        ' Removing the spaces gives DMABufferSize and MPU401Address, so the digits in a label are
        ' kept as they are.
        list.Add("MPU 401 Address")
        list.Add("Power Management Capabilities")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_SoundDevice"), list)

        For i = 0 To results.Count - 1
            Dim m = results(i)

            For z = 0 To m.Count - 1
                If m(z).Name = "Availability" Then
                    m(z).Value = Win32_SoundDevice.Availability(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Config Manager Error Code" Then
                    m(z).Value = Win32_SoundDevice.ConfigManagerErrorCode(Convert.ToInt32(m(z).Value))
                End If
                If m(z).Name = "Power Management Capabilities" Then
                    m(z).Value = Decode(m(z).Value, AddressOf Win32_SoundDevice.PowerManagementCapabilities)
                End If
                If m(z).Name = "Status Info" Then
                    m(z).Value = Win32_SoundDevice.StatusInfo(Convert.ToInt32(m(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_USBController instance. Protocol Supported is decoded as a single code,
    ''' as for the IDE controllers.
    ''' </summary>
    Private Function Usb() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Config Manager Error Code")
        list.Add("Install Date")
        list.Add("Manufacturer")
        list.Add("Max Number Controlled")
        list.Add("Protocol Supported")
        list.Add("Power Management Capabilities")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_USBController"), list)

        For i = 0 To results.Count - 1
            Dim u = results(i)

            For z = 0 To u.Count - 1
                If u(z).Name = "Availability" Then
                    u(z).Value = Win32_USBController.Availability(Convert.ToInt32(u(z).Value))
                End If
                If u(z).Name = "Config Manager Error Code" Then
                    u(z).Value = Win32_USBController.ConfigManagerErrorCode(Convert.ToInt32(u(z).Value))
                End If
                If u(z).Name = "Power Management Capabilities" Then
                    u(z).Value = Decode(u(z).Value, AddressOf Win32_USBController.PowerManagementCapabilities)
                End If
                If u(z).Name = "Status Info" Then
                    u(z).Value = Win32_USBController.StatusInfo(Convert.ToInt32(u(z).Value))
                End If
                If u(z).Name = "Protocol Supported" Then
                    u(z).Value = Win32_USBController.ProtocolSupported(Convert.ToInt32(u(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_VideoController instance. It has the longest decode list after the
    ''' printers.
    ''' </summary>
    Private Function Video() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Config Manager Error Code")
        list.Add("Manufacturer")
        list.Add("Accelerator Capabilities")
        list.Add("Adapter Compatibility")
        list.Add("Adapter DAC Type")
        ' Adapter RAM is a byte count shown as a plain number.
        list.Add("Adapter RAM")
        list.Add("Color Table Entries")
        list.Add("Current Bits Per Pixel")
        list.Add("Current Horizontal Resolution")
        list.Add("Current Number Of Colors")
        list.Add("Current Number Of Columns")
        list.Add("Current Number Of Rows")
        list.Add("Current Refresh Rate")
        list.Add("Current Scan Mode")
        list.Add("Current Vertical Resolution")
        list.Add("Device Specific Pens")
        list.Add("Dither Type")
        list.Add("Driver Date")
        list.Add("Driver Version")
        list.Add("ICM Intent")
        list.Add("ICM Method")
        ' Written "Inf Filename" here and "Inf File Name" for pointing devices. The table ignores
        ' case, so both forms find their key.
        list.Add("Inf Filename")
        list.Add("Inf Section")
        list.Add("Install Date")
        list.Add("Installed Display Drivers")
        list.Add("Max Memory Supported")
        list.Add("Max Number Controlled")
        list.Add("Max Refresh Rate")
        list.Add("Min Refresh Rate")
        list.Add("Monochrome")
        list.Add("Number Of Color Planes")
        list.Add("Number Of Video Pages")
        list.Add("Protocol Supported")
        list.Add("Video Architecture")
        list.Add("Video Memory Type")
        list.Add("Video Mode")
        list.Add("Video Mode Description")
        list.Add("Video Processor")
        list.Add("Power Management Capabilities")
        list.Add("Status Info")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_VideoController"), list)

        For i = 0 To results.Count - 1
            Dim l = results(i)

            For z = 0 To l.Count - 1
                If l(z).Name = "Availability" Then
                    l(z).Value = Win32_VideoController.Availability(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Config Manager Error Code" Then
                    l(z).Value = Win32_VideoController.ConfigManagerErrorCode(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Power Management Capabilities" Then
                    l(z).Value = Decode(l(z).Value, AddressOf Win32_VideoController.PowerManagementCapabilities)
                End If
                If l(z).Name = "Status Info" Then
                    l(z).Value = Win32_VideoController.StatusInfo(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Accelerator Capabilities" Then
                    ' Accelerator Capabilities is a UInt16 array, so, like the power capabilities,
                    ' Decode splits it into one decoded line per code.
                    l(z).Value = Decode(l(z).Value, AddressOf Win32_VideoController.AcceleratorCapabilities)
                End If
                If l(z).Name = "Current Scan Mode" Then
                    l(z).Value = Win32_VideoController.CurrentScanMode(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Dither Type" Then
                    l(z).Value = Win32_VideoController.DitherType(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "ICM Intent" Then
                    l(z).Value = Win32_VideoController.ICMIntent(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "ICM Method" Then
                    l(z).Value = Win32_VideoController.ICMMethod(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Protocol Supported" Then
                    l(z).Value = Win32_VideoController.ProtocolSupported(Convert.ToInt32(l(z).Value))
                End If
            Next
        Next

        Return results
    End Function

    ''' <summary>
    ''' Rows for each Win32_Printer instance that WMI lists on that computer.
    ''' </summary>
    Private Function Printer() As List(Of List(Of ListItem))
        Dim list As New List(Of String)
        list.Add("Caption")
        list.Add("Description")
        list.Add("Availability")
        list.Add("Capabilities")
        list.Add("Config Manager Error Code")
        ' Attributes is a bit field that is not decoded, so it shows as one number.
        list.Add("Attributes")
        list.Add("Available Job Sheets")
        list.Add("Average Pages Per Minute")
        ' Capability Descriptions and the other string arrays show one entry per line.
        list.Add("Capability Descriptions")
        list.Add("Char Sets Supported")
        list.Add("Comment")
        list.Add("Current Capabilities")
        list.Add("Current Char Set")
        list.Add("Current Language")
        list.Add("Current Mime Type")
        list.Add("Current Natural Language")
        list.Add("Current Paper Type")
        list.Add("Default")
        list.Add("Default Capabilities")
        list.Add("Default Copies")
        list.Add("Default Language")
        list.Add("Default Mime Type")
        list.Add("Default Number Up")
        list.Add("Default Paper Type")
        list.Add("Default Priority")
        list.Add("Detected Error State")
        list.Add("Direct")
        list.Add("Do Complete First")
        list.Add("Driver Name")
        list.Add("Enable BIDI")
        list.Add("Enable Dev Query Print")
        list.Add("Extended Detected Error State")
        list.Add("Extended Printer Status")
        list.Add("Hidden")
        list.Add("Horizontal Resolution")
        list.Add("Install Date")
        list.Add("Job Count Since Last Reset")
        list.Add("Keep Printed Jobs")
        list.Add("Languages Supported")
        list.Add("Local")
        list.Add("Location")
        list.Add("Marking Technology")
        list.Add("Max Copies")
        list.Add("Max Number Up")
        list.Add("Max Size Supported")
        list.Add("Mime Types Supported")
        list.Add("Natural Languages Supported")
        list.Add("Network")
        list.Add("Paper Sizes Supported")
        list.Add("Paper Types Available")
        list.Add("Parameters")
        list.Add("Port Name")
        list.Add("Printer Paper Names")
        list.Add("Printer State")
        list.Add("Printer Status")
        list.Add("Print Job Data Type")
        list.Add("Print Processor")
        list.Add("Priority")
        list.Add("Published")
        ' Queued, Shared, Published and the other yes-or-no labels show as True or False.
        list.Add("Queued")
        list.Add("Raw Only")
        list.Add("Separator File")
        list.Add("Server Name")
        list.Add("Shared")
        list.Add("Share Name")
        list.Add("Spool Enabled")
        ' Start Time and Until Time stay as the raw text that WMI returns.
        list.Add("Start Time")
        list.Add("Status Info")
        list.Add("Until Time")
        list.Add("Vertical Resolution")
        list.Add("Work Offline")
        list.Add("Power Management Capabilities")
        list.Add("Status")
        Dim results = HardwareList(Load("Win32_Printer"), list)

        For i = 0 To results.Count - 1
            Dim l = results(i)

            For z = 0 To l.Count - 1
                If l(z).Name = "Availability" Then
                    l(z).Value = Win32_Printer.Availability(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Capabilities" Then
                    ' Capabilities, Current Capabilities, Default Capabilities, Languages
                    ' Supported and Paper Sizes Supported are UInt16 arrays and reach their
                    ' helpers as whole ";"-joined text. Only Power Management Capabilities goes
                    ' through Decode.
                    l(z).Value = Win32_Printer.Capabilities(l(z).Value)
                End If
                If l(z).Name = "Config Manager Error Code" Then
                    l(z).Value = Win32_Printer.ConfigManagerErrorCode(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Power Management Capabilities" Then
                    l(z).Value = Decode(l(z).Value, AddressOf Win32_Printer.PowerManagementCapabilities)
                End If
                If l(z).Name = "Status Info" Then
                    l(z).Value = Win32_Printer.StatusInfo(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Current Capabilities" Then
                    l(z).Value = Win32_Printer.CurrentCapabilities(l(z).Value)
                End If
                If l(z).Name = "Default Capabilities" Then
                    l(z).Value = Win32_Printer.DefaultCapabilities(l(z).Value)
                End If
                If l(z).Name = "Current Language" Then
                    ' Current Language and Default Language are single codes, read back with
                    ' Convert.ToInt32.
                    l(z).Value = Win32_Printer.CurrentLanguage(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Default Language" Then
                    l(z).Value = Win32_Printer.DefaultLanguage(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Languages Supported" Then
                    l(z).Value = Win32_Printer.LanguagesSupported(l(z).Value)
                End If
                If l(z).Name = "Detected Error State" Then
                    l(z).Value = Win32_Printer.DetectedErrorState(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Extended Detected Error State" Then
                    l(z).Value = Win32_Printer.ExtendedDetectedErrorState(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Extended Printer Status" Then
                    l(z).Value = Win32_Printer.ExtendedPrinterStatus(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Marking Technology" Then
                    l(z).Value = Win32_Printer.MarkingTechnology(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Paper Sizes Supported" Then
                    l(z).Value = Win32_Printer.PaperSizesSupported(l(z).Value)
                End If
                If l(z).Name = "Printer State" Then
                    l(z).Value = Win32_Printer.PrinterState(Convert.ToInt32(l(z).Value))
                End If
                If l(z).Name = "Printer Status" Then
                    l(z).Value = Win32_Printer.PrinterStatus(Convert.ToInt32(l(z).Value))
                End If

            Next
        Next

        Return results
    End Function

End Class
