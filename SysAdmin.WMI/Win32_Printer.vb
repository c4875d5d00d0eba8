' Translates numeric codes into English labels for display, with one Shared function per printer
' property and no state kept between calls. Scalar functions take one Integer and return its
' label, or an empty string when no case matches. List functions take a semicolon-separated string
' of codes, translate each piece with their own table, and join the labels with CRLF, so a
' multi-valued property shows as several lines. No call order is required and each function stands
' alone. Several tables are identical but written out separately, so editing one label does not
' change the others.
Imports System.Management


''' <summary>
''' Holds only Shared functions and nothing reads instance data, so callers use the class name
''' directly and never need to construct it.
''' </summary>
Public Class Win32_Printer
 ''' <summary>
 ''' Maps a code from 1 to 17 to its label; for example 3 returns "Running or Full Power". Zero,
 ''' negative values and anything above 17 fall through the Select and return an empty string, so
 ''' callers should read "" as an unrecognised code rather than a label.
 ''' </summary>
 Public Shared Function Availability(ByVal Value As Integer) As String
  ' Starting from an empty string is what makes an unmatched code return "" instead of Nothing;
  ' every scalar function here relies on the same pattern.
  Dim ReturnValue As String = ""
  Select Case Value
   Case 1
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
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Accepts the codes as text, such as "2;3", and returns "Color Printing" and "Duplex Printing" on
 ''' two lines joined by CRLF. Its table of 0 to 21 is written out again in CurrentCapabilities and
 ''' DefaultCapabilities, so a label change must be made in all three.
 ''' </summary>
 Public Shared Function Capabilities(ByVal Value As String) As String
  Dim ReturnValue As String = ""
  Dim Items As String = ""
  ' RemoveEmptyEntries drops the empty pieces left by doubled or trailing separators, so "2;;3;"
  ' still yields two pieces. An empty Value yields no pieces, the loop never runs, and the
  ' function returns "". A Nothing Value fails here on the Split call before any translation.
  Dim pieces As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
  ' Each piece goes through Convert.ToInt32, which accepts surrounding spaces and a sign, so "2;
  ' 3" works. A piece that is not an integer, such as "x", throws FormatException and no partial
  ' result is returned.
  For i0 As Integer = 0 To pieces.Length - 1
   ' Reset on every pass so that a piece with no matching case contributes an empty label instead
   ' of repeating the label of the previous piece.
   ReturnValue = ""
   Select Convert.ToInt32(pieces(i0))
    Case 0
     ReturnValue = "Unknown"
    Case 1
     ReturnValue = "Other"
    Case 2
     ReturnValue = "Color Printing"
    Case 3
     ReturnValue = "Duplex Printing"
    Case 4
     ReturnValue = "Copies"
    Case 5
     ReturnValue = "Collation"
    Case 6
     ReturnValue = "Stapling"
    Case 7
     ReturnValue = "Transparency Printing"
    Case 8
     ReturnValue = "Punch"
    Case 9
     ReturnValue = "Cover"
    Case 10
     ReturnValue = "Bind"
    Case 11
     ReturnValue = "Black and White Printing"
    Case 12
     ReturnValue = "One-Sided"
    Case 13
     ReturnValue = "Two-Sided Long Edge"
    Case 14
     ReturnValue = "Two-Sided Short Edge"
    Case 15
     ReturnValue = "Portrait"
    Case 16
     ReturnValue = "Landscape"
    Case 17
     ReturnValue = "Reverse Portrait"
    Case 18
     ReturnValue = "Reverse Landscape"
    Case 19
     ReturnValue = "Quality High"
    Case 20
     ReturnValue = "Quality Normal"
    Case 21
     ReturnValue = "Quality Low"
   End Select
   ' The separator is added only after pieces other than the last, so the result has no trailing
   ' CRLF: "2;3" builds "Color Printing" & vbCrLf & "Duplex Printing". An unknown code in the
   ' middle still gets its separator, so "2;99;3" produces an empty middle line.
   If i0 = pieces.Length - 1 Then Items += ReturnValue Else Items += ReturnValue & vbCrLf
  Next 'i0
  ' Returns the joined text; ReturnValue at this point holds only the label of the last piece.
  Return Items
 End Function
 ''' <summary>
 ''' Covers codes 0 to 31. Code 0 is the only one that reports a working device; every other matched
 ''' code describes a problem, and codes above 31 return "".
 ''' </summary>
 Public Shared Function ConfigManagerErrorCode(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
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
    ReturnValue = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
   Case 22
    ReturnValue = "Device is disabled"
   Case 23
    ReturnValue = "System failure. If changing the device driver is ineffective, see the hardware documentation"
   Case 24
    ReturnValue = "Device is not present, not working properly, or does not have all of its drivers installed"
   Case 25
    ReturnValue = "Windows is still setting up the device"
   ' Codes 25 and 26 return the same text, so a caller that needs to tell them apart must compare
   ' the numeric code, not the returned label.
   Case 26
    ReturnValue = "Windows is still setting up the device"
   Case 27
    ReturnValue = "Device does not have valid log configuration"
   Case 28
    ReturnValue = "Device drivers are not installed"
   Case 29
    ReturnValue = "Device is disabled. The device firmware did not provide the required resources"
   Case 30
    ReturnValue = "Device is using an IRQ resource that another device is using"
   Case 31
    ReturnValue = "Device is not working properly. Windows cannot load the required device drivers"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Translates one code from 0 to 7. It takes a single Integer, unlike the list functions, so a
 ''' caller holding several codes must call it once per code and join the results itself.
 ''' </summary>
 Public Shared Function PowerManagementCapabilities(ByVal Value As Integer) As String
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
 ''' <summary>
 ''' Codes 1 to 5 only; 0 and other values return "". Its "Enabled" and "Disabled" for 3 and 4 are
 ''' separate from the same words that PowerManagementCapabilities returns for 3 and 2.
 ''' </summary>
 Public Shared Function StatusInfo(ByVal Value As Integer) As String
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
 ''' <summary>
 ''' Uses the same parsing, table and joining as Capabilities, so "12;15" returns "One-Sided" and
 ''' "Portrait" on two lines.
 ''' </summary>
 Public Shared Function CurrentCapabilities(ByVal Value As String) As String
  Dim ReturnValue As String = ""
  Dim Items As String = ""
  ' Follows the same splitting rules as Capabilities: empty pieces are dropped and an empty Value
  ' returns "".
  Dim pieces As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
  For i0 As Integer = 0 To pieces.Length - 1
   ' The per-piece reset keeps an unmatched code from inheriting the previous label.
   ReturnValue = ""
   Select Convert.ToInt32(pieces(i0))
    Case 0
     ReturnValue = "Unknown"
    Case 1
     ReturnValue = "Other"
    Case 2
     ReturnValue = "Color Printing"
    Case 3
     ReturnValue = "Duplex Printing"
    Case 4
     ReturnValue = "Copies"
    Case 5
     ReturnValue = "Collation"
    Case 6
     ReturnValue = "Stapling"
    Case 7
     ReturnValue = "Transparency Printing"
    Case 8
     ReturnValue = "Punch"
    Case 9
     ReturnValue = "Cover"
    Case 10
     ReturnValue = "Bind"
    Case 11
     ReturnValue = "Black and White Printing"
    Case 12
     ReturnValue = "One-Sided"
    Case 13
     ReturnValue = "Two-Sided Long Edge"
    Case 14
     ReturnValue = "Two-Sided Short Edge"
    Case 15
     ReturnValue = "Portrait"
    Case 16
     ReturnValue = "Landscape"
    Case 17
     ReturnValue = "Reverse Portrait"
    Case 18
     ReturnValue = "Reverse Landscape"
    Case 19
     ReturnValue = "Quality High"
    Case 20
     ReturnValue = "Quality Normal"
    Case 21
     ReturnValue = "Quality Low"
   End Select
   ' No CRLF follows the last label, so a single code such as "19" returns just "Quality High".
   If i0 = pieces.Length - 1 Then Items += ReturnValue Else Items += ReturnValue & vbCrLf
  Next 'i0
  Return Items
 End Function
 ''' <summary>
 ''' Language table from 1 to 50, where 3 returns "PCL" and 50 returns "PCLXL". The same table is
 ''' repeated in DefaultLanguage and LanguagesSupported, and 0 has no case, so it returns "".
 ''' </summary>
 Public Shared Function CurrentLanguage(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "Unknown"
   Case 3
    ReturnValue = "PCL"
   Case 4
    ReturnValue = "HPGL"
   Case 5
    ReturnValue = "PJL"
   Case 6
    ReturnValue = "PS"
   Case 7
    ReturnValue = "PSPrinter"
   Case 8
    ReturnValue = "IPDS"
   Case 9
    ReturnValue = "PPDS"
   Case 10
    ReturnValue = "EscapeP"
   Case 11
    ReturnValue = "Epson"
   Case 12
    ReturnValue = "DDIF"
   Case 13
    ReturnValue = "Interpress"
   Case 14
    ReturnValue = "ISO6429"
   Case 15
    ReturnValue = "LineData"
   Case 16
    ReturnValue = "DODCA"
   Case 17
    ReturnValue = "REGIS"
   Case 18
    ReturnValue = "SCS"
   Case 19
    ReturnValue = "SPDL"
   Case 20
    ReturnValue = "TEK4014"
   Case 21
    ReturnValue = "PDS"
   Case 22
    ReturnValue = "IGP"
   Case 23
    ReturnValue = "CodeV"
   Case 24
    ReturnValue = "DSCDSE"
   Case 25
    ReturnValue = "WPS"
   Case 26
    ReturnValue = "LN03"
   Case 27
    ReturnValue = "CCITT"
   Case 28
    ReturnValue = "QUIC"
   Case 29
    ReturnValue = "CPAP"
   Case 30
    ReturnValue = "DecPPL"
   Case 31
    ReturnValue = "SimpleText"
   Case 32
    ReturnValue = "NPAP"
   Case 33
    ReturnValue = "DOC"
   Case 34
    ReturnValue = "imPress"
   Case 35
    ReturnValue = "Pinwriter"
   Case 36
    ReturnValue = "NPDL"
   Case 37
    ReturnValue = "NEC201PL"
   Case 38
    ReturnValue = "Automatic"
   Case 39
    ReturnValue = "Pages"
   Case 40
    ReturnValue = "LIPS"
   Case 41
    ReturnValue = "TIFF"
   Case 42
    ReturnValue = "Diagnostic"
   Case 43
    ReturnValue = "CaPSL"
   Case 44
    ReturnValue = "EXCL"
   Case 45
    ReturnValue = "LCDS"
   Case 46
    ReturnValue = "XES"
   Case 47
    ReturnValue = "MIME"
   Case 48
    ReturnValue = "XPS"
   Case 49
    ReturnValue = "HPGL2"
   Case 50
    ReturnValue = "PCLXL"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Third copy of the capabilities table. "0" returns "Unknown", which is a real label, whereas a
 ''' code with no case, such as 22, gives an empty line.
 ''' </summary>
 Public Shared Function DefaultCapabilities(ByVal Value As String) As String
  Dim ReturnValue As String = ""
  Dim Items As String = ""
  ' A piece that is not an integer throws from Convert.ToInt32 inside the loop, so the whole call
  ' fails rather than skipping that piece.
  Dim pieces As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
  For i0 As Integer = 0 To pieces.Length - 1
   ReturnValue = ""
   Select Convert.ToInt32(pieces(i0))
    Case 0
     ReturnValue = "Unknown"
    Case 1
     ReturnValue = "Other"
    Case 2
     ReturnValue = "Color Printing"
    Case 3
     ReturnValue = "Duplex Printing"
    Case 4
     ReturnValue = "Copies"
    Case 5
     ReturnValue = "Collation"
    Case 6
     ReturnValue = "Stapling"
    Case 7
     ReturnValue = "Transparency Printing"
    Case 8
     ReturnValue = "Punch"
    Case 9
     ReturnValue = "Cover"
    Case 10
     ReturnValue = "Bind"
    Case 11
     ReturnValue = "Black and White Printing"
    Case 12
     ReturnValue = "One-Sided"
    Case 13
     ReturnValue = "Two-Sided Long Edge"
    Case 14
     ReturnValue = "Two-Sided Short Edge"
    Case 15
     ReturnValue = "Portrait"
    Case 16
     ReturnValue = "Landscape"
    Case 17
     ReturnValue = "Reverse Portrait"
    Case 18
     ReturnValue = "Reverse Landscape"
    Case 19
     ReturnValue = "Quality High"
    Case 20
     ReturnValue = "Quality Normal"
    Case 21
     ReturnValue = "Quality Low"
   End Select
   ' Separators go only between labels, so a one-code list contains no CRLF at all.
   If i0 = pieces.Length - 1 Then Items += ReturnValue Else Items += ReturnValue & vbCrLf
  Next 'i0
  Return Items
 End Function
 ''' <summary>
 ''' Same 1 to 50 table as CurrentLanguage, taking one code rather than a list; for example 6
 ''' returns "PS".
 ''' </summary>
 Public Shared Function DefaultLanguage(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "Unknown"
   Case 3
    ReturnValue = "PCL"
   Case 4
    ReturnValue = "HPGL"
   Case 5
    ReturnValue = "PJL"
   Case 6
    ReturnValue = "PS"
   Case 7
    ReturnValue = "PSPrinter"
   Case 8
    ReturnValue = "IPDS"
   Case 9
    ReturnValue = "PPDS"
   Case 10
    ReturnValue = "EscapeP"
   Case 11
    ReturnValue = "Epson"
   Case 12
    ReturnValue = "DDIF"
   Case 13
    ReturnValue = "Interpress"
   Case 14
    ReturnValue = "ISO6429"
   Case 15
    ReturnValue = "LineData"
   Case 16
    ReturnValue = "DODCA"
   Case 17
    ReturnValue = "REGIS"
   Case 18
    ReturnValue = "SCS"
   Case 19
    ReturnValue = "SPDL"
   Case 20
    ReturnValue = "TEK4014"
   Case 21
    ReturnValue = "PDS"
   Case 22
    ReturnValue = "IGP"
   Case 23
    ReturnValue = "CodeV"
   Case 24
    ReturnValue = "DSCDSE"
   Case 25
    ReturnValue = "WPS"
   Case 26
    ReturnValue = "LN03"
   Case 27
    ReturnValue = "CCITT"
   Case 28
    ReturnValue = "QUIC"
   Case 29
    ReturnValue = "CPAP"
   Case 30
    ReturnValue = "DecPPL"
   Case 31
    ReturnValue = "SimpleText"
   Case 32
    ReturnValue = "NPAP"
   Case 33
    ReturnValue = "DOC"
   Case 34
    ReturnValue = "imPress"
   Case 35
    ReturnValue = "Pinwriter"
   Case 36
    ReturnValue = "NPDL"
   Case 37
    ReturnValue = "NEC201PL"
   Case 38
    ReturnValue = "Automatic"
   Case 39
    ReturnValue = "Pages"
   Case 40
    ReturnValue = "LIPS"
   Case 41
    ReturnValue = "TIFF"
   Case 42
    ReturnValue = "Diagnostic"
   Case 43
    ReturnValue = "CaPSL"
   Case 44
    ReturnValue = "EXCL"
   Case 45
    ReturnValue = "LCDS"
   Case 46
    ReturnValue = "XES"
   Case 47
    ReturnValue = "MIME"
   Case 48
    ReturnValue = "XPS"
   Case 49
    ReturnValue = "HPGL2"
   Case 50
    ReturnValue = "PCLXL"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Codes 0 to 11. Up to 8 this matches ExtendedDetectedErrorState, but from 9 the two tables
 ''' diverge, so each code must go to the function for the property it came from.
 ''' </summary>
 Public Shared Function DetectedErrorState(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 0
    ReturnValue = "Unknown"
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "No Error"
   Case 3
    ReturnValue = "Low Paper"
   Case 4
    ReturnValue = "No Paper"
   Case 5
    ReturnValue = "Low Toner"
   Case 6
    ReturnValue = "No Toner"
   Case 7
    ReturnValue = "Door Open"
   Case 8
    ReturnValue = "Jammed"
   ' Here 9 is "Offline" and 10 is "Service Requested"; in ExtendedDetectedErrorState 9 is
   ' "Service Requested" and no code returns "Offline".
   Case 9
    ReturnValue = "Offline"
   Case 10
    ReturnValue = "Service Requested"
   Case 11
    ReturnValue = "Output Bin Full"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Codes 0 to 15. Codes 11 to 15 add labels with no counterpart in DetectedErrorState; for example
 ''' 14 returns "Out of Memory".
 ''' </summary>
 Public Shared Function ExtendedDetectedErrorState(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 0
    ReturnValue = "Unknown"
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "No Error"
   Case 3
    ReturnValue = "Low Paper"
   Case 4
    ReturnValue = "No Paper"
   Case 5
    ReturnValue = "Low Toner"
   Case 6
    ReturnValue = "No Toner"
   Case 7
    ReturnValue = "Door Open"
   Case 8
    ReturnValue = "Jammed"
   Case 9
    ReturnValue = "Service Requested"
   Case 10
    ReturnValue = "Output Bin Full"
   Case 11
    ReturnValue = "Paper Problem"
   Case 12
    ReturnValue = "Cannot Print Page"
   Case 13
    ReturnValue = "User Intervention Required"
   Case 14
    ReturnValue = "Out of Memory"
   Case 15
    ReturnValue = "Server Unknown"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Codes 1 to 18. Codes 1 to 7 return the same labels as PrinterStatus, apart from the capital P
 ''' in "Stopped Printing"; codes 8 to 18 are translated only here.
 ''' </summary>
 Public Shared Function ExtendedPrinterStatus(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "Unknown"
   Case 3
    ReturnValue = "Idle"
   Case 4
    ReturnValue = "Printing"
   Case 5
    ReturnValue = "Warming Up"
   Case 6
    ReturnValue = "Stopped Printing"
   Case 7
    ReturnValue = "Offline"
   Case 8
    ReturnValue = "Paused"
   Case 9
    ReturnValue = "Error"
   Case 10
    ReturnValue = "Busy"
   Case 11
    ReturnValue = "Not Available"
   Case 12
    ReturnValue = "Waiting"
   Case 13
    ReturnValue = "Processing"
   Case 14
    ReturnValue = "Initialization"
   Case 15
    ReturnValue = "Power Save"
   Case 16
    ReturnValue = "Pending Deletion"
   Case 17
    ReturnValue = "I/O Active"
   Case 18
    ReturnValue = "Manual Feed"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' List form of the language table: "3;6" returns "PCL" and "PS" on separate lines. Unlike the
 ''' capabilities lists, 0 has no case here, so "0" produces an empty line.
 ''' </summary>
 Public Shared Function LanguagesSupported(ByVal Value As String) As String
  Dim ReturnValue As String = ""
  Dim Items As String = ""
  ' An empty or all-separator Value such as ";;" leaves no pieces and returns "".
  Dim pieces As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
  For i0 As Integer = 0 To pieces.Length - 1
   ' Reset per piece so that an unmatched code yields an empty line, not the previous language.
   ReturnValue = ""
   Select Convert.ToInt32(pieces(i0))
    Case 1
     ReturnValue = "Other"
    Case 2
     ReturnValue = "Unknown"
    Case 3
     ReturnValue = "PCL"
    Case 4
     ReturnValue = "HPGL"
    Case 5
     ReturnValue = "PJL"
    Case 6
     ReturnValue = "PS"
    Case 7
     ReturnValue = "PSPrinter"
    Case 8
     ReturnValue = "IPDS"
    Case 9
     ReturnValue = "PPDS"
    Case 10
     ReturnValue = "EscapeP"
    Case 11
     ReturnValue = "Epson"
    Case 12
     ReturnValue = "DDIF"
    Case 13
     ReturnValue = "Interpress"
    Case 14
     ReturnValue = "ISO6429"
    Case 15
     ReturnValue = "LineData"
    Case 16
     ReturnValue = "DODCA"
    Case 17
     ReturnValue = "REGIS"
    Case 18
     ReturnValue = "SCS"
    Case 19
     ReturnValue = "SPDL"
    Case 20
     ReturnValue = "TEK4014"
    Case 21
     ReturnValue = "PDS"
    Case 22
     ReturnValue = "IGP"
    Case 23
     ReturnValue = "CodeV"
    Case 24
     ReturnValue = "DSCDSE"
    Case 25
     ReturnValue = "WPS"
    Case 26
     ReturnValue = "LN03"
    Case 27
     ReturnValue = "CCITT"
    Case 28
     ReturnValue = "QUIC"
    Case 29
     ReturnValue = "CPAP"
    Case 30
     ReturnValue = "DecPPL"
    Case 31
     ReturnValue = "SimpleText"
    Case 32
     ReturnValue = "NPAP"
    Case 33
     ReturnValue = "DOC"
    Case 34
     ReturnValue = "imPress"
    Case 35
     ReturnValue = "Pinwriter"
    Case 36
     ReturnValue = "NPDL"
    Case 37
     ReturnValue = "NEC201PL"
    Case 38
     ReturnValue = "Automatic"
    Case 39
     ReturnValue = "Pages"
    Case 40
     ReturnValue = "LIPS"
    Case 41
     ReturnValue = "TIFF"
    Case 42
     ReturnValue = "Diagnostic"
    Case 43
     ReturnValue = "CaPSL"
    Case 44
     ReturnValue = "EXCL"
    Case 45
     ReturnValue = "LCDS"
    Case 46
     ReturnValue = "XES"
    Case 47
     ReturnValue = "MIME"
    Case 48
     ReturnValue = "XPS"
    Case 49
     ReturnValue = "HPGL2"
    Case 50
     ReturnValue = "PCLXL"
   End Select
   ' The last label is appended without CRLF, matching the other list functions.
   If i0 = pieces.Length - 1 Then Items += ReturnValue Else Items += ReturnValue & vbCrLf
  Next 'i0
  Return Items
 End Function
 ''' <summary>
 ''' Maps a single code from 1 to 27; for example 4 returns "Electrophotographic Laser" and 27
 ''' returns "Typesetter". Other values return "".
 ''' </summary>
 Public Shared Function MarkingTechnology(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "Unknown"
   Case 3
    ReturnValue = "Electrophotographic LED"
   Case 4
    ReturnValue = "Electrophotographic Laser"
   Case 5
    ReturnValue = "Electrophotographic Other"
   Case 6
    ReturnValue = "Impact Moving Head Dot Matrix 9pin"
   Case 7
    ReturnValue = "Impact Moving Head Dot Matrix 24pin"
   Case 8
    ReturnValue = "Impact Moving Head Dot Matrix Other"
   Case 9
    ReturnValue = "Impact Moving Head Fully Formed"
   Case 10
    ReturnValue = "Impact Band"
   Case 11
    ReturnValue = "Impact Other"
   Case 12
    ReturnValue = "Inkjet Aqueous"
   Case 13
    ReturnValue = "Inkjet Solid"
   Case 14
    ReturnValue = "Inkjet Other"
   Case 15
    ReturnValue = "Pen"
   Case 16
    ReturnValue = "Thermal Transfer"
   Case 17
    ReturnValue = "Thermal Sensitive"
   Case 18
    ReturnValue = "Thermal Diffusion"
   Case 19
    ReturnValue = "Thermal Other"
   Case 20
    ReturnValue = "Electroerosion"
   Case 21
    ReturnValue = "Electrostatic"
   Case 22
    ReturnValue = "Photographic Microfiche"
   Case 23
    ReturnValue = "Photographic Imagesetter"
   Case 24
    ReturnValue = "Photographic Other"
   Case 25
    ReturnValue = "Ion Deposition"
   Case 26
    ReturnValue = "eBeam"
   Case 27
    ReturnValue = "Typesetter"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Largest list table, covering 0 to 59: "7;22" returns "Letter" then "A4". Codes 2 to 6 return
 ''' the single letters "A" to "E", which are distinct from the sizes "A0" to "A8" at 18 to 26.
 ''' </summary>
 Public Shared Function PaperSizesSupported(ByVal Value As String) As String
  Dim ReturnValue As String = ""
  Dim Items As String = ""
  ' Uses the same semicolon split with empty entries removed, so trailing separators add no blank
  ' lines.
  Dim pieces As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
  For i0 As Integer = 0 To pieces.Length - 1
   ' Reset so that a code above 59 gives an empty line instead of the previous size.
   ReturnValue = ""
   Select Convert.ToInt32(pieces(i0))
    Case 0
     ReturnValue = "Unknown"
    Case 1
     ReturnValue = "Other"
    Case 2
     ReturnValue = "A"
    Case 3
     ReturnValue = "B"
    Case 4
     ReturnValue = "C"
    Case 5
     ReturnValue = "D"
    Case 6
     ReturnValue = "E"
    Case 7
     ReturnValue = "Letter"
    Case 8
     ReturnValue = "Legal"
    Case 9
     ReturnValue = "NA-10x13-Envelope"
    Case 10
     ReturnValue = "NA-9x12-Envelope"
    Case 11
     ReturnValue = "NA-Number-10-Envelope"
    Case 12
     ReturnValue = "NA-7x9-Envelope"
    Case 13
     ReturnValue = "NA-9x11-Envelope"
    Case 14
     ReturnValue = "NA-10x14-Envelope"
    Case 15
     ReturnValue = "NA-Number-9-Envelope"
    Case 16
     ReturnValue = "NA-6x9-Envelope"
    Case 17
     ReturnValue = "NA-10x15-Envelope"
    Case 18
     ReturnValue = "A0"
    Case 19
     ReturnValue = "A1"
    Case 20
     ReturnValue = "A2"
    Case 21
     ReturnValue = "A3"
    Case 22
     ReturnValue = "A4"
    Case 23
     ReturnValue = "A5"
    Case 24
     ReturnValue = "A6"
    Case 25
     ReturnValue = "A7"
    Case 26
     ReturnValue = "A8"
    Case 27
     ReturnValue = "A9A10"
    Case 28
     ReturnValue = "B0"
    Case 29
     ReturnValue = "B1"
    Case 30
     ReturnValue = "B2"
    Case 31
     ReturnValue = "B3"
    Case 32
     ReturnValue = "B4"
    Case 33
     ReturnValue = "B5"
    Case 34
     ReturnValue = "B6"
    Case 35
     ReturnValue = "B7"
    Case 36
     ReturnValue = "B8"
    Case 37
     ReturnValue = "B9"
    Case 38
     ReturnValue = "B10"
    Case 39
     ReturnValue = "C0"
    Case 40
     ReturnValue = "C1"
    Case 41
     ReturnValue = "C2"
    Case 42
     ReturnValue = "C3"
    Case 43
     ReturnValue = "C4"
    Case 44
     ReturnValue = "C5"
    Case 45
     ReturnValue = "C6"
    Case 46
     ReturnValue = "C7"
    Case 47
     ReturnValue = "C8"
    Case 48
     ReturnValue = "ISO-Designated"
    Case 49
     ReturnValue = "JIS B0"
    Case 50
     ReturnValue = "JIS B1"
    Case 51
     ReturnValue = "JIS B2"
    Case 52
     ReturnValue = "JIS B3"
    Case 53
     ReturnValue = "JIS B4"
    Case 54
     ReturnValue = "JIS B5"
    Case 55
     ReturnValue = "JIS B6"
    Case 56
     ReturnValue = "JIS B7"
    Case 57
     ReturnValue = "JIS B8"
    Case 58
     ReturnValue = "JIS B9"
    Case 59
     ReturnValue = "JIS B10"
   End Select
   ' Separators go only between labels; "22" alone returns "A4" with no CRLF.
   If i0 = pieces.Length - 1 Then Items += ReturnValue Else Items += ReturnValue & vbCrLf
  Next 'i0
  Return Items
 End Function
 ''' <summary>
 ''' Codes start at 0, where 0 is "Idle"; in PrinterStatus and ExtendedPrinterStatus "Idle" is 3, so
 ''' a code from one property cannot be passed to another property's function.
 ''' </summary>
 Public Shared Function PrinterState(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 0
    ReturnValue = "Idle"
   Case 1
    ReturnValue = "Paused"
   Case 2
    ReturnValue = "Error"
   Case 3
    ReturnValue = "Pending Deletion"
   Case 4
    ReturnValue = "Paper Jam"
   Case 5
    ReturnValue = "Paper Out"
   Case 6
    ReturnValue = "Manual Feed"
   Case 7
    ReturnValue = "Paper Problem"
   Case 8
    ReturnValue = "Offline"
   Case 9
    ReturnValue = "I/O Active"
   Case 10
    ReturnValue = "Busy"
   Case 11
    ReturnValue = "Printing"
   Case 12
    ReturnValue = "Output Bin Full"
   Case 13
    ReturnValue = "Not Available"
   Case 14
    ReturnValue = "Waiting"
   Case 15
    ReturnValue = "Processing"
   Case 16
    ReturnValue = "Initialization"
   Case 17
    ReturnValue = "Warming Up"
   Case 18
    ReturnValue = "Toner Low"
   Case 19
    ReturnValue = "No Toner"
   Case 20
    ReturnValue = "Page Punt"
   Case 21
    ReturnValue = "User Intervention Required"
   Case 22
    ReturnValue = "Out of Memory"
   Case 23
    ReturnValue = "Door Open"
   Case 24
    ' This label is written with an underscore, while ExtendedDetectedErrorState returns "Server
    ' Unknown" with a space, so string comparisons across the two functions will not match.
    ReturnValue = "Server_Unknown"
   Case 25
    ReturnValue = "Power Save"
  End Select
  Return ReturnValue
 End Function
 ''' <summary>
 ''' Codes 1 to 7 only. Codes 8 and above, which ExtendedPrinterStatus translates, return "" here.
 ''' </summary>
 Public Shared Function PrinterStatus(ByVal Value As Integer) As String
  Dim ReturnValue As String = ""
  Select Case Value
   Case 1
    ReturnValue = "Other"
   Case 2
    ReturnValue = "Unknown"
   Case 3
    ReturnValue = "Idle"
   Case 4
    ReturnValue = "Printing"
   Case 5
    ReturnValue = "Warming Up"
   Case 6
    ReturnValue = "Stopped printing"
   Case 7
    ReturnValue = "Offline"
  End Select
  Return ReturnValue
 End Function
End Class
