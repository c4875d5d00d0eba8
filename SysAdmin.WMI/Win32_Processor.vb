' Turns the numeric codes a processor record carries into display text, one shared function per
' property. All functions but Capabilities take one Int32 and pick the label with a Select Case. A
' code with no case falls through, and the function returns an empty string rather than throwing,
' so callers get "" for unlisted codes. Capabilities instead takes a semicolon-separated list of
' codes, labels each one and joins the labels with line breaks. The functions keep no state
' between calls and do not call one another, so the order of calls does not matter.
Imports System.Management

Public Class Win32_Processor

#Region "Functions"

    ''' <summary>
    ''' Labels an availability code. The listed codes run from 1 to 17 with no gaps, so 0, negatives
    ''' and anything above 17 give "". Example: 3 gives "Running or Full Power" and 18 gives "".
    ''' </summary>
    Public Shared Function Availability(ByVal Value As Int32) As String

        Dim AvailabilityText As String = ""

        ' Select Case runs only the first Case equal to Value. A value with no Case runs nothing
        ' and leaves the empty default in place.
        Select Case Value
            Case 1
                AvailabilityText = "Other"
            Case 2
                AvailabilityText = "Unknown"
            Case 3
                AvailabilityText = "Running or Full Power"
            Case 4
                AvailabilityText = "Warning"
            Case 5
                AvailabilityText = "In Test"
            Case 6
                AvailabilityText = "Not Applicable"
            Case 7
                AvailabilityText = "Power Off"
            Case 8
                AvailabilityText = "Off Line"
            Case 9
                AvailabilityText = "Off Duty"
            Case 10
                AvailabilityText = "Degraded"
            Case 11
                AvailabilityText = "Not Installed"
            Case 12
                AvailabilityText = "Install Error"
            Case 13
                AvailabilityText = "Power Save - Unknown"
            Case 14
                AvailabilityText = "Power Save - Low Power Mode"
            Case 15
                AvailabilityText = "Power Save - Standby"
            Case 16
                AvailabilityText = "Power Cycle"
            Case 17
                AvailabilityText = "Power Save - Warning"
        End Select

        Return AvailabilityText

    End Function

    ''' <summary>
    ''' Labels a whole list of capability codes, given as one string of numbers separated by
    ''' semicolons, with one label per line in the order given. Example: "3;4;;7" splits into 3, 4
    ''' and 7. It gives "Random Access", "Supports Writing" and "Supports Removable Media" on three
    ''' lines.
    ''' </summary>
    Public Shared Function Capabilities(ByVal Value As String) As String

        Dim items() As String
        Dim CapabilitiesText, CapabilitiesString As String
        Dim Counter As Integer

        CapabilitiesText = ""
        ' RemoveEmptyEntries drops empty pieces, so a doubled or trailing semicolon adds no line.
        ' An empty Value gives an empty array and an empty result. A Value of Nothing fails here
        ' with a NullReferenceException.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)

        ' With an empty array the upper bound is -1, so the loop body never runs.
        For Counter = 0 To items.Length - 1

            ' The label is reset for each item, so a code with no case gets an empty label rather
            ' than the previous item's label.
            CapabilitiesString = ""

            ' Each piece must be a whole number in Int32 range. Convert.ToInt32 throws
            ' FormatException for text such as "a" and OverflowException for too large a number,
            ' which aborts the whole call. A number outside 0 to 12 matches no case and leaves the
            ' label empty, but it still takes a line. So "2;99" gives "Sequential Access", a line
            ' break, and nothing after it.
            Select Case Convert.ToInt32(items(Counter))
                Case 0
                    CapabilitiesString = "Unknown"
                Case 1
                    CapabilitiesString = "Other"
                Case 2
                    CapabilitiesString = "Sequential Access"
                Case 3
                    CapabilitiesString = "Random Access"
                Case 4
                    CapabilitiesString = "Supports Writing"
                Case 5
                    CapabilitiesString = "Encryption"
                Case 6
                    CapabilitiesString = "Compression"
                Case 7
                    CapabilitiesString = "Supports Removable Media"
                Case 8
                    CapabilitiesString = "Manual Cleaning"
                Case 9
                    CapabilitiesString = "Automatic Cleaning"
                Case 10
                    CapabilitiesString = "SMART Notification"
                Case 11
                    CapabilitiesString = "Supports Dual-Sided Media"
                Case 12
                    CapabilitiesString = "Ejection Prior to Drive Dismount Not Required"

            End Select

            ' The line break goes only between labels, because the last item is appended bare. A
            ' single item gives its label alone, and a list never ends with a trailing newline
            ' unless its last label is empty.
            If Counter = items.Length - 1 Then
                CapabilitiesText = CapabilitiesText & CapabilitiesString
            Else
                ' vbNewLine is a carriage return followed by a line feed, so each break adds two
                ' characters to the result.
                CapabilitiesText = CapabilitiesText & CapabilitiesString & vbNewLine
            End If

        Next

        Return CapabilitiesText

    End Function

    ''' <summary>
    ''' Turns a device error code into a message. Codes 0 to 31 are all listed, and anything else
    ''' gives "". Codes 25 and 26 share the same message, so the text alone cannot tell them apart.
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(ByVal Value As Int32) As String

        Dim ErrorCodeMessage As String = ""

        ' Here 0 is a real code with its own message ("working properly"), unlike Availability,
        ' where 0 gives "".
        Select Case Value
            Case 0
                ErrorCodeMessage = "Device is working properly"
            Case 1
                ErrorCodeMessage = "Device is not configured correctly"
            Case 2
                ErrorCodeMessage = "Windows cannot load the driver for this device"
            Case 3
                ErrorCodeMessage = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                ErrorCodeMessage = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                ErrorCodeMessage = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                ErrorCodeMessage = "Boot configuration for the device conflicts with other devices"
            Case 7
                ErrorCodeMessage = "Cannot filter"
            Case 8
                ErrorCodeMessage = "Driver loader for the device is missing"
            Case 9
                ErrorCodeMessage = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                ErrorCodeMessage = "Device cannot start"
            Case 11
                ErrorCodeMessage = "Device failed"
            Case 12
                ErrorCodeMessage = "Device cannot find enough free resources to use"
            Case 13
                ErrorCodeMessage = "Windows cannot verify the device's resources"
            Case 14
                ErrorCodeMessage = "Device cannot work properly until the computer is restarted"
            Case 15
                ErrorCodeMessage = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                ErrorCodeMessage = "Windows cannot identify all of the resources that the device uses"
            Case 17
                ErrorCodeMessage = "Device is requesting an unknown resource type"
            Case 18
                ErrorCodeMessage = "Device drivers must be reinstalled"
            Case 19
                ErrorCodeMessage = "Failure using the VxD loader"
            Case 20
                ErrorCodeMessage = "Registry might be corrupted"
            Case 21
                ErrorCodeMessage = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                ErrorCodeMessage = "Device is disabled"
            Case 23
                ErrorCodeMessage = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                ErrorCodeMessage = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                ErrorCodeMessage = "Windows is still setting up the device"
            Case 26
                ErrorCodeMessage = "Windows is still setting up the device"
            Case 27
                ErrorCodeMessage = "Device does not have valid log configuration"
            Case 28
                ErrorCodeMessage = "Device drivers are not installed"
            Case 29
                ErrorCodeMessage = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                ErrorCodeMessage = "Device is using an IRQ resource that another device is using"
            Case 31
                ErrorCodeMessage = "Device is not working properly. Windows cannot load the required device drivers"
        End Select

        Return ErrorCodeMessage

    End Function

    ''' <summary>
    ''' Labels one power-management capability code from 0 to 7. It takes a single value, so several
    ''' codes have to be passed one call at a time. Anything outside 0 to 7 gives "".
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(ByVal Value As Int32) As String

        Dim CapabilityText As String = ""

        Select Case Value
            Case 0
                CapabilityText = "Unknown"
            Case 1
                CapabilityText = "Not Supported"
            Case 2
                CapabilityText = "Disabled"
            Case 3
                CapabilityText = "Enabled"
            Case 4
                CapabilityText = "Power Saving Modes Entered Automatically"
            Case 5
                CapabilityText = "Power State Settable"
            Case 6
                CapabilityText = "Power Cycling Supported"
            Case 7
                CapabilityText = "Timed Power-On Supported"
        End Select

        Return CapabilityText

    End Function

    ''' <summary>
    ''' Labels a status code from 1 to 5. 0 is not listed and, like any other unlisted value, gives
    ''' "".
    ''' </summary>
    Public Shared Function StatusInfo(ByVal Value As Int32) As String

        Dim StatusText As String = ""

        Select Case Value
            Case 1
                StatusText = "Other"
            Case 2
                StatusText = "Unknown"
            Case 3
                StatusText = "Enabled"
            Case 4
                StatusText = "Disabled"
            Case 5
                StatusText = "Not Applicable"
        End Select

        Return StatusText

    End Function

    ''' <summary>
    ''' Maps an architecture code to its name. The codes are not contiguous (0 to 3, then 6 and 9),
    ''' so 4, 5, 7 and 8 give "" just as out-of-range values do. Example: 9 gives "x64" and 5 gives
    ''' "".
    ''' </summary>
    Public Shared Function Architecture(ByVal Value As Int32) As String

        Dim ArchitectureText As String = ""

        Select Case Value
            Case 0
                ArchitectureText = "x86"
            Case 1
                ArchitectureText = "MIPS"
            Case 2
                ArchitectureText = "Alpha"
            Case 3
                ArchitectureText = "PowerPC"
            Case 6
                ArchitectureText = "Intel Itanium Processor Family (IPF)"
            Case 9
                ArchitectureText = "x64"
        End Select

        Return ArchitectureText

    End Function

    ''' <summary>
    ''' Labels a processor status code from 0 to 7. 5 and 6 both give "Reserved", and values above 7
    ''' or below 0 give "".
    ''' </summary>
    Public Shared Function CpuStatus(ByVal Value As Int32) As String

        Dim CpuStatusText As String = ""

        Select Case Value
            Case 0
                CpuStatusText = "Unknown"
            Case 1
                CpuStatusText = "CPU Enabled"
            Case 2
                CpuStatusText = "CPU Disabled by User via BIOS Setup"
            Case 3
                CpuStatusText = "CPU Disabled by BIOS (POST Error)"
            Case 4
                CpuStatusText = "CPU Is Idle"
            Case 5
                CpuStatusText = "Reserved"
            Case 6
                CpuStatusText = "Reserved"
            Case 7
                CpuStatusText = "Other"
        End Select

        Return CpuStatusText

    End Function

    ''' <summary>
    ''' Maps a family code to a name from a sparse table between 1 and 500, with codes grouped in
    ''' blocks and gaps between them; a gap or an out-of-range code gives "". Example: 178 gives
    ''' "Pentium 4", while 20, which falls between the entries for 19 and 24, gives "". Several
    ''' names contain ™ characters, so the file has to stay in an encoding that keeps them, such as
    ''' UTF-8, or those labels change.
    ''' </summary>
    Public Shared Function Family(ByVal Value As Int32) As String

        Dim FamilyText As String = ""

        Select Case Value
            Case 1
                FamilyText = "Other"
            Case 2
                FamilyText = "Unknown"
            Case 3
                FamilyText = "8086"
            Case 4
                FamilyText = "80286"
            Case 5
                FamilyText = "Intel386™ Processor"
            Case 6
                FamilyText = "Intel486™ Processor"
            Case 7
                FamilyText = "8087"
            Case 8
                FamilyText = "80287"
            Case 9
                FamilyText = "80387"
            Case 10
                FamilyText = "80487"
            Case 11
                FamilyText = "Pentium Brand"
            Case 12
                FamilyText = "Pentium Pro"
            Case 13
                FamilyText = "Pentium II"
            Case 14
                FamilyText = "Pentium Processor with MMX™ Technology"
            Case 15
                FamilyText = "Celeron™"
            Case 16
                FamilyText = "Pentium II Xeon™"
            Case 17
                FamilyText = "Pentium III"
            Case 18
                FamilyText = "M1 Family"
            Case 19
                FamilyText = "M2 Family"
            Case 24
                FamilyText = "AMD Duron™ Processor Family"
            Case 25
                FamilyText = "K5 Family"
            Case 26
                FamilyText = "K6 Family"
            Case 27
                FamilyText = "K6-2"
            Case 28
                FamilyText = "K6-3"
            Case 29
                FamilyText = "AMD Athlon™ Processor Family"
            Case 30
                FamilyText = "AMD2900 Family"
            Case 31
                FamilyText = "K6-2+"
            Case 32
                FamilyText = "Power PC Family"
            Case 33
                FamilyText = "Power PC 601"
            Case 34
                FamilyText = "Power PC 603"
            Case 35
                FamilyText = "Power PC 603+"
            Case 36
                FamilyText = "Power PC 604"
            Case 37
                FamilyText = "Power PC 620"
            Case 38
                FamilyText = "Power PC X704"
            Case 39
                FamilyText = "Power PC 750"
            Case 48
                FamilyText = "Alpha Family"
            Case 49
                FamilyText = "Alpha 21064"
            Case 50
                FamilyText = "Alpha 21066"
            Case 51
                FamilyText = "Alpha 21164"
            Case 52
                FamilyText = "Alpha 21164PC"
            Case 53
                FamilyText = "Alpha 21164a"
            Case 54
                FamilyText = "Alpha 21264"
            Case 55
                FamilyText = "Alpha 21364"
            Case 64
                FamilyText = "MIPS Family"
            Case 65
                FamilyText = "MIPS R4000"
            Case 66
                FamilyText = "MIPS R4200"
            Case 67
                FamilyText = "MIPS R4400"
            Case 68
                FamilyText = "MIPS R4600"
            Case 69
                FamilyText = "MIPS R10000"
            Case 80
                FamilyText = "SPARC Family"
            Case 81
                FamilyText = "SuperSPARC"
            Case 82
                FamilyText = "microSPARC II"
            Case 83
                FamilyText = "microSPARC IIep"
            Case 84
                FamilyText = "UltraSPARC"
            Case 85
                FamilyText = "UltraSPARC II"
            Case 86
                FamilyText = "UltraSPARC IIi"
            Case 87
                FamilyText = "UltraSPARC III"
            Case 88
                FamilyText = "UltraSPARC IIIi"
            Case 96
                FamilyText = "68040"
            Case 97
                FamilyText = "68xxx Family"
            Case 98
                FamilyText = "68000"
            Case 99
                FamilyText = "68010"
            Case 100
                FamilyText = "68020"
            Case 101
                FamilyText = "68030"
            Case 112
                FamilyText = "Hobbit Family"
            Case 120
                FamilyText = "Crusoe™ TM5000 Family"
            Case 121
                FamilyText = "Crusoe™ TM3000 Family"
            Case 122
                FamilyText = "Efficeon™ TM8000 Family"
            Case 128
                FamilyText = "Weitek"
            Case 130
                FamilyText = "Itanium™ Processor"
            Case 131
                FamilyText = "AMD Athlon™ 64 Processor Famiily"
            Case 132
                FamilyText = "AMD Opteron™ Processor Family"
            Case 144
                FamilyText = "PA-RISC Family"
            Case 145
                FamilyText = "PA-RISC 8500"
            Case 146
                FamilyText = "PA-RISC 8000"
            Case 147
                FamilyText = "PA-RISC 7300LC"
            Case 148
                FamilyText = "PA-RISC 7200"
            Case 149
                FamilyText = "PA-RISC 7100LC"
            Case 150
                FamilyText = "PA-RISC 7100"
            Case 160
                FamilyText = "V30 Family"
            Case 176
                FamilyText = "Pentium III Xeon™ Processor"
            Case 177
                FamilyText = "Pentium III Processor with Intel SpeedStep™ Technology"
            Case 178
                FamilyText = "Pentium 4"
            Case 179
                FamilyText = "Intel Xeon™"
            Case 180
                FamilyText = "AS400 Family"
            Case 181
                FamilyText = "Intel Xeon™ Processor MP"
            Case 182
                FamilyText = "AMD Athlon™ XP Family"
            Case 183
                FamilyText = "AMD Athlon™ MP Family"
            Case 184
                FamilyText = "Intel Itanium 2"
            Case 185
                FamilyText = "Intel Pentium M Processor"
            Case 190
                FamilyText = "K7"
            Case 200
                FamilyText = "IBM390 Family"
            Case 201
                FamilyText = "G4"
            Case 202
                FamilyText = "G5"
            Case 203
                FamilyText = "G6"
            Case 204
                FamilyText = "z/Architecture Base"
            Case 250
                FamilyText = "i860"
            Case 251
                FamilyText = "i960"
            Case 260
                FamilyText = "SH-3"
            Case 261
                FamilyText = "SH-4"
            Case 280
                FamilyText = "ARM"
            Case 281
                FamilyText = "StrongARM"
            Case 300
                FamilyText = "6x86"
            Case 301
                FamilyText = "MediaGX"
            Case 302
                FamilyText = "MII"
            Case 320
                FamilyText = "WinChip"
            Case 350
                FamilyText = "DSP"
            Case 500
                FamilyText = "Video Processor"
        End Select

        Return FamilyText

    End Function

    ''' <summary>
    ''' Labels a processor type code from 1 to 6, where 3 is the central processor. 0 and anything
    ''' above 6 give "".
    ''' </summary>
    Public Shared Function ProcessorType(ByVal Value As Int32) As String

        Dim ProcessorTypeText As String = ""

        Select Case Value
            Case 1
                ProcessorTypeText = "Other"
            Case 2
                ProcessorTypeText = "Unknown"
            Case 3
                ProcessorTypeText = "Central Processor"
            Case 4
                ProcessorTypeText = "Math Processor"
            Case 5
                ProcessorTypeText = "DSP Processor"
            Case 6
                ProcessorTypeText = "Video Processor"
        End Select

        Return ProcessorTypeText

    End Function

    ''' <summary>
    ''' Labels an upgrade or socket code from 1 to 18 with no gaps. 0, negatives and 19 or more give
    ''' "". Example: 15 gives "Socket 478".
    ''' </summary>
    Public Shared Function UpgradeMethod(ByVal Value As Int32) As String

        Dim UpgradeMethodText As String = ""

        Select Case Value
            Case 1
                UpgradeMethodText = "Other"
            Case 2
                UpgradeMethodText = "Unknown"
            Case 3
                UpgradeMethodText = "Daughter Board"
            Case 4
                UpgradeMethodText = "ZIF Socket"
            Case 5
                UpgradeMethodText = "Replacement or Piggy Back"
            Case 6
                UpgradeMethodText = "None"
            Case 7
                UpgradeMethodText = "LIF Socket"
            Case 8
                UpgradeMethodText = "Slot 1"
            Case 9
                UpgradeMethodText = "Slot 2"
            Case 10
                UpgradeMethodText = "370 Pin Socket"
            Case 11
                UpgradeMethodText = "Slot A"
            Case 12
                UpgradeMethodText = "Slot M"
            Case 13
                UpgradeMethodText = "Socket 423"
            Case 14
                UpgradeMethodText = "Socket A (Socket 462)"
            Case 15
                UpgradeMethodText = "Socket 478"
            Case 16
                UpgradeMethodText = "Socket 754"
            Case 17
                UpgradeMethodText = "Socket 940"
            Case 18
                UpgradeMethodText = "Socket 939"
        End Select

        Return UpgradeMethodText

    End Function

    ''' <summary>
    ''' Only the values 1, 2 and 4 have entries. Any other value, such as 0, 3 or 6, matches no case
    ''' and gives "". Example: 2 gives "3.3 volts".
    ''' </summary>
    Public Shared Function VoltageCaps(ByVal Value As Int32) As String

        Dim VoltageCapsText As String = ""

        Select Case Value
            Case 1
                VoltageCapsText = "5 volts"
            Case 2
                VoltageCapsText = "3.3 volts"
            Case 4
                VoltageCapsText = "2.9 volts"
        End Select

        Return VoltageCapsText

    End Function

#End Region

End Class
