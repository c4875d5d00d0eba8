' Shared functions that turn one Integer code of a Win32_VideoController property into display
' text. Each function is a separate Select Case over constant labels with no shared state, so any
' of them can be called from any thread in any order. The tables differ in where they start:
' ConfigManagerErrorCode, PowerManagementCapabilities and AcceleratorCapabilities list code 0, and
' the others begin at 1. Because each function takes a single Integer, a caller holding several
' codes calls it once per code and joins the results itself.
Imports System.Management

''' <summary>
''' Shared lookups that turn the numeric codes of Win32_VideoController properties into display
''' text. Every function returns an empty string for a value it does not list, so an unknown code
''' never throws and the caller gets blank text instead.
''' </summary>
Public Class Win32_VideoController

    'Availability
    Public Shared Function Availability(ByVal Value As Integer) As String
        ' Stays empty unless a Case below matches, e.g. Availability(0) or Availability(18)
        ' returns "".
        Dim ReturnValue As String = ""
        ' Only the first matching Case runs, and there is no Case Else, so a value outside 1 to 17
        ' skips the block and the initial empty string is returned.
        Select Case Value
            ' The codes start at 1 here, so 0 gives an empty string.
            Case 1
                ' "Other" and "Unknown" are real table entries for codes 1 and 2. A caller can
                ' tell them apart from an unlisted code, which comes back as blank text rather
                ' than "Unknown".
                ReturnValue = "Other"
            Case 2
                ReturnValue = "Unknown"
            Case 3
                ReturnValue = "Running or Full Power"
            Case 4
                ReturnValue = "Warning"
            Case 5
                ReturnValue = "In Test"
            Case 6
                ReturnValue = "Not Applicable"
            Case 7
                ReturnValue = "Power Off"
            Case 8
                ReturnValue = "Off Line"
            Case 9
                ReturnValue = "Off Duty"
            Case 10
                ReturnValue = "Degraded"
            Case 11
                ReturnValue = "Not Installed"
            Case 12
                ReturnValue = "Install Error"
            Case 13
                ReturnValue = "Power Save - Unknown"
            Case 14
                ReturnValue = "Power Save - Low Power Mode"
            Case 15
                ReturnValue = "Power Save - Standby"
            Case 16
                ReturnValue = "Power Cycle"
            Case 17
                ReturnValue = "Power Save - Warning"
        End Select
        ' Each function has this single exit after the Select, so supporting a new code only needs
        ' one more Case in the block above.
        Return ReturnValue
    End Function

    'ConfigManagerErrorCode
    Public Shared Function ConfigManagerErrorCode(ByVal Value As Integer) As String
        ' This table is contiguous from 0 through 31. For example, 31 maps to the last entry,
        ' while 32 or -1 fall through and return "".
        Dim ReturnValue As String = ""
        Select Case Value
            ' Code 0 is the one entry that reports a working device. A caller that needs a
            ' healthy-or-not test should compare the numeric code with 0, not the returned
            ' sentence.
            Case 0
                ReturnValue = "Device is working properly"
            Case 1
                ReturnValue = "Device is not configured correctly"
            Case 2
                ReturnValue = "Windows cannot load the driver for this device"
            Case 3
                ReturnValue = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                ReturnValue = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                ReturnValue = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                ReturnValue = "Boot configuration for the device conflicts with other devices"
            Case 7
                ReturnValue = "Cannot filter"
            Case 8
                ReturnValue = "Driver loader for the device is missing"
            Case 9
                ReturnValue = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                ReturnValue = "Device cannot start"
            Case 11
                ReturnValue = "Device failed"
            Case 12
                ReturnValue = "Device cannot find enough free resources to use"
            Case 13
                ReturnValue = "Windows cannot verify the device's resources"
            Case 14
                ReturnValue = "Device cannot work properly until the computer is restarted"
            Case 15
                ReturnValue = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                ReturnValue = "Windows cannot identify all of the resources that the device uses"
            Case 17
                ReturnValue = "Device is requesting an unknown resource type"
            Case 18
                ReturnValue = "Device drivers must be reinstalled"
            Case 19
                ReturnValue = "Failure using the VxD loader"
            Case 20
                ReturnValue = "Registry might be corrupted"
            Case 21
                ' Codes 21 and 23 begin with the same sentence, and 21 adds a final clause about
                ' removal. A caller that matches on a text prefix would treat the two codes as the
                ' same.
                ReturnValue = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                ReturnValue = "Device is disabled"
            Case 23
                ReturnValue = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                ReturnValue = "Device is not present, not working properly, or does not have all of its drivers installed"
            ' Codes 25 and 26 return the same text, so the text alone cannot tell them apart.
            Case 25
                ReturnValue = "Windows is still setting up the device"
            Case 26
                ReturnValue = "Windows is still setting up the device"
            Case 27
                ReturnValue = "Device does not have valid log configuration"
            Case 28
                ReturnValue = "Device drivers are not installed"
            Case 29
                ' Code 29 begins with the same words as code 22's whole text. An exact comparison
                ' on the returned string separates them, but a StartsWith test would not.
                ReturnValue = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                ReturnValue = "Device is using an IRQ resource that another device is using"
            Case 31
                ReturnValue = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        Return ReturnValue
    End Function

    'PowerManagementCapabilities
    Public Shared Function PowerManagementCapabilities(ByVal Value As Integer) As String
        ' Here 0 maps to "Unknown", while Availability maps 2 to that same word. A returned string
        ' therefore only identifies a code when the caller also knows which function produced it.
        Dim ReturnValue As String = ""
        Select Case Value
            Case 0
                ReturnValue = "Unknown"
            Case 1
                ReturnValue = "Not Supported"
            Case 2
                ReturnValue = "Disabled"
            Case 3
                ReturnValue = "Enabled"
            Case 4
                ReturnValue = "Power Saving Modes Entered Automatically"
            Case 5
                ReturnValue = "Power State Settable"
            Case 6
                ReturnValue = "Power Cycling Supported"
            Case 7
                ReturnValue = "Timed Power-On Supported"
        End Select
        Return ReturnValue
    End Function

    'Status
    Public Shared Function StatusInfo(ByVal Value As Integer) As String
        ' The list covers 1 through 5. For example, StatusInfo(3) returns "Enabled", and
        ' StatusInfo(0) or StatusInfo(6) return "".
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "Unknown"
            Case 3
                ReturnValue = "Enabled"
            Case 4
                ReturnValue = "Disabled"
            Case 5
                ReturnValue = "Not Applicable"
        End Select
        Return ReturnValue
    End Function

    'AcceleratorCapabilities
    Public Shared Function AcceleratorCapabilities(ByVal Value As Integer) As String
        ' The list covers 0 through 3. For example, AcceleratorCapabilities(3) returns "3-D
        ' Accelerator", and 4 returns "".
        Dim ReturnValue As String = ""
        Select Case Value
            Case 0
                ReturnValue = "Unknown"
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "Graphics Accelerator"
            Case 3
                ReturnValue = "3-D Accelerator"
        End Select
        Return ReturnValue
    End Function

    'CurrentScanMode
    Public Shared Function CurrentScanMode(ByVal Value As Integer) As String
        ' The list covers 1 through 4, with 3 and 4 giving the two scan modes. Codes 1 and 2 use
        ' the same Other and Unknown pair as Availability and StatusInfo.
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "Unknown"
            Case 3
                ReturnValue = "Interlaced"
            Case 4
                ReturnValue = "Noninterlaced"
        End Select
        Return ReturnValue
    End Function

    'DitherType
    Public Shared Function DitherType(ByVal Value As Integer) As String
        ' The list covers 1 through 5, so a 0 passed in from an unset property gives blank text
        ' rather than "No dithering".
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "No dithering"
            Case 2
                ReturnValue = "Dithering with a coarse brush"
            Case 3
                ReturnValue = "Dithering with a fine brush"
            Case 4
                ReturnValue = "Line art dithering"
            Case 5
                ReturnValue = "Device does gray scaling"
        End Select
        Return ReturnValue
    End Function

    'ICMIntent
    Public Shared Function ICMIntent(ByVal Value As Integer) As String
        ' The list covers only 1 through 3. For example, ICMIntent(4) returns "".
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "Saturation"
            Case 2
                ReturnValue = "Contrast"
            Case 3
                ReturnValue = "Exact Color"
        End Select
        Return ReturnValue
    End Function

    'ICMMethod
    Public Shared Function ICMMethod(ByVal Value As Integer) As String
        ' "Disabled" is code 1 here but code 4 in StatusInfo. The same reverse-lookup caution
        ' applies, because the text alone does not fix the code.
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "Disabled"
            Case 2
                ReturnValue = "Windows"
            Case 3
                ReturnValue = "Device Driver"
            Case 4
                ReturnValue = "Destination Device"
        End Select
        Return ReturnValue
    End Function

    'ProtocolSupported
    Public Shared Function ProtocolSupported(ByVal Value As Integer) As String
        ' The list is contiguous from 1 through 47 and is the largest table in the class. For
        ' example, ProtocolSupported(43) returns "AGP", while 48 and 0 return "".
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "Unknown"
            Case 3
                ReturnValue = "EISA"
            Case 4
                ReturnValue = "ISA"
            Case 5
                ReturnValue = "PCI"
            Case 6
                ReturnValue = "ATA/ATAPI"
            Case 7
                ReturnValue = "Flexible Diskette"
            Case 8
                ReturnValue = "1496"
            Case 9
                ReturnValue = "SCSI Parallel Interface"
            Case 10
                ReturnValue = "SCSI Fibre Channel Protocol"
            Case 11
                ReturnValue = "SCSI Serial Bus Protocol"
            Case 12
                ReturnValue = "SCSI Serial Bus Protocol-2 (1394)"
            Case 13
                ReturnValue = "SCSI Serial Storage Architecture"
            Case 14
                ReturnValue = "VESA"
            Case 15
                ReturnValue = "PCMCIA"
            Case 16
                ReturnValue = "Universal Serial Bus"
            Case 17
                ReturnValue = "Parallel Protocol"
            Case 18
                ReturnValue = "ESCON"
            Case 19
                ReturnValue = "Diagnostic"
            Case 20
                ReturnValue = "I2C"
            Case 21
                ReturnValue = "Power"
            Case 22
                ReturnValue = "HIPPI"
            Case 23
                ReturnValue = "MultiBus"
            Case 24
                ReturnValue = "VME"
            Case 25
                ReturnValue = "IPI"
            Case 26
                ReturnValue = "IEEE-488"
            Case 27
                ReturnValue = "RS232"
            Case 28
                ReturnValue = "IEEE 802.3 10BASE5"
            Case 29
                ReturnValue = "IEEE 802.3 10BASE2"
            Case 30
                ReturnValue = "IEEE 802.3 1BASE5"
            Case 31
                ReturnValue = "IEEE 802.3 10BROAD36"
            Case 32
                ReturnValue = "IEEE 802.3 100BASEVG"
            Case 33
                ReturnValue = "IEEE 802.5 Token-Ring"
            Case 34
                ReturnValue = "ANSI X3T9.5 FDDI"
            Case 35
                ReturnValue = "MCA"
            Case 36
                ReturnValue = "ESDI"
            Case 37
                ReturnValue = "IDE"
            Case 38
                ReturnValue = "CMD"
            Case 39
                ReturnValue = "ST506"
            Case 40
                ReturnValue = "DSSI"
            Case 41
                ReturnValue = "QIC2"
            Case 42
                ReturnValue = "Enhanced ATA/IDE"
            Case 43
                ReturnValue = "AGP"
            Case 44
                ReturnValue = "TWIRP (two-way infrared)"
            Case 45
                ReturnValue = "FIR (fast infrared)"
            Case 46
                ReturnValue = "SIR (serial infrared)"
            Case 47
                ReturnValue = "IrBus"
        End Select
        ' The returned text is always a new string literal or the empty string and never Nothing,
        ' so callers can concatenate or display it without a null check.
        Return ReturnValue
    End Function

End Class
