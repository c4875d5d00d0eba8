''' <summary>
''' Converts numeric controller codes into readable text through shared functions that keep no
''' state, so they can be called in any order. Most functions map one Integer code to a phrase.
''' Capabilities instead splits a semicolon-separated list and returns one line per code, joined
''' with CRLF. ProtocolSupported names a bus or protocol code. An integer code that no Case lists
''' returns an empty string instead of raising an error, while a non-numeric entry in the
''' Capabilities list throws. Apart from the protocol table, these tables repeat those in
''' Win32_CDROMDrive and Win32_DiskDrive.
''' </summary>
Public Class Win32_IDEController
    ''' <summary>
    ''' Accepts codes 1 to 17; values such as 0 or 18 return an empty string. The mapping is the
    ''' same as the Availability functions in the other two classes.
    ''' </summary>
    Public Shared Function Availability(Value As Integer) As String
        Dim tmp As String = ""
        Select Case Value
            Case 1
                tmp = "Other"
            Case 2
                tmp = "Unknown"
            Case 3
                tmp = "Running or Full Power"
            Case 4
                tmp = "Warning"
            Case 5
                tmp = "In Test"
            Case 6
                tmp = "Not Applicable"
            Case 7
                tmp = "Power Off"
            Case 8
                tmp = "Off Line"
            Case 9
                tmp = "Off Duty"
            Case 10
                tmp = "Degraded"
            Case 11
                tmp = "Not Installed"
            Case 12
                tmp = "Install Error"
            Case 13
                tmp = "Power Save - Unknown"
            Case 14
                tmp = "Power Save - Low Power Mode"
            Case 15
                tmp = "Power Save - Standby"
            Case 16
                tmp = "Power Cycle"
            Case 17
                tmp = "Power Save - Warning"
        End Select
        Return tmp
    End Function
    ''' <summary>
    ''' Value must be a semicolon-separated list of whole numbers, such as "3;7;12". Each number
    ''' becomes one line, in the order given, with repeats included.
    ''' </summary>
    Public Shared Function Capabilities(Value As String) As String
        Dim tmp As String = ""
        ' A null Value throws NullReferenceException here. Empty pieces are dropped, so an
        ' empty string gives an empty result.
        Dim items As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim out As String
        For i As Integer = 0 To items.Length - 1
            ' Clearing out here is what turns an unlisted number like 13 into an empty line.
            ' Without it, the previous code's text would be repeated.
            out = ""
            ' Convert.ToInt32 throws FormatException on a non-numeric piece and
            ' OverflowException beyond the Int32 range. One bad piece fails the whole string,
            ' and no partial text is returned.
            Select Case Convert.ToInt32(items(i))
                Case 0
                    out = "Unknown"
                Case 1
                    out = "Other"
                Case 2
                    out = "Sequential Access"
                Case 3
                    out = "Random Access"
                Case 4
                    out = "Supports Writing"
                Case 5
                    out = "Encryption"
                Case 6
                    out = "Compression"
                Case 7
                    out = "Supports Removable Media"
                Case 8
                    out = "Manual Cleaning"
                Case 9
                    out = "Automatic Cleaning"
                Case 10
                    out = "SMART Notification"
                Case 11
                    out = "Supports Dual-Sided Media"
                Case 12
                    out = "Ejection Prior to Drive Dismount Not Required"
            End Select
            ' Only pieces before the last get a trailing CRLF. Tracing "2;4": pass 0 appends
            ' "Sequential Access" plus CRLF, and pass 1 appends "Supports Writing" alone, so the
            ' result has no final line break. With "2;13", pass 1 appends empty text, so the
            ' result ends in the CRLF from pass 0.
            If i = items.Length - 1 Then
                tmp = tmp & out
            Else
                tmp = tmp & out & vbCrLf
            End If
        Next
        Return tmp
    End Function
    ''' <summary>
    ''' Maps codes 0 to 31 and returns an empty string otherwise. Codes 25 and 26 produce the same
    ''' sentence, so the numeric code is needed to tell them apart.
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(Value As Integer) As String
        Dim tmp As String = ""
        Select Case Value
            Case 0
                tmp = "Device is working properly"
            Case 1
                tmp = "Device is not configured correctly"
            Case 2
                tmp = "Windows cannot load the driver for this device"
            Case 3
                tmp = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                tmp = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                tmp = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                tmp = "Boot configuration for the device conflicts with other devices"
            Case 7
                tmp = "Cannot filter"
            Case 8
                tmp = "Driver loader for the device is missing"
            Case 9
                tmp = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                tmp = "Device cannot start"
            Case 11
                tmp = "Device failed"
            Case 12
                tmp = "Device cannot find enough free resources to use"
            Case 13
                tmp = "Windows cannot verify the device's resources"
            Case 14
                tmp = "Device cannot work properly until the computer is restarted"
            Case 15
                tmp = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                tmp = "Windows cannot identify all of the resources that the device uses"
            Case 17
                tmp = "Device is requesting an unknown resource type"
            Case 18
                tmp = "Device drivers must be reinstalled"
            Case 19
                tmp = "Failure using the VxD loader"
            Case 20
                tmp = "Registry might be corrupted"
            Case 21
                tmp = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                tmp = "Device is disabled"
            Case 23
                tmp = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                tmp = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                tmp = "Windows is still setting up the device"
            Case 26
                tmp = "Windows is still setting up the device"
            Case 27
                tmp = "Device does not have valid log configuration"
            Case 28
                tmp = "Device drivers are not installed"
            Case 29
                tmp = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                tmp = "Device is using an IRQ resource that another device is using"
            Case 31
                tmp = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        Return tmp
    End Function
    ''' <summary>
    ''' Takes one code per call, from 0 to 7. Unlisted values, including negatives, return an empty
    ''' string.
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(Value As Integer) As String
        Dim tmp As String = ""
        Select Case Value
            Case 0
                tmp = "Unknown"
            Case 1
                tmp = "Not Supported"
            Case 2
                tmp = "Disabled"
            Case 3
                tmp = "Enabled"
            Case 4
                tmp = "Power Saving Modes Entered Automatically"
            Case 5
                tmp = "Power State Settable"
            Case 6
                tmp = "Power Cycling Supported"
            Case 7
                tmp = "Timed Power-On Supported"
        End Select
        Return tmp
    End Function
    ''' <summary>
    ''' Covers codes 1 to 5. Code 0 is not listed and returns an empty string.
    ''' </summary>
    Public Shared Function StatusInfo(Value As Integer) As String
        Dim tmp As String = ""
        Select Case Value
            Case 1
                tmp = "Other"
            Case 2
                tmp = "Unknown"
            Case 3
                tmp = "Enabled"
            Case 4
                tmp = "Disabled"
            Case 5
                tmp = "Not Applicable"
        End Select
        Return tmp
    End Function
    ''' <summary>
    ''' Maps a bus or protocol code from 1 to 47 to its name. Code 0, negatives and values above 47
    ''' return an empty string because there is no Case Else. Unlike Capabilities, this takes a
    ''' single Integer, so a list of protocol codes must be split and converted by the caller before
    ''' each call.
    ''' </summary>
    Public Shared Function ProtocolSupported(Value As Integer) As String
        Dim tmp As String = ""
        Select Case Value
            Case 1
                tmp = "Other"
            Case 2
                tmp = "Unknown"
            Case 3
                tmp = "EISA"
            Case 4
                tmp = "ISA"
            Case 5
                tmp = "PCI"
            Case 6
                tmp = "ATA/ATAPI"
            Case 7
                tmp = "Flexible Diskette"
            Case 8
                tmp = "1496"
            Case 9
                tmp = "SCSI Parallel Interface"
            Case 10
                tmp = "SCSI Fibre Channel Protocol"
            Case 11
                tmp = "SCSI Serial Bus Protocol"
            Case 12
                tmp = "SCSI Serial Bus Protocol-2 (1394)"
            Case 13
                tmp = "SCSI Serial Storage Architecture"
            Case 14
                tmp = "VESA"
            Case 15
                tmp = "PCMCIA"
            Case 16
                tmp = "Universal Serial Bus"
            Case 17
                tmp = "Parallel Protocol"
            Case 18
                tmp = "ESCON"
            Case 19
                tmp = "Diagnostic"
            Case 20
                tmp = "I2C"
            Case 21
                tmp = "Power"
            Case 22
                tmp = "HIPPI"
            Case 23
                tmp = "MultiBus"
            Case 24
                tmp = "VME"
            Case 25
                tmp = "IPI"
            Case 26
                tmp = "IEEE-488"
            Case 27
                tmp = "RS232"
            Case 28
                tmp = "IEEE 802.3 10BASE5"
            Case 29
                tmp = "IEEE 802.3 10BASE2"
            Case 30
                tmp = "IEEE 802.3 1BASE5"
            Case 31
                tmp = "IEEE 802.3 10BROAD36"
            Case 32
                tmp = "IEEE 802.3 100BASEVG"
            Case 33
                tmp = "IEEE 802.5 Token-Ring"
            Case 34
                tmp = "ANSI X3T9.5 FDDI"
            Case 35
                tmp = "MCA"
            Case 36
                tmp = "ESDI"
            Case 37
                tmp = "IDE"
            Case 38
                tmp = "CMD"
            Case 39
                tmp = "ST506"
            Case 40
                tmp = "DSSI"
            Case 41
                tmp = "QIC2"
            Case 42
                tmp = "Enhanced ATA/IDE"
            Case 43
                tmp = "AGP"
            Case 44
                tmp = "TWIRP (two-way infrared)"
            Case 45
                tmp = "FIR (fast infrared)"
            Case 46
                tmp = "SIR (serial infrared)"
            Case 47
                ' Code 47 is the highest listed, and the cases run in numeric order with no gaps
                ' from 1 to 47, so a new code belongs after this one.
                tmp = "IrBus"
        End Select
        Return tmp
    End Function
End Class
