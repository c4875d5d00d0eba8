Public Class Win32_BIOS
    Public Shared Function BIOSCharacteristics(Value As Object) As String
        Dim result As String = ""
        Dim items As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        For index As Integer = 0 To items.Length - 1
            Dim temp As String = ""
            Dim previous As String = result
            result = ""
            Select Case Convert.ToInt32(items(index))
                Case 0 'Reserved
                    result = "Reserved"
                Case 1 'Reserved
                    result = "Reserved"
                Case 2 'Unknown
                    result = "Unknown"
                Case 3 'BIOS Characteristics Not Supported
                    result = "BIOS Characteristics Not Supported"
                Case 4 'ISA is supported
                    result = "ISA is supported"
                Case 5 'MCA is supported
                    result = "MCA is supported"
                Case 6 'EISA is supported
                    result = "EISA is supported"
                Case 7 'PCI is supported
                    result = "PCI is supported"
                Case 8 'PC Card (PCMCIA) is supported
                    result = "PC Card (PCMCIA) is supported"
                Case 9 'Plug And Play is supported
                    result = "Plug and Play is supported"
                Case 10 'APM is supported
                    result = "APM is supported"
                Case 11 'BIOS is Upgradeable (Flash)
                    result = "BIOS is Upgradable (Flash)"
                Case 12 'BIOS shadowing is allowed
                    result = "BIOS shadowing is allowed"
                Case 13 'VL-VESA is supported
                    result = "VL-VESA is supported"
                Case 14 'ESCD support is available
                    result = "ESCD support is available"
                Case 15 'Boot from CD is supported
                    result = "Boot from CD is supported"
                Case 16 'Selectable Boot is supported
                    result = "Selectable Boot is supported"
                Case 17 'BIOS ROM is socketed
                    result = "BIOS ROM is socketed"
                Case 18 'Boot From PC Card (PCMCIA) is supported
                    result = "Boot From PC Card (PCMCIA) is supported"
                Case 19 'EDD (Enhanced Disk Drive) Specification is supported
                    result = "EDD (Enhanced Disk Drive) Specification is supported"
                Case 20 'Int 13h - Japanese Floppy for NEC 9800 1.2mb (3.5, 1k Bytes/Sector, 360 RPM) is supported
                    result = "Int 13h - Japanese Floppy for NEC 9800 1.2mb (3.5, 1k Bytes/Sector, 360 RPM) is supported"
                Case 21 'Int 13h - Japanese Floppy for Toshiba 1.2mb (3.5, 360 RPM) is supported
                    result = "Int 13h - Japanese Floppy for Toshiba 1.2mb (3.5, 360 RPM) is supported"
                Case 22 'Int 13h - 5.25 / 360 KB Floppy Services are supported
                    result = "Int 13h - 5.25 / 360 KB Floppy Services are supported"
                Case 23 'Int 13h - 5.25 /1.2MB Floppy Services are supported
                    result = "Int 13h - 5.25 /1.2MB Floppy Services are supported"
                Case 24 'Int 13h - 3.5 / 720 KB Floppy Services are supported
                    result = "Int 13h - 3.5 / 720 KB Floppy Services are supported"
                Case 25 'Int 13h - 3.5 / 2.88 MB Floppy Services are supported
                    result = "Int 13h - 3.5 / 2.88 MB Floppy Services are supported"
                Case 26 'Int 5h, Print Screen Service is supported
                    result = "Int 5h, Print Screen Service is supported"
                Case 27 'Int 9h, 8042 Keyboard services are supported
                    result = "Int 9h, 8042 Keyboard services are supported"
                Case 28 'Int 14h, Serial Services are supported
                    result = "Int 14h, Serial Services are supported"
                Case 29 'Int 17h, printer services are supported
                    result = "Int 17h, printer services are supported"
                Case 30 'Int 10h, CGA/Mono Video Services are supported
                    result = "Int 10h, CGA/Mono Video Services are supported"
                Case 31 'NEC PC-98
                    result = "NEC PC-98"
                Case 32 'ACPI is supported
                    result = "ACPI is supported"
                Case 33 'USB Legacy is supported
                    result = "USB Legacy is supported"
                Case 34 'AGP is supported
                    result = "AGP is supported"
                Case 35 'I2O boot is supported
                    result = "I2O boot is supported"
                Case 36 'LS-120 boot is supported
                    result = "LS-120 boot is supported"
                Case 37 'ATAPI ZIP Drive boot is supported
                    result = "ATAPI ZIP Drive boot is supported"
                Case 38 '1394 boot is supported
                    result = "1394 boot is supported"
                Case 39 'Smart Battery is supported
                    result = "Smart Battery is supported"
                Case 40 To 47 'Reserved for BIOS vendor
                    result = "Reserved for BIOS vendor"
                Case 48 To 63 'Reserved for system vendor
                    result = "Reserved for system vendor"
            End Select
            temp = result
            result = previous
            If index = items.Length - 1 Then
                result = result & temp
            Else
                result = result & temp & vbNewLine
            End If
        Next
        Return result
    End Function

    Public Shared Function SoftwareElementState(Value As Integer) As String
        Dim result As String = ""
        Select Case Value
            Case 0
                result = "Deployable"
            Case 1
                result = "Installable"
            Case 2
                result = "Executable"
            Case 3
                result = "Running"
        End Select
        Return result
    End Function

End Class
