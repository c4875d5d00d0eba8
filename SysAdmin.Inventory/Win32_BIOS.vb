''' <summary>
''' Turns numeric codes describing BIOS features and software element states into display text,
''' using two shared lookup functions that keep no state and can be called in any order.
''' BIOSCharacteristics takes a semicolon-separated list of codes and returns one description per
''' code, joined with CRLF. SoftwareElementState maps a single integer. Neither function checks
''' ranges: a code that no Case lists yields empty text instead of an error, so a caller showing the
''' result must allow for blank text.
''' </summary>
Public Class Win32_BIOS
    ''' <summary>
    ''' Value has no declared type, so it is Object and the Split call below is bound at run time; a
    ''' value whose type has no matching Split throws then. Codes keep their input order and repeats
    ''' are kept, each giving its own line. Convert.ToInt32 accepts spaces around a number, so "7;
    ''' 9" parses like "7;9".
    ''' </summary>
    Public Shared Function BIOSCharacteristics(Value) As String
        Dim tmp As String = ""
        Dim items As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim out As String
        For i As Integer = 0 To items.Length - 1
            ' out is reset on each pass, so a code with no Case, such as 64 or -1, leaves an empty
            ' line instead of repeating the previous code's text.
            out = ""
            ' Split has dropped empty pieces, such as one from "" or a trailing ";". A
            ' non-numeric piece makes Convert.ToInt32 throw FormatException, and a number outside
            ' the Int32 range throws OverflowException.
            Select Case Convert.ToInt32(items(i))
                Case 0
                    out = "Reserved"
                Case 1
                    out = "Reserved"
                Case 2
                    out = "Unknown"
                Case 3
                    out = "BIOS Characteristics Not Supported"
                Case 4
                    out = "ISA is supported"
                Case 5
                    out = "MCA is supported"
                Case 6
                    out = "EISA is supported"
                Case 7
                    out = "PCI is supported"
                Case 8
                    out = "PC Card (PCMCIA) is supported"
                Case 9
                    out = "Plug and Play is supported"
                Case 10
                    out = "APM is supported"
                Case 11
                    out = "BIOS is Upgradable (Flash)"
                Case 12
                    out = "BIOS shadowing is allowed"
                Case 13
                    out = "VL-VESA is supported"
                Case 14
                    out = "ESCD support is available"
                Case 15
                    out = "Boot from CD is supported"
                Case 16
                    out = "Selectable Boot is supported"
                Case 17
                    out = "BIOS ROM is socketed"
                Case 18
                    out = "Boot From PC Card (PCMCIA) is supported"
                Case 19
                    out = "EDD (Enhanced Disk Drive) Specification is supported"
                Case 20
                    out = "Int 13h - Japanese Floppy for NEC 9800 1.2mb (3.5, 1k Bytes/Sector, 360 RPM) is supported"
                Case 21
                    out = "Int 13h - Japanese Floppy for Toshiba 1.2mb (3.5, 360 RPM) is supported"
                Case 22
                    out = "Int 13h - 5.25 / 360 KB Floppy Services are supported"
                Case 23
                    out = "Int 13h - 5.25 /1.2MB Floppy Services are supported"
                Case 24
                    out = "Int 13h - 3.5 / 720 KB Floppy Services are supported"
                Case 25
                    out = "Int 13h - 3.5 / 2.88 MB Floppy Services are supported"
                Case 26
                    out = "Int 5h, Print Screen Service is supported"
                Case 27
                    out = "Int 9h, 8042 Keyboard services are supported"
                Case 28
                    out = "Int 14h, Serial Services are supported"
                Case 29
                    out = "Int 17h, printer services are supported"
                Case 30
                    out = "Int 10h, CGA/Mono Video Services are supported"
                Case 31
                    out = "NEC PC-98"
                Case 32
                    out = "ACPI is supported"
                Case 33
                    out = "USB Legacy is supported"
                Case 34
                    out = "AGP is supported"
                Case 35
                    out = "I2O boot is supported"
                Case 36
                    out = "LS-120 boot is supported"
                Case 37
                    out = "ATAPI ZIP Drive boot is supported"
                Case 38
                    out = "1394 boot is supported"
                Case 39
                    out = "Smart Battery is supported"
                ' Codes 40 to 47 share one text and 48 to 63 share another, so 63 is the highest
                ' code with a description.
                Case 40, 41, 42, 43, 44, 45, 46, 47
                    out = "Reserved for BIOS vendor"
                Case 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63
                    out = "Reserved for system vendor"
            End Select
            ' The CRLF goes after every piece but the last. For "7;9" the result is "PCI is
            ' supported", CRLF, "Plug and Play is supported". For "7;99;9" the unlisted 99 adds an
            ' empty middle line, giving two CRLFs in a row. For "7;99" the result ends with the
            ' CRLF added after the first piece.
            If i = items.Length - 1 Then
                tmp = tmp & out
            Else
                tmp = tmp & out & vbCrLf
            End If
        Next
        ' When there are no pieces, the loop never runs and the empty string set at the start is
        ' returned.
        Return tmp
    End Function
    ''' <summary>
    ''' Maps one state code from 0 to 3 to its name. Any other value, including negatives, returns
    ''' an empty string because the Select has no Case Else.
    ''' </summary>
    Public Shared Function SoftwareElementState(Value As Integer) As String
        Dim tmp As String = ""
        Select Case Value
            Case 0
                tmp = "Deployable"
            Case 1
                tmp = "Installable"
            Case 2
                tmp = "Executable"
            Case 3
                tmp = "Running"
        End Select
        Return tmp
    End Function
End Class
