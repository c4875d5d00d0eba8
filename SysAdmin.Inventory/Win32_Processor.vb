''' <summary>
''' Shared lookups that turn Win32_Processor numeric codes into English text. Every function
''' starts from an empty string and its Select Case has no Case Else, so a code with no entry
''' returns "" rather than throwing.
''' </summary>
Public Class Win32_Processor
    ''' <summary>
    ''' Recognized codes are 1 through 17. A value of 0, a negative value or anything above 17
    ''' returns an empty string.
    ''' </summary>
    Public Shared Function Availability(Value As Int32) As String
        ' The result starts as the empty string, and only a matching Case overwrites it, so any
        ' code outside 1 to 17 falls through to the Return with "" unchanged.
        Dim ava As String = ""
        ' The Case order does not affect the result, because each Case is a single distinct
        ' constant. Adding a new code therefore means adding one Case anywhere in the block.
        Select Case Value
            Case 1
                ava = "Other"
            Case 2
                ava = "Unknown"
            Case 3
                ava = "Running or Full Power"
            Case 4
                ava = "Warning"
            Case 5
                ava = "In Test"
            Case 6
                ava = "Not Applicable"
            Case 7
                ava = "Power Off"
            Case 8
                ava = "Off Line"
            Case 9
                ava = "Off Duty"
            Case 10
                ava = "Degraded"
            Case 11
                ava = "Not Installed"
            Case 12
                ava = "Install Error"
            Case 13
                ' The "Power Save" labels are not one numeric run. Codes 13, 14, 15 and 17 carry
                ' that prefix, but 16 is "Power Cycle". A caller grouping by prefix must test the
                ' text, not a range such as 13 To 17.
                ava = "Power Save - Unknown"
            Case 14
                ava = "Power Save - Low Power Mode"
            Case 15
                ava = "Power Save - Standby"
            Case 16
                ava = "Power Cycle"
            Case 17
                ava = "Power Save - Warning"
        End Select
        ' Callers can test the result against "" to find an unrecognized code, because every
        ' listed code maps to non-empty text.
        Return ava
    End Function
    ''' <summary>
    ''' Value is a semicolon-separated list of numeric codes. The result has one label per code,
    ''' joined with CRLF. Example: "3;4" gives "Random Access" + CRLF + "Supports Writing".
    ''' </summary>
    Public Shared Function Capabilities(Value As String) As String
        ' The array holds the raw text pieces from Value. Each piece is parsed and translated one
        ' at a time inside the loop.
        Dim items As String()
        ' The output is built by repeated concatenation in input order. Example: "2;;5" splits to
        ' {"2","5"} and yields "Sequential Access" + CRLF + "Encryption".
        Dim capb As String = ""
        ' Splitting drops empty entries, so an empty Value, or a trailing or doubled semicolon,
        ' adds no element. A Value of Nothing throws here.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' The loop runs by index rather than For Each because the last-element test below needs
        ' the position. When items is empty, the loop body never runs.
        For i As Integer = 0 To items.Length - 1
            ' The explicit "" initializer matters in a VB loop. A local declared inside a loop
            ' without one keeps its value from the previous pass, so an unrecognized code would
            ' repeat the previous label instead of adding an empty entry.
            Dim str As String = ""
            ' Convert.ToInt32 throws FormatException for non-numeric text and
            ' OverflowException for numbers outside the Int32 range. Nothing here catches
            ' either, so one bad entry aborts the whole list.
            Select Case Convert.ToInt32(items(i))
                ' Unlike Availability, this table starts at 0, so "0" yields "Unknown".
                ' Convert.ToInt32 also accepts surrounding spaces and a sign, so "3; 4" works,
                ' while "-1" parses but matches no Case.
                Case 0
                    str = "Unknown"
                Case 1
                    str = "Other"
                Case 2
                    str = "Sequential Access"
                Case 3
                    str = "Random Access"
                Case 4
                    str = "Supports Writing"
                Case 5
                    str = "Encryption"
                Case 6
                    str = "Compression"
                Case 7
                    str = "Supports Removable Media"
                Case 8
                    str = "Manual Cleaning"
                Case 9
                    str = "Automatic Cleaning"
                Case 10
                    str = "SMART Notification"
                Case 11
                    str = "Supports Dual-Sided Media"
                Case 12
                    str = "Ejection Prior to Drive Dismount Not Required"
            End Select
            ' The separator is added after every entry except the last, so the result has no
            ' trailing CRLF. An unrecognized code still counts as an entry: "3;99" gives
            ' "Random Access" followed by a CRLF and nothing after it.
            If i = items.Length - 1 Then
                ' On the final element no separator is appended. For a single code such as "7",
                ' the result is just "Supports Removable Media".
                capb &= str
            Else
                ' Duplicates are not removed. "3;3" gives "Random Access" twice, separated by
                ' CRLF.
                capb &= str & vbCrLf
            End If
        Next
        ' An empty Value, or one made only of semicolons, produces no items and returns "".
        Return capb
    End Function
    ''' <summary>
    ''' Codes 0 through 31. Codes 25 and 26 return identical text, so the returned string alone
    ''' cannot tell those two codes apart. Any other value returns "".
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(Value As Int32) As String
        ' The message starts empty, so values outside 0 to 31 return "" with no error raised.
        Dim err As String = ""
        ' Code 0 is the only entry that reports a healthy device. Every other listed code
        ' describes a problem, so callers checking health can compare Value to 0 rather than
        ' parsing the text.
        Select Case Value
            Case 0
                err = "Device is working properly"
            Case 1
                err = "Device is not configured correctly"
            Case 2
                err = "Windows cannot load the driver for this device"
            Case 3
                err = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                err = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                err = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                err = "Boot configuration for the device conflicts with other devices"
            Case 7
                err = "Cannot filter"
            Case 8
                err = "Driver loader for the device is missing"
            Case 9
                err = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                err = "Device cannot start"
            Case 11
                err = "Device failed"
            Case 12
                err = "Device cannot find enough free resources to use"
            Case 13
                err = "Windows cannot verify the device's resources"
            Case 14
                err = "Device cannot work properly until the computer is restarted"
            Case 15
                err = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                err = "Windows cannot identify all of the resources that the device uses"
            Case 17
                err = "Device is requesting an unknown resource type"
            Case 18
                err = "Device drivers must be reinstalled"
            Case 19
                err = "Failure using the VxD loader"
            Case 20
                err = "Registry might be corrupted"
            Case 21
                err = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            ' Codes 22 and 29 both begin "Device is disabled". Only 29 adds the firmware clause,
            ' so a prefix match on the text treats them as one.
            Case 22
                err = "Device is disabled"
            Case 23
                ' Code 23 repeats the first sentence of code 21 without the removal sentence.
                ' Telling the two apart from the text needs a full-string comparison.
                err = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                err = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                err = "Windows is still setting up the device"
            Case 26
                err = "Windows is still setting up the device"
            Case 27
                err = "Device does not have valid log configuration"
            Case 28
                err = "Device drivers are not installed"
            Case 29
                err = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                err = "Device is using an IRQ resource that another device is using"
            Case 31
                err = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        ' The returned text is the only output. No code number is embedded, so the caller must
        ' keep Value if it needs the exact code.
        Return err
    End Function
    ''' <summary>
    ''' Converts a single code, not a list. A caller holding several codes calls this once per
    ''' code. Codes 0 through 7 have entries.
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(Value As Int32) As String
        ' The label starts empty, so codes below 0 or above 7 return "".
        Dim cap As String = ""
        ' Code 0 maps to "Unknown" here, unlike Availability and StatusInfo, where 0 has no entry.
        ' The same numeric value means different things across these functions.
        Select Case Value
            Case 0
                cap = "Unknown"
            Case 1
                cap = "Not Supported"
            Case 2
                cap = "Disabled"
            Case 3
                cap = "Enabled"
            Case 4
                cap = "Power Saving Modes Entered Automatically"
            Case 5
                cap = "Power State Settable"
            Case 6
                cap = "Power Cycling Supported"
            Case 7
                cap = "Timed Power-On Supported"
        End Select
        ' Each call returns one label. Joining several labels is left to the caller, unlike
        ' Capabilities, which handles its own list.
        Return cap
    End Function
    ''' <summary>
    ''' Codes 1 through 5 have entries. A value of 0, or anything else, returns "".
    ''' </summary>
    Public Shared Function StatusInfo(Value As Int32) As String
        ' The result stays "" unless Value is exactly 1 through 5.
        Dim sta As String = ""
        Select Case Value
            Case 1
                sta = "Other"
            Case 2
                sta = "Unknown"
            Case 3
                sta = "Enabled"
            Case 4
                sta = "Disabled"
            Case 5
                sta = "Not Applicable"
        End Select
        ' A return of "" and a return of "Unknown" (code 2) are different outcomes. The first
        ' means no table entry; the second is a listed code.
        Return sta
    End Function
    ''' <summary>
    ''' The code set has gaps. Only 0, 1, 2, 3, 6 and 9 have entries, so 4, 5, 7, 8 and values
    ''' above 9 all return "".
    ''' </summary>
    Public Shared Function Architecture(Value As Int32) As String
        ' Only six exact codes produce text, so most integers, including 4, 5, 7 and 8, leave this
        ' empty.
        Dim arc As String = ""
        ' Each Case is a single value, not a range. Adding a code between existing ones needs no
        ' reordering.
        Select Case Value
            Case 0
                arc = "x86"
            Case 1
                arc = "MIPS"
            Case 2
                arc = "Alpha"
            Case 3
                arc = "PowerPC"
            Case 6
                arc = "Intel Itanium Processor Family (IPF)"
            Case 9
                arc = "x64"
        End Select
        ' The returned text is a display label. Callers that need to branch on architecture can
        ' compare Value directly, as the labels are not unique keys for every input.
        Return arc
    End Function
    ''' <summary>
    ''' Codes 0 through 7. Codes 5 and 6 both return "Reserved", so those two cannot be told
    ''' apart from the text.
    ''' </summary>
    Public Shared Function CpuStatus(Value As Int32) As String
        ' The status text starts empty, so values outside 0 to 7 return "".
        Dim stu As String = ""
        ' Value is matched as a whole number. This function does not mask or shift it, so a caller
        ' holding a wider status field must extract the 0 to 7 part first.
        Select Case Value
            Case 0
                stu = "Unknown"
            Case 1
                stu = "CPU Enabled"
            Case 2
                stu = "CPU Disabled by User via BIOS Setup"
            Case 3
                stu = "CPU Disabled by BIOS (POST Error)"
            Case 4
                stu = "CPU Is Idle"
            Case 5
                stu = "Reserved"
            Case 6
                stu = "Reserved"
            Case 7
                stu = "Other"
        End Select
        ' Because 5 and 6 share text, callers that must distinguish them need to keep the original
        ' Value alongside the string.
        Return stu
    End Function
    ''' <summary>
    ''' The table is sparse and runs well past 255, with 500 as its highest entry, which is why
    ''' the parameter is Int32. Values in the gaps, such as 20 to 23, return "".
    ''' </summary>
    Public Shared Function Family(Value As Int32) As String
        ' The family name starts empty, and any value without a Case, in a gap or beyond 500,
        ' returns "".
        Dim fam As String = ""
        ' Entries come in clustered blocks, for example 32 to 39, 48 to 55, 64 to 69 and 80 to 88,
        ' with unlisted values between them. A Case range would wrongly label the gaps, so each
        ' code stays a separate Case.
        Select Case Value
            Case 1
                fam = "Other"
            Case 2
                fam = "Unknown"
            Case 3
                fam = "8086"
            Case 4
                fam = "80286"
            Case 5
                ' Several labels contain the trademark sign, a non-ASCII character. Any consumer
                ' writing these strings to a file or console needs an encoding that carries it,
                ' such as UTF-8.
                fam = "Intel386™ Processor"
            Case 6
                fam = "Intel486™ Processor"
            Case 7
                fam = "8087"
            Case 8
                fam = "80287"
            Case 9
                fam = "80387"
            Case 10
                fam = "80487"
            Case 11
                fam = "Pentium Brand"
            Case 12
                fam = "Pentium Pro"
            Case 13
                fam = "Pentium II"
            Case 14
                fam = "Pentium Processor with MMX™ Technology"
            Case 15
                fam = "Celeron™"
            Case 16
                fam = "Pentium II Xeon™"
            Case 17
                fam = "Pentium III"
            Case 18
                fam = "M1 Family"
            Case 19
                fam = "M2 Family"
            Case 24
                fam = "AMD Duron™ Processor Family"
            Case 25
                fam = "K5 Family"
            Case 26
                fam = "K6 Family"
            Case 27
                fam = "K6-2"
            Case 28
                fam = "K6-3"
            Case 29
                fam = "AMD Athlon™ Processor Family"
            Case 30
                fam = "AMD2900 Family"
            Case 31
                fam = "K6-2+"
            Case 32
                fam = "Power PC Family"
            Case 33
                fam = "Power PC 601"
            Case 34
                fam = "Power PC 603"
            Case 35
                fam = "Power PC 603+"
            Case 36
                fam = "Power PC 604"
            Case 37
                fam = "Power PC 620"
            Case 38
                fam = "Power PC X704"
            Case 39
                fam = "Power PC 750"
            Case 48
                fam = "Alpha Family"
            Case 49
                fam = "Alpha 21064"
            Case 50
                fam = "Alpha 21066"
            Case 51
                fam = "Alpha 21164"
            Case 52
                fam = "Alpha 21164PC"
            Case 53
                fam = "Alpha 21164a"
            Case 54
                fam = "Alpha 21264"
            Case 55
                fam = "Alpha 21364"
            Case 64
                fam = "MIPS Family"
            Case 65
                fam = "MIPS R4000"
            Case 66
                fam = "MIPS R4200"
            Case 67
                fam = "MIPS R4400"
            Case 68
                fam = "MIPS R4600"
            Case 69
                fam = "MIPS R10000"
            Case 80
                fam = "SPARC Family"
            Case 81
                fam = "SuperSPARC"
            Case 82
                fam = "microSPARC II"
            Case 83
                fam = "microSPARC IIep"
            Case 84
                fam = "UltraSPARC"
            Case 85
                fam = "UltraSPARC II"
            Case 86
                fam = "UltraSPARC IIi"
            Case 87
                fam = "UltraSPARC III"
            Case 88
                fam = "UltraSPARC IIIi"
            Case 96
                fam = "68040"
            Case 97
                fam = "68xxx Family"
            Case 98
                fam = "68000"
            Case 99
                fam = "68010"
            Case 100
                fam = "68020"
            Case 101
                fam = "68030"
            Case 112
                fam = "Hobbit Family"
            Case 120
                fam = "Crusoe™ TM5000 Family"
            Case 121
                fam = "Crusoe™ TM3000 Family"
            Case 122
                fam = "Efficeon™ TM8000 Family"
            Case 128
                fam = "Weitek"
            Case 130
                fam = "Itanium™ Processor"
            Case 131
                fam = "AMD Athlon™ 64 Processor Famiily"
            Case 132
                fam = "AMD Opteron™ Processor Family"
            Case 144
                fam = "PA-RISC Family"
            Case 145
                fam = "PA-RISC 8500"
            Case 146
                fam = "PA-RISC 8000"
            Case 147
                fam = "PA-RISC 7300LC"
            Case 148
                fam = "PA-RISC 7200"
            Case 149
                fam = "PA-RISC 7100LC"
            Case 150
                fam = "PA-RISC 7100"
            Case 160
                fam = "V30 Family"
            Case 176
                fam = "Pentium III Xeon™ Processor"
            Case 177
                fam = "Pentium III Processor with Intel SpeedStep™ Technology"
            Case 178
                fam = "Pentium 4"
            Case 179
                fam = "Intel Xeon™"
            Case 180
                fam = "AS400 Family"
            Case 181
                fam = "Intel Xeon™ Processor MP"
            Case 182
                fam = "AMD Athlon™ XP Family"
            Case 183
                fam = "AMD Athlon™ MP Family"
            Case 184
                fam = "Intel Itanium 2"
            Case 185
                fam = "Intel Pentium M Processor"
            Case 190
                fam = "K7"
            Case 200
                fam = "IBM390 Family"
            Case 201
                fam = "G4"
            Case 202
                fam = "G5"
            Case 203
                fam = "G6"
            Case 204
                fam = "z/Architecture Base"
            Case 250
                fam = "i860"
            Case 251
                fam = "i960"
            ' From here the codes exceed 255, up to 500, so a byte-sized variable holding the
            ' value would not reach these entries.
            Case 260
                fam = "SH-3"
            Case 261
                fam = "SH-4"
            Case 280
                fam = "ARM"
            Case 281
                fam = "StrongARM"
            Case 300
                fam = "6x86"
            Case 301
                fam = "MediaGX"
            Case 302
                fam = "MII"
            Case 320
                fam = "WinChip"
            Case 350
                fam = "DSP"
            Case 500
                fam = "Video Processor"
        End Select
        ' Returns the label, or "" when Value fell in a gap such as 20 to 23 or 40 to 47.
        Return fam
    End Function
    ''' <summary>
    ''' Codes 1 through 6 have entries; any other value returns "".
    ''' </summary>
    Public Shared Function ProcessorType(Value As Int32) As String
        ' The type label starts empty, so values outside 1 to 6 return "".
        Dim typ As String = ""
        Select Case Value
            Case 1
                typ = "Other"
            Case 2
                typ = "Unknown"
            Case 3
                typ = "Central Processor"
            Case 4
                typ = "Math Processor"
            Case 5
                typ = "DSP Processor"
            Case 6
                typ = "Video Processor"
        End Select
        ' Code 2 gives "Unknown" text, while an unlisted code gives "". Callers can tell a
        ' reported-unknown type from an unmapped one.
        Return typ
    End Function
    ''' <summary>
    ''' Codes 1 through 18 have entries; any other value returns "".
    ''' </summary>
    Public Shared Function UpgradeMethod(Value As Int32) As String
        ' The method label starts empty, so values outside 1 to 18 return "".
        Dim mth As String = ""
        Select Case Value
            Case 1
                mth = "Other"
            Case 2
                mth = "Unknown"
            Case 3
                mth = "Daughter Board"
            Case 4
                mth = "ZIF Socket"
            Case 5
                mth = "Replacement or Piggy Back"
            Case 6
                mth = "None"
            Case 7
                mth = "LIF Socket"
            Case 8
                mth = "Slot 1"
            Case 9
                mth = "Slot 2"
            Case 10
                mth = "370 Pin Socket"
            Case 11
                mth = "Slot A"
            Case 12
                mth = "Slot M"
            Case 13
                mth = "Socket 423"
            Case 14
                mth = "Socket A (Socket 462)"
            Case 15
                mth = "Socket 478"
            Case 16
                mth = "Socket 754"
            Case 17
                ' The socket codes are not in socket-number order: 17 is Socket 940 and 18 is
                ' Socket 939. Sorting by Value therefore does not sort by socket number.
                mth = "Socket 940"
            Case 18
                mth = "Socket 939"
        End Select
        ' Returns the single label for Value, or "" when no Case matched.
        Return mth
    End Function
    ''' <summary>
    ''' Only the exact values 1, 2 and 4 have entries. Any other value, including a sum of them
    ''' such as 3 or 7, returns "".
    ''' </summary>
    Public Shared Function VoltageCaps(Value As Int32) As String
        ' The voltage text starts empty and is set only for the three exact single values.
        Dim vol As String = ""
        ' Value is compared as a whole, not tested bit by bit. Example: 6 matches neither 2 nor 4
        ' and returns "", so a caller with combined flags must test each bit and call once per set
        ' bit.
        Select Case Value
            Case 1
                vol = "5 volts"
            Case 2
                vol = "3.3 volts"
            Case 4
                vol = "2.9 volts"
        End Select
        ' Returns one voltage label, or "" for 0, combinations and any other value.
        Return vol
    End Function
End Class
