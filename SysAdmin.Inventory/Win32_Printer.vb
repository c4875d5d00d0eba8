''' <summary>
''' Turns numeric printer codes into readable English text, with one Shared function per code family
''' and no instance, fields or shared state, so the functions can be called in any order. Functions
''' that take an Int32 look the code up in a Select Case and return the empty string when no case
''' matches, so an unknown code never throws. Functions that take a String expect several codes
''' separated by semicolons. They split the list, parse each piece, look it up the same way and join
''' the texts with CRLF. In those list functions a piece that does not parse as an integer throws
''' and ends the whole call.
''' </summary>
Public Class Win32_Printer


    ''' <summary>Converts the Availability Code to Text</summary>
    ''' <param name="Value">The Availability Code</param>
    Public Shared Function Availability(Value As Int32) As String
        ' Starts as the empty string and is only overwritten by a matching case, so any code
        ' without a case returns "" rather than Nothing or an exception. For example,
        ' Availability(0) returns "" because this table starts at 1.
        Dim result As String = ""

        ' Codes 1 through 17 each map to one text. There is no Case Else, so negatives, 0 and
        ' anything above 17 fall through to the initial empty string.
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "Running or Full Power"
            Case 4
                result = "Warning"
            Case 5
                result = "In Test"
            Case 6
                result = "Not Applicable"
            Case 7
                result = "Power Off"
            Case 8
                result = "Off Line"
            Case 9
                result = "Off Duty"
            Case 10
                result = "Degraded"
            Case 11
                result = "Not Installed"
            Case 12
                result = "Install Error"
            Case 13
                result = "Power Save - Unknown"
            Case 14
                result = "Power Save - Low Power Mode"
            Case 15
                result = "Power Save - Standby"
            Case 16
                result = "Power Cycle"
            Case 17
                result = "Power Save - Warning"
        End Select

        ' The result is never Nothing, so callers can concatenate or display it without a null
        ' check, but they should test for "" to spot an unmapped code.
        Return result
    End Function

    ''' <summary>Converts the Capabilities Code to Text</summary>
    ''' <param name="Value">The Capabilities Code</param>
    Public Shared Function Capabilities(Value As String) As String
        ' Accumulates the joined texts. Starting from the empty string makes an empty or
        ' all-semicolon list return "" rather than Nothing.
        Dim result As String = ""
        Dim items() As String
        ' Counter is both the loop index and the test for the last item, which decides whether a
        ' line break follows the text.
        Dim Counter As Int32
        ' Holds the text for the current piece only. It is rebuilt on every pass and then appended
        ' to result.
        Dim codeText As String

        ' Value must be a non-null, semicolon-separated list of integer codes, such as "2;3;4". A
        ' null Value fails at Split with a NullReferenceException. The empty pieces of an empty
        ' string or a doubled or trailing semicolon are skipped. Any non-numeric piece leaves an
        ' element that Convert.ToInt32 rejects with a FormatException. A piece outside the Int32
        ' range raises an OverflowException. In each case the whole call fails. Spaces around
        ' a piece are accepted by the integer parse, so "2; 3" works.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' With zero items the bounds are 0 To -1, so the body never runs. For example, both "" and
        ' ";;" return the empty string.
        For Counter = 0 To items.Length - 1
            ' Reset on every pass so that a code with no case adds an empty text rather than
            ' repeating the previous item's text.
            codeText = ""
            ' Each piece is parsed separately. A number that parses but has no case, such as "-1"
            ' or "22", leaves codeText empty rather than throwing.
            Select Case Convert.ToInt32(items(Counter))
                Case 0
                    codeText = "Unknown"
                Case 1
                    codeText = "Other"
                Case 2
                    codeText = "Color Printing"
                Case 3
                    codeText = "Duplex Printing"
                Case 4
                    codeText = "Copies"
                Case 5
                    codeText = "Collation"
                Case 6
                    codeText = "Stapling"
                Case 7
                    codeText = "Transparency Printing"
                Case 8
                    codeText = "Punch"
                Case 9
                    codeText = "Cover"
                Case 10
                    codeText = "Bind"
                Case 11
                    codeText = "Black and White Printing"
                Case 12
                    codeText = "One-Sided"
                Case 13
                    codeText = "Two-Sided Long Edge"
                Case 14
                    codeText = "Two-Sided Short Edge"
                Case 15
                    codeText = "Portrait"
                Case 16
                    codeText = "Landscape"
                Case 17
                    codeText = "Reverse Portrait"
                Case 18
                    codeText = "Reverse Landscape"
                Case 19
                    codeText = "Quality High"
                Case 20
                    codeText = "Quality Normal"
                Case 21
                    codeText = "Quality Low"
            End Select
            ' Only the last item is appended without a break, so the result holds one fewer CRLF
            ' than there are items. For example, "2;3" gives "Color Printing", CRLF, "Duplex
            ' Printing".
            If Counter = items.Length - 1 Then
                result &= codeText
            Else
                ' An unmatched code in the middle still contributes its CRLF, so "2;99;3" yields
                ' Color Printing, an empty line, then Duplex Printing, and each line stays at the
                ' position of its code in the input.
                result = result & codeText & vbCrLf
            End If
        Next Counter

        ' Duplicates are kept. "4;4" returns Copies on two lines, because nothing here removes
        ' repeated codes.
        Return result
    End Function

    ''' <summary>Converts the Config Manager Error Code Code to Text</summary>
    ''' <param name="Value">The Config Manager Error Code Code</param>
    Public Shared Function ConfigManagerErrorCode(Value As Int32) As String
        ' Only codes 0 through 31 have text. Any other value, such as 32 or -1, returns the empty
        ' string.
        Dim result As String = ""

        ' 0 is the only code whose text reports a working device. Every other matched code
        ' describes a fault, so callers can test for 0 without looking at the text.
        Select Case Value
            Case 0
                result = "Device is working properly"
            Case 1
                result = "Device is not configured correctly"
            Case 2
                result = "Windows cannot load the driver for this device"
            Case 3
                result = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                result = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                result = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                result = "Boot configuration for the device conflicts with other devices"
            Case 7
                result = "Cannot filter"
            Case 8
                result = "Driver loader for the device is missing"
            Case 9
                result = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                result = "Device cannot start"
            Case 11
                result = "Device failed"
            Case 12
                result = "Device cannot find enough free resources to use"
            Case 13
                result = "Windows cannot verify the device's resources"
            Case 14
                result = "Device cannot work properly until the computer is restarted"
            Case 15
                result = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                result = "Windows cannot identify all of the resources that the device uses"
            Case 17
                result = "Device is requesting an unknown resource type"
            Case 18
                result = "Device drivers must be reinstalled"
            Case 19
                result = "Failure using the VxD loader"
            Case 20
                result = "Registry might be corrupted"
            Case 21
                result = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                result = "Device is disabled"
            Case 23
                result = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                result = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                result = "Windows is still setting up the device"
            ' Codes 25 and 26 return identical text, so the string alone cannot tell them apart.
            ' Compare the numeric code if the difference matters.
            Case 26
                result = "Windows is still setting up the device"
            Case 27
                result = "Device does not have valid log configuration"
            Case 28
                result = "Device drivers are not installed"
            Case 29
                result = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                result = "Device is using an IRQ resource that another device is using"
            Case 31
                result = "Device is not working properly. Windows cannot load the required device drivers"
        End Select

        ' Returns the matched sentence or "". None of the texts ends with a full stop, so a caller
        ' adding punctuation gets consistent output.
        Return result
    End Function

    ''' <summary>Converts the Power Management Capabilities Code to Text</summary>
    ''' <param name="Value">The Power Management Capabilities Code</param>
    Public Shared Function PowerManagementCapabilities(Value As Int32) As String
        ' Unlike the semicolon list functions, this takes a single Int32. A caller holding several
        ' codes must call it once per code and join the results itself. Codes 0 through 7 are
        ' mapped.
        Dim result As String = ""

        ' 0 maps to "Unknown" here, so an unmapped value is the only way to get the empty string
        ' back. For example, 8 returns "".
        Select Case Value
            Case 0
                result = "Unknown"
            Case 1
                result = "Not Supported"
            Case 2
                result = "Disabled"
            Case 3
                result = "Enabled"
            Case 4
                result = "Power Saving Modes Entered Automatically"
            Case 5
                result = "Power State Settable"
            Case 6
                result = "Power Cycling Supported"
            Case 7
                result = "Timed Power-On Supported"
        End Select

        ' Returns the text of one code, never a joined list, so the result never contains a line
        ' break.
        Return result
    End Function

    ''' <summary>Converts the Status Info Code to Text</summary>
    ''' <param name="Value">The Status Info Code</param>
    Public Shared Function StatusInfo(Value As Int32) As String
        ' Codes 1 through 5 are mapped. 0 has no case and returns the empty string, the same as
        ' any out-of-range value.
        Dim result As String = ""

        ' "Other" is 1 and "Unknown" is 2, the reverse of the order used by the capability and
        ' paper size lists, where 0 is Unknown and 1 is Other.
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "Enabled"
            Case 4
                result = "Disabled"
            Case 5
                result = "Not Applicable"
        End Select

        ' Returns "" for unmapped codes, which callers must handle the same way as for the other
        ' single-code functions.
        Return result
    End Function

    ''' <summary>Converts the Current Capabilities Code to Text</summary>
    ''' <param name="Value">The Current Capabilities Code</param>
    Public Shared Function CurrentCapabilities(Value As String) As String
        ' Same accumulator pattern as Capabilities. An empty input leaves this as the empty
        ' string.
        Dim result As String = ""
        Dim items() As String
        Dim Counter As Int32
        Dim codeText As String

        ' Same list contract as Capabilities. Empty pieces are skipped, a null Value or a
        ' non-numeric piece throws, and the texts are joined with CRLF and no trailing break.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Runs once per non-empty piece in input order. The order of the output lines follows the
        ' input exactly and is never sorted.
        For Counter = 0 To items.Length - 1
            ' Cleared before each lookup so that an unmapped code cannot inherit the text of the
            ' code before it.
            codeText = ""
            ' This case table is identical to the ones in Capabilities and DefaultCapabilities. An
            ' edit made here does not reach the other two, so a new code must be added to all
            ' three to keep them giving the same text.
            Select Case Convert.ToInt32(items(Counter))
                Case 0
                    codeText = "Unknown"
                Case 1
                    codeText = "Other"
                Case 2
                    codeText = "Color Printing"
                Case 3
                    codeText = "Duplex Printing"
                Case 4
                    codeText = "Copies"
                Case 5
                    codeText = "Collation"
                Case 6
                    codeText = "Stapling"
                Case 7
                    codeText = "Transparency Printing"
                Case 8
                    codeText = "Punch"
                Case 9
                    codeText = "Cover"
                Case 10
                    codeText = "Bind"
                Case 11
                    codeText = "Black and White Printing"
                Case 12
                    codeText = "One-Sided"
                Case 13
                    codeText = "Two-Sided Long Edge"
                Case 14
                    codeText = "Two-Sided Short Edge"
                Case 15
                    codeText = "Portrait"
                Case 16
                    codeText = "Landscape"
                Case 17
                    codeText = "Reverse Portrait"
                Case 18
                    codeText = "Reverse Landscape"
                Case 19
                    codeText = "Quality High"
                Case 20
                    codeText = "Quality Normal"
                Case 21
                    codeText = "Quality Low"
            End Select
            ' The last item gets no trailing CRLF. For a one-item list such as "11", the result is
            ' just "Black and White Printing".
            If Counter = items.Length - 1 Then
                result &= codeText
            Else
                ' Every item except the last is followed by CRLF, even when its text is empty.
                ' This keeps a blank line in place for each unmapped code.
                result = result & codeText & vbCrLf
            End If
        Next Counter

        ' Returns "" for an empty list and otherwise as many lines as there were non-empty pieces.
        Return result
    End Function

    ''' <summary>Converts the Current Language Code to Text</summary>
    ''' <param name="Value">The Current Language Code</param>
    Public Shared Function CurrentLanguage(Value As Int32) As String
        ' Codes 1 through 50 are mapped. 0 and anything above 50 return the empty string.
        Dim result As String = ""

        ' This table is repeated case for case in DefaultLanguage and LanguagesSupported. All
        ' three must be edited together so the same number always produces the same name.
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "PCL"
            Case 4
                result = "HPGL"
            Case 5
                result = "PJL"
            Case 6
                result = "PS"
            Case 7
                result = "PSPrinter"
            Case 8
                result = "IPDS"
            Case 9
                result = "PPDS"
            Case 10
                result = "EscapeP"
            Case 11
                result = "Epson"
            Case 12
                result = "DDIF"
            Case 13
                result = "Interpress"
            Case 14
                result = "ISO6429"
            Case 15
                result = "LineData"
            Case 16
                result = "DODCA"
            Case 17
                result = "REGIS"
            Case 18
                result = "SCS"
            Case 19
                result = "SPDL"
            Case 20
                result = "TEK4014"
            Case 21
                result = "PDS"
            Case 22
                result = "IGP"
            Case 23
                result = "CodeV"
            Case 24
                result = "DSCDSE"
            Case 25
                result = "WPS"
            Case 26
                result = "LN03"
            Case 27
                result = "CCITT"
            Case 28
                result = "QUIC"
            Case 29
                result = "CPAP"
            Case 30
                result = "DecPPL"
            Case 31
                result = "SimpleText"
            Case 32
                result = "NPAP"
            Case 33
                result = "DOC"
            Case 34
                result = "imPress"
            Case 35
                result = "Pinwriter"
            Case 36
                result = "NPDL"
            Case 37
                result = "NEC201PL"
            Case 38
                result = "Automatic"
            Case 39
                result = "Pages"
            Case 40
                result = "LIPS"
            Case 41
                result = "TIFF"
            Case 42
                result = "Diagnostic"
            Case 43
                result = "CaPSL"
            Case 44
                result = "EXCL"
            Case 45
                result = "LCDS"
            Case 46
                result = "XES"
            Case 47
                result = "MIME"
            Case 48
                result = "XPS"
            Case 49
                result = "HPGL2"
            Case 50
                result = "PCLXL"
        End Select

        ' Returns a short language name such as "PCL" or "" for an unmapped code. For example, 51
        ' returns "".
        Return result
    End Function

    ''' <summary>Converts the Default Capabilities Code to Text</summary>
    ''' <param name="Value">The Default Capabilities Code</param>
    Public Shared Function DefaultCapabilities(Value As String) As String
        ' Starts empty, so a list with no pieces, or only semicolons, returns the empty string.
        Dim result As String = ""
        Dim items() As String
        Dim Counter As Int32
        Dim codeText As String

        ' Same list contract as Capabilities. Empty pieces are skipped, a null Value or a
        ' non-numeric piece throws, and the texts are joined with CRLF and no trailing break.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Bounds depend only on the number of non-empty pieces. "3;" and "3" both give one pass
        ' and the result "Duplex Printing".
        For Counter = 0 To items.Length - 1
            ' Reset so that an unmapped code adds an empty line instead of a copy of the previous
            ' text.
            codeText = ""
            ' The parse happens inside the Select Case expression. A piece such as "abc" throws
            ' here, before any text for that piece is built, and the partial result is discarded.
            Select Case Convert.ToInt32(items(Counter))
                Case 0
                    codeText = "Unknown"
                Case 1
                    codeText = "Other"
                Case 2
                    codeText = "Color Printing"
                Case 3
                    codeText = "Duplex Printing"
                Case 4
                    codeText = "Copies"
                Case 5
                    codeText = "Collation"
                Case 6
                    codeText = "Stapling"
                Case 7
                    codeText = "Transparency Printing"
                Case 8
                    codeText = "Punch"
                Case 9
                    codeText = "Cover"
                Case 10
                    codeText = "Bind"
                Case 11
                    codeText = "Black and White Printing"
                Case 12
                    codeText = "One-Sided"
                Case 13
                    codeText = "Two-Sided Long Edge"
                Case 14
                    codeText = "Two-Sided Short Edge"
                Case 15
                    codeText = "Portrait"
                Case 16
                    codeText = "Landscape"
                Case 17
                    codeText = "Reverse Portrait"
                Case 18
                    codeText = "Reverse Landscape"
                Case 19
                    codeText = "Quality High"
                Case 20
                    codeText = "Quality Normal"
                Case 21
                    codeText = "Quality Low"
            End Select
            ' Appends the last text with no trailing CRLF. For example, "15;16" gives "Portrait",
            ' CRLF, "Landscape".
            If Counter = items.Length - 1 Then
                result &= codeText
            Else
                ' Non-final items always carry a CRLF, so an unmapped middle code shows up as a
                ' blank line.
                result = result & codeText & vbCrLf
            End If
        Next Counter

        ' Returns the joined lines. Callers that need the individual texts can split on CRLF and
        ' get back one entry per input piece.
        Return result
    End Function

    ''' <summary>Converts the Default Language Code to Text</summary>
    ''' <param name="Value">The Default Language Code</param>
    Public Shared Function DefaultLanguage(Value As Int32) As String
        ' Codes 1 through 50 are mapped, matching CurrentLanguage. 0 and values above 50 return
        ' the empty string.
        Dim result As String = ""

        ' Keep this table in step with CurrentLanguage and LanguagesSupported. For example, 48
        ' must be "XPS" in all three, or the same code would display differently depending on
        ' which property it came from.
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "PCL"
            Case 4
                result = "HPGL"
            Case 5
                result = "PJL"
            Case 6
                result = "PS"
            Case 7
                result = "PSPrinter"
            Case 8
                result = "IPDS"
            Case 9
                result = "PPDS"
            Case 10
                result = "EscapeP"
            Case 11
                result = "Epson"
            Case 12
                result = "DDIF"
            Case 13
                result = "Interpress"
            Case 14
                result = "ISO6429"
            Case 15
                result = "LineData"
            Case 16
                result = "DODCA"
            Case 17
                result = "REGIS"
            Case 18
                result = "SCS"
            Case 19
                result = "SPDL"
            Case 20
                result = "TEK4014"
            Case 21
                result = "PDS"
            Case 22
                result = "IGP"
            Case 23
                result = "CodeV"
            Case 24
                result = "DSCDSE"
            Case 25
                result = "WPS"
            Case 26
                result = "LN03"
            Case 27
                result = "CCITT"
            Case 28
                result = "QUIC"
            Case 29
                result = "CPAP"
            Case 30
                result = "DecPPL"
            Case 31
                result = "SimpleText"
            Case 32
                result = "NPAP"
            Case 33
                result = "DOC"
            Case 34
                result = "imPress"
            Case 35
                result = "Pinwriter"
            Case 36
                result = "NPDL"
            Case 37
                result = "NEC201PL"
            Case 38
                result = "Automatic"
            Case 39
                result = "Pages"
            Case 40
                result = "LIPS"
            Case 41
                result = "TIFF"
            Case 42
                result = "Diagnostic"
            Case 43
                result = "CaPSL"
            Case 44
                result = "EXCL"
            Case 45
                result = "LCDS"
            Case 46
                result = "XES"
            Case 47
                result = "MIME"
            Case 48
                result = "XPS"
            Case 49
                result = "HPGL2"
            Case 50
                result = "PCLXL"
        End Select

        ' Returns the name or "". For example, DefaultLanguage(6) returns "PS".
        Return result
    End Function

    ''' <summary>Converts the Detected Error State Code to Text</summary>
    ''' <param name="Value">The Detected Error State Code</param>
    Public Shared Function DetectedErrorState(Value As Int32) As String
        ' Codes 0 through 11 are mapped, with 0 as "Unknown", so only out-of-range values return
        ' the empty string.
        Dim result As String = ""

        ' The numbering departs from ExtendedDetectedErrorState from 9 on. Here 9 is "Offline" and
        ' 10 is "Service Requested", while there 9 is "Service Requested", so the two tables
        ' cannot be merged or shared.
        Select Case Value
            Case 0
                result = "Unknown"
            Case 1
                result = "Other"
            Case 2
                result = "No Error"
            Case 3
                result = "Low Paper"
            Case 4
                result = "No Paper"
            Case 5
                result = "Low Toner"
            Case 6
                result = "No Toner"
            Case 7
                result = "Door Open"
            Case 8
                result = "Jammed"
            Case 9
                result = "Offline"
            Case 10
                result = "Service Requested"
            Case 11
                result = "Output Bin Full"
        End Select

        ' Returns the text for this table's numbering only. Passing an extended code here gives a
        ' different or empty result, for example 12 returns "".
        Return result
    End Function

    ''' <summary>Converts the Extended Detected Error State Code to Text</summary>
    ''' <param name="Value">The Extended Detected Error State Code</param>
    Public Shared Function ExtendedDetectedErrorState(Value As Int32) As String
        ' Codes 0 through 15 are mapped. Values outside that range return the empty string.
        Dim result As String = ""

        ' Codes 0 to 8 match DetectedErrorState word for word. From 9 the meanings shift, and 11
        ' to 15 exist only in this table.
        Select Case Value
            Case 0
                result = "Unknown"
            Case 1
                result = "Other"
            Case 2
                result = "No Error"
            Case 3
                result = "Low Paper"
            Case 4
                result = "No Paper"
            Case 5
                result = "Low Toner"
            Case 6
                result = "No Toner"
            Case 7
                result = "Door Open"
            Case 8
                result = "Jammed"
            Case 9
                result = "Service Requested"
            Case 10
                result = "Output Bin Full"
            Case 11
                result = "Paper Problem"
            Case 12
                result = "Cannot Print Page"
            Case 13
                result = "User Intervention Required"
            Case 14
                result = "Out of Memory"
            ' Written with a space, unlike "Server_Unknown" in PrinterState, so a string
            ' comparison between the outputs of the two functions does not find them equal.
            Case 15
                result = "Server Unknown"
        End Select

        ' Returns the text or "". For example, ExtendedDetectedErrorState(9) returns "Service
        ' Requested", while DetectedErrorState(9) returns "Offline".
        Return result
    End Function

    ''' <summary>Converts the Extended Printer Status Code to Text</summary>
    ''' <param name="Value">The Extended Printer Status Code</param>
    Public Shared Function ExtendedPrinterStatus(Value As Int32) As String
        ' Codes 1 through 18 are mapped. 0 has no case and returns the empty string.
        Dim result As String = ""

        ' Codes 1 through 7 give the same words as PrinterStatus, and 8 through 18 exist only
        ' here. This numbering is unrelated to PrinterState, where 4 means a paper jam.
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "Idle"
            Case 4
                result = "Printing"
            Case 5
                result = "Warming Up"
            Case 6
                result = "Stopped Printing"
            Case 7
                result = "Offline"
            Case 8
                result = "Paused"
            Case 9
                result = "Error"
            Case 10
                result = "Busy"
            Case 11
                result = "Not Available"
            Case 12
                result = "Waiting"
            Case 13
                result = "Processing"
            Case 14
                result = "Initialization"
            Case 15
                result = "Power Save"
            Case 16
                result = "Pending Deletion"
            Case 17
                result = "I/O Active"
            Case 18
                result = "Manual Feed"
        End Select

        ' Returns the status text or "". For example, ExtendedPrinterStatus(16) returns "Pending
        ' Deletion".
        Return result
    End Function

    ''' <summary>Converts the Languages Supported Code to Text</summary>
    ''' <param name="Value">The Languages Supported Code</param>
    Public Shared Function LanguagesSupported(Value As String) As String
        ' Empty until the first piece is processed, so an empty list returns the empty string.
        Dim result As String = ""
        Dim items() As String
        Dim Counter As Int32
        Dim codeText As String

        ' Same list contract as Capabilities. Empty pieces are skipped, a null Value or a
        ' non-numeric piece throws, and the texts are joined with CRLF and no trailing break.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Iterates the pieces in the order they appear. For example, "6;3" yields "PS" before
        ' "PCL".
        For Counter = 0 To items.Length - 1
            ' Cleared per piece so that an unmapped code yields an empty line, not a copy of the
            ' prior language name.
            codeText = ""
            ' Unlike the capability lists there is no Case 0, so a "0" piece produces an empty
            ' line rather than "Unknown". For example, "0;3" gives an empty first line, then
            ' "PCL".
            Select Case Convert.ToInt32(items(Counter))
                Case 1
                    codeText = "Other"
                Case 2
                    codeText = "Unknown"
                Case 3
                    codeText = "PCL"
                Case 4
                    codeText = "HPGL"
                Case 5
                    codeText = "PJL"
                Case 6
                    codeText = "PS"
                Case 7
                    codeText = "PSPrinter"
                Case 8
                    codeText = "IPDS"
                Case 9
                    codeText = "PPDS"
                Case 10
                    codeText = "EscapeP"
                Case 11
                    codeText = "Epson"
                Case 12
                    codeText = "DDIF"
                Case 13
                    codeText = "Interpress"
                Case 14
                    codeText = "ISO6429"
                Case 15
                    codeText = "LineData"
                Case 16
                    codeText = "DODCA"
                Case 17
                    codeText = "REGIS"
                Case 18
                    codeText = "SCS"
                Case 19
                    codeText = "SPDL"
                Case 20
                    codeText = "TEK4014"
                Case 21
                    codeText = "PDS"
                Case 22
                    codeText = "IGP"
                Case 23
                    codeText = "CodeV"
                Case 24
                    codeText = "DSCDSE"
                Case 25
                    codeText = "WPS"
                Case 26
                    codeText = "LN03"
                Case 27
                    codeText = "CCITT"
                Case 28
                    codeText = "QUIC"
                Case 29
                    codeText = "CPAP"
                Case 30
                    codeText = "DecPPL"
                Case 31
                    codeText = "SimpleText"
                Case 32
                    codeText = "NPAP"
                Case 33
                    codeText = "DOC"
                Case 34
                    codeText = "imPress"
                Case 35
                    codeText = "Pinwriter"
                Case 36
                    codeText = "NPDL"
                Case 37
                    codeText = "NEC201PL"
                Case 38
                    codeText = "Automatic"
                Case 39
                    codeText = "Pages"
                Case 40
                    codeText = "LIPS"
                Case 41
                    codeText = "TIFF"
                Case 42
                    codeText = "Diagnostic"
                Case 43
                    codeText = "CaPSL"
                Case 44
                    codeText = "EXCL"
                Case 45
                    codeText = "LCDS"
                Case 46
                    codeText = "XES"
                Case 47
                    codeText = "MIME"
                Case 48
                    codeText = "XPS"
                Case 49
                    codeText = "HPGL2"
                Case 50
                    codeText = "PCLXL"
            End Select
            ' The final text is appended bare. "3;6" gives "PCL", CRLF, "PS".
            If Counter = items.Length - 1 Then
                result &= codeText
            Else
                ' Earlier texts are each followed by CRLF, keeping one line per input piece.
                result = result & codeText & vbCrLf
            End If
        Next Counter

        ' Returns the joined language names. The line count equals the number of non-empty pieces
        ' whenever Value is non-empty.
        Return result
    End Function

    ''' <summary>Converts the Marking Technology Code to Text</summary>
    ''' <param name="Value">The Marking Technology Code</param>
    Public Shared Function MarkingTechnology(Value As Int32) As String
        ' Codes 1 through 27 are mapped. 0 and anything above 27 return the empty string.
        Dim result As String = ""

        ' Single-code lookup only. A semicolon list cannot be passed here because the parameter is
        ' an Int32.
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "Electrophotographic LED"
            Case 4
                result = "Electrophotographic Laser"
            Case 5
                result = "Electrophotographic Other"
            Case 6
                result = "Impact Moving Head Dot Matrix 9pin"
            Case 7
                result = "Impact Moving Head Dot Matrix 24pin"
            Case 8
                result = "Impact Moving Head Dot Matrix Other"
            Case 9
                result = "Impact Moving Head Fully Formed"
            Case 10
                result = "Impact Band"
            Case 11
                result = "Impact Other"
            Case 12
                result = "Inkjet Aqueous"
            Case 13
                result = "Inkjet Solid"
            Case 14
                result = "Inkjet Other"
            Case 15
                result = "Pen"
            Case 16
                result = "Thermal Transfer"
            Case 17
                result = "Thermal Sensitive"
            Case 18
                result = "Thermal Diffusion"
            Case 19
                result = "Thermal Other"
            Case 20
                result = "Electroerosion"
            Case 21
                result = "Electrostatic"
            Case 22
                result = "Photographic Microfiche"
            Case 23
                result = "Photographic Imagesetter"
            Case 24
                result = "Photographic Other"
            Case 25
                result = "Ion Deposition"
            Case 26
                result = "eBeam"
            Case 27
                result = "Typesetter"
        End Select

        ' Returns the text or "". For example, MarkingTechnology(4) returns "Electrophotographic
        ' Laser".
        Return result
    End Function

    ''' <summary>Converts the Paper Sizes Supported Code to Text</summary>
    ''' <param name="Value">The Paper Sizes Supported Code</param>
    Public Shared Function PaperSizesSupported(Value As String) As String
        ' Starts empty. A list with no non-empty pieces returns "" without ever entering the loop.
        Dim result As String = ""
        Dim items() As String
        Dim Counter As Int32
        Dim codeText As String

        ' Same list contract as Capabilities. Empty pieces are skipped, a null Value or a
        ' non-numeric piece throws, and the texts are joined with CRLF and no trailing break.
        items = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' One pass per non-empty piece. A trailing semicolon in "7;8;" adds no extra pass, so the
        ' result is two lines.
        For Counter = 0 To items.Length - 1
            ' Reset per piece so that an unmapped size code leaves a blank line rather than
            ' repeating the previous size.
            codeText = ""
            ' Codes 0 through 59 are mapped. 0 is "Unknown", 1 is "Other", and the named sizes
            ' begin at 2. For example, "22" gives "A4", while "60" gives an empty line.
            Select Case Convert.ToInt32(items(Counter))
                Case 0
                    codeText = "Unknown"
                Case 1
                    codeText = "Other"
                Case 2
                    codeText = "A"
                Case 3
                    codeText = "B"
                Case 4
                    codeText = "C"
                Case 5
                    codeText = "D"
                Case 6
                    codeText = "E"
                Case 7
                    codeText = "Letter"
                Case 8
                    codeText = "Legal"
                Case 9
                    codeText = "NA-10x13-Envelope"
                Case 10
                    codeText = "NA-9x12-Envelope"
                Case 11
                    codeText = "NA-Number-10-Envelope"
                Case 12
                    codeText = "NA-7x9-Envelope"
                Case 13
                    codeText = "NA-9x11-Envelope"
                Case 14
                    codeText = "NA-10x14-Envelope"
                Case 15
                    codeText = "NA-Number-9-Envelope"
                Case 16
                    codeText = "NA-6x9-Envelope"
                Case 17
                    codeText = "NA-10x15-Envelope"
                Case 18
                    codeText = "A0"
                Case 19
                    codeText = "A1"
                Case 20
                    codeText = "A2"
                Case 21
                    codeText = "A3"
                Case 22
                    codeText = "A4"
                Case 23
                    codeText = "A5"
                Case 24
                    codeText = "A6"
                Case 25
                    codeText = "A7"
                Case 26
                    codeText = "A8"
                Case 27
                    codeText = "A9A10"
                Case 28
                    codeText = "B0"
                Case 29
                    codeText = "B1"
                Case 30
                    codeText = "B2"
                Case 31
                    codeText = "B3"
                Case 32
                    codeText = "B4"
                Case 33
                    codeText = "B5"
                Case 34
                    codeText = "B6"
                Case 35
                    codeText = "B7"
                Case 36
                    codeText = "B8"
                Case 37
                    codeText = "B9"
                Case 38
                    codeText = "B10"
                Case 39
                    codeText = "C0"
                Case 40
                    codeText = "C1"
                Case 41
                    codeText = "C2"
                Case 42
                    codeText = "C3"
                Case 43
                    codeText = "C4"
                Case 44
                    codeText = "C5"
                Case 45
                    codeText = "C6"
                Case 46
                    codeText = "C7"
                Case 47
                    codeText = "C8"
                Case 48
                    codeText = "ISO-Designated"
                Case 49
                    codeText = "JIS B0"
                Case 50
                    codeText = "JIS B1"
                Case 51
                    codeText = "JIS B2"
                Case 52
                    codeText = "JIS B3"
                Case 53
                    codeText = "JIS B4"
                Case 54
                    codeText = "JIS B5"
                Case 55
                    codeText = "JIS B6"
                Case 56
                    codeText = "JIS B7"
                Case 57
                    codeText = "JIS B8"
                Case 58
                    codeText = "JIS B9"
                Case 59
                    codeText = "JIS B10"
            End Select
            ' The last size is appended without a break. "7;8" gives "Letter", CRLF, "Legal".
            If Counter = items.Length - 1 Then
                result &= codeText
            Else
                ' Every earlier size is followed by CRLF, even an empty one, so line N of the
                ' output corresponds to piece N of the input.
                result = result & codeText & vbCrLf
            End If
        Next Counter

        ' Returns the joined size names, or "" for an empty list.
        Return result
    End Function

    ''' <summary>Converts the Printer State Code to Text</summary>
    ''' <param name="Value">The Printer State Code</param>
    Public Shared Function PrinterState(Value As Int32) As String
        ' Codes run from 0 (Idle) to 25, and any other code returns the empty string. This
        ' numbering is unrelated to PrinterStatus and ExtendedPrinterStatus. For example, 4 is
        ' "Paper Jam" here but "Printing" in those two, so these cases must not be shared with them.
        Dim result As String = ""

        ' 0 maps to "Idle" here rather than falling through, so a zero code yields real text and
        ' only values outside 0 to 25 give the empty string.
        Select Case Value
            Case 0
                result = "Idle"
            Case 1
                result = "Paused"
            Case 2
                result = "Error"
            Case 3
                result = "Pending Deletion"
            Case 4
                result = "Paper Jam"
            Case 5
                result = "Paper Out"
            Case 6
                result = "Manual Feed"
            Case 7
                result = "Paper Problem"
            Case 8
                result = "Offline"
            Case 9
                result = "I/O Active"
            Case 10
                result = "Busy"
            Case 11
                result = "Printing"
            Case 12
                result = "Output Bin Full"
            Case 13
                result = "Not Available"
            Case 14
                result = "Waiting"
            Case 15
                result = "Processing"
            Case 16
                result = "Initialization"
            Case 17
                result = "Warming Up"
            Case 18
                result = "Toner Low"
            Case 19
                result = "No Toner"
            Case 20
                result = "Page Punt"
            Case 21
                result = "User Intervention Required"
            Case 22
                result = "Out of Memory"
            Case 23
                result = "Door Open"
            Case 24
                ' Keeps an underscore, unlike "Server Unknown" in ExtendedDetectedErrorState, so
                ' code that matches on the returned text must use the exact spelling of each
                ' function.
                result = "Server_Unknown"
            Case 25
                result = "Power Save"
        End Select

        ' Returns the state text or "". For example, PrinterState(11) returns "Printing".
        Return result
    End Function

    ''' <summary>Converts the Printer Status Code to Text</summary>
    ''' <param name="Value">The Printer Status Code</param>
    Public Shared Function PrinterStatus(Value As Int32) As String
        ' Codes 1 through 7 are mapped. 0 and anything above 7 return the empty string.
        Dim result As String = ""

        ' Same numbering as ExtendedPrinterStatus for 1 to 7. Codes 8 and above are only known
        ' there, so PrinterStatus(8) returns "" while the extended function returns "Paused".
        Select Case Value
            Case 1
                result = "Other"
            Case 2
                result = "Unknown"
            Case 3
                result = "Idle"
            Case 4
                result = "Printing"
            Case 5
                result = "Warming Up"
            ' Lower-case p here, while ExtendedPrinterStatus returns "Stopped Printing" for the
            ' same code, so an ordinal comparison of the two outputs treats them as different.
            Case 6
                result = "Stopped printing"
            Case 7
                result = "Offline"
        End Select

        ' Returns the status text or "". For example, PrinterStatus(3) returns "Idle".
        Return result
    End Function

End Class
