''' <summary>
''' Turns numeric status and property codes into English display text, with one class per group of
''' properties and each function a fixed Select Case table over one property. Every function is
''' Shared and keeps no state, so calls can happen in any order and need no setup. Lookups that take
''' a single Int32 return the label for that code, or an empty string when the code is not listed.
''' The Capabilities functions instead take a ";"-joined list of codes, translate each piece with
''' the same kind of table and join the labels with line breaks. The device tables are repeated word
''' for word in each class, so an edit to one copy leaves the others unchanged.
''' </summary>
Public Class Win32_Keyboard
    ''' <summary>
    ''' Maps an availability code to its label. Only 1 through 17 are listed, so 0, negative numbers
    ''' and anything above 17 fall through and come back as an empty string.
    ''' </summary>
    Public Shared Function Availability(ByVal Value As Int32) As String
        'Description: Availability and status of the device.

        Dim VReturn As String = ""
        ' There is no Case Else, so an unlisted code leaves VReturn at its initial empty string
        ' instead of raising an error, and a caller that displays the result shows a blank.
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Running or Full Power"

            Case 4
                VReturn = "Warning"

            Case 5
                VReturn = "In Test"

            Case 6
                VReturn = "Not Applicable"

            Case 7
                VReturn = "Power Off"

            Case 8
                VReturn = "Off Line"

            Case 9
                VReturn = "Off Duty"

            Case 10
                VReturn = "Degraded"

            Case 11
                VReturn = "Not Installed"

            Case 12
                VReturn = "Install Error"

            Case 13
                ' Codes 13, 14, 15 and 17 are the power-save states, while 16 is a power cycle and
                ' sits between them in the numbering.
                VReturn = "Power Save - Unknown"

            Case 14
                VReturn = "Power Save - Low Power Mode"

            Case 15
                VReturn = "Power Save - Standby"

            Case 16
                VReturn = "Power Cycle"

            Case 17
                VReturn = "Power Save - Warning"

        End Select

        ' Example: Availability(3) returns "Running or Full Power", while Availability(18) returns
        ' an empty string because no case matched.
        Return VReturn
    End Function

    ''' <summary>
    ''' Splits the input on semicolons and builds one output line per non-empty piece, in input
    ''' order, by looking each code up in a table of 0 through 12. Duplicates are kept, so "4;4"
    ''' yields the "Supports Writing" line twice.
    ''' </summary>
    Public Shared Function Capabilities(ByVal Value As String) As String
        'Description: Array of the specific capabilities of the logical device.

        Dim VReturn As String = ""
        ' Split drops empty pieces, so an empty string gives an empty result. A Nothing
        ' argument throws NullReferenceException here, before any lookup.
        Dim items() As String = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)

        ' When the input is empty or holds only separators, items has length 0, the loop body
        ' never runs and the function returns an empty string.
        For Index As Integer = 0 To items.Length - 1
            ' codeText is reset on every pass, so a code outside 0 to 12 adds an empty line
            ' instead of repeating the previous element's label.
            Dim codeText As String = ""
            ' Each piece must be a whole decimal number within Int32 range. Text like "x"
            ' throws FormatException, and a value past Int32 throws OverflowException. Nothing is
            ' caught here, so the exception reaches the caller.
            Select Case Convert.ToInt32(items(Index))
                ' A piece such as " 7" still parses because surrounding white space is accepted,
                ' and "-1" parses to a number that matches no case, so it yields an empty line.
                Case 0
                    codeText = "Unknown"

                Case 1
                    codeText = "Other"

                Case 2
                    codeText = "Sequential Access"

                Case 3
                    codeText = "Random Access"

                Case 4
                    codeText = "Supports Writing"

                Case 5
                    codeText = "Encryption"

                Case 6
                    codeText = "Compression"

                Case 7
                    codeText = "Supports Removable Media"

                Case 8
                    codeText = "Manual Cleaning"

                Case 9
                    codeText = "Automatic Cleaning"

                Case 10
                    codeText = "SMART Notification"

                Case 11
                    codeText = "Supports Dual-Sided Media"

                Case 12
                    codeText = "Ejection Prior to Drive Dismount Not Required"

            End Select
            ' The separator goes only between elements: for "4;7" the first pass appends "Supports
            ' Writing" plus vbNewLine, and the last pass appends "Supports Removable Media" with
            ' nothing after it.
            If Index = items.Length - 1 Then
                VReturn &= codeText
            Else
                ' vbNewLine is a carriage return followed by a line feed, so a caller that splits
                ' the result back into lines should split on that pair.
                VReturn &= codeText & vbNewLine
            End If
        Next Index

        ' Example: "3;;99" splits to {"3","99"} because the empty piece is dropped, and the result
        ' is "Random Access", then vbNewLine, then an empty last line for the unlisted 99.
        Return VReturn
    End Function

    ''' <summary>
    ''' Covers codes 0 through 31. Code 0 is the only one whose text reports a working device, and
    ''' any code below 0 or above 31 returns an empty string.
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(ByVal Value As Int32) As String
        'Description: Win32 Configuration Manager error code.

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Device is working properly"

            Case 1
                VReturn = "Device is not configured correctly"

            Case 2
                VReturn = "Windows cannot load the driver for this device"

            Case 3
                VReturn = "Driver for this device might be corrupted, or the system may be low on memory or other resources"

            Case 4
                VReturn = "Device is not working properly. One of its drivers or the registry might be corrupted"

            Case 5
                VReturn = "Driver for the device requires a resource that Windows cannot manage"

            Case 6
                VReturn = "Boot configuration for the device conflicts with other devices"

            Case 7
                VReturn = "Cannot filter"

            Case 8
                VReturn = "Driver loader for the device is missing"

            Case 9
                VReturn = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"

            Case 10
                VReturn = "Device cannot start"

            Case 11
                VReturn = "Device failed"

            Case 12
                VReturn = "Device cannot find enough free resources to use"

            Case 13
                VReturn = "Windows cannot verify the device's resources"

            Case 14
                VReturn = "Device cannot work properly until the computer is restarted"

            Case 15
                VReturn = "Device is not working properly due to a possible re-enumeration problem"

            Case 16
                VReturn = "Windows cannot identify all of the resources that the device uses"

            Case 17
                VReturn = "Device is requesting an unknown resource type"

            Case 18
                VReturn = "Device drivers must be reinstalled"

            Case 19
                VReturn = "Failure using the VxD loader"

            Case 20
                VReturn = "Registry might be corrupted"

            Case 21
                VReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"

            Case 22
                ' Code 22 gives the short disabled text, while 29 gives a longer disabled text
                ' that names the firmware, so callers that test for the word "disabled" match
                ' both.
                VReturn = "Device is disabled"

            Case 23
                VReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation"

            Case 24
                VReturn = "Device is not present, not working properly, or does not have all of its drivers installed"

            Case 25
                ' Codes 25 and 26 produce identical text, so the returned string cannot be mapped
                ' back to a single code.
                VReturn = "Windows is still setting up the device"
            Case 26
                VReturn = "Windows is still setting up the device"
            Case 27
                VReturn = "Device does not have valid log configuration"
            Case 28
                VReturn = "Device drivers are not installed"
            Case 29
                VReturn = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                VReturn = "Device is using an IRQ resource that another device is using"
            Case 31
                VReturn = "Device is not working properly. Windows cannot load the required device drivers"

        End Select

        ' Example: ConfigManagerErrorCode(22) returns "Device is disabled" and
        ' ConfigManagerErrorCode(32) returns an empty string.
        Return VReturn
    End Function

    ''' <summary>
    ''' The matching property is an array, but this function takes one element at a time. A caller
    ''' with several values must call it once per element and join the results itself, unlike
    ''' Capabilities, which accepts the whole list as one ";"-joined string.
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(ByVal Value As Int32) As String
        'Description: Array of power management-related capabilities of a logical device.

        Dim VReturn As String = ""
        ' Codes 0 through 7 are listed. The numbering starts at 0, unlike Availability and
        ' StatusInfo, which start at 1.
        Select Case Value
            Case 0
                VReturn = "Unknown"

            Case 1
                VReturn = "Not Supported"

            Case 2
                VReturn = "Disabled"

            Case 3
                VReturn = "Enabled"

            Case 4
                VReturn = "Power Saving Modes Entered Automatically"

            Case 5
                VReturn = "Power State Settable"

            Case 6
                VReturn = "Power Cycling Supported"

            Case 7
                VReturn = "Timed Power-On Supported"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Maps codes 1 through 5. A value of 0, or anything above 5, returns an empty string rather
    ''' than "Not Applicable".
    ''' </summary>
    Public Shared Function StatusInfo(ByVal Value As Int32) As String
        'Description: State of the logical device. If this property is not applicable to the logical device, use the value 5 (Not Applicable).

        Dim VReturn As String = ""
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Enabled"

            Case 4
                VReturn = "Disabled"

            Case 5
                VReturn = "Not Applicable"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Uses the same 1 to 5 range as StatusInfo, but codes 3 and 4 have opposite meanings: here 3
    ''' is "Disabled" and 4 is "Enabled", while StatusInfo gives 3 "Enabled" and 4 "Disabled".
    ''' Passing a value to the wrong function shows the opposite state without any error.
    ''' </summary>
    Public Shared Function Password(ByVal Value As Int32) As String
        'Description: Keyboard with enabled password.

        Dim VReturn As String = ""
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Disabled"

            Case 4
                VReturn = "Enabled"

            Case 5
                VReturn = "Not Implemented"

        End Select

        ' Example: Password(4) returns "Enabled" and Password(6) returns an empty string.
        Return VReturn
    End Function

End Class


''' <summary>
''' Holds the same four device tables and the same Capabilities parser as the keyboard class, with
''' identical codes and text. Neither class calls the other, so a change to a label has to be made
''' in every copy.
''' </summary>
Public Class Win32_MotherboardDevice

    ''' <summary>
    ''' Same 1 to 17 range as the other Availability tables. Unlisted codes, including 0, return an
    ''' empty string.
    ''' </summary>
    Public Shared Function Availability(ByVal Value As Int32) As String
        'Description: Availability and status of the device.

        Dim VReturn As String = ""
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Running or Full Power"

            Case 4
                VReturn = "Warning"

            Case 5
                VReturn = "In Test"

            Case 6
                VReturn = "Not Applicable"

            Case 7
                VReturn = "Power Off"

            Case 8
                VReturn = "Off Line"

            Case 9
                VReturn = "Off Duty"

            Case 10
                VReturn = "Degraded"

            Case 11
                VReturn = "Not Installed"

            Case 12
                VReturn = "Install Error"

            Case 13
                VReturn = "Power Save - Unknown"

            Case 14
                VReturn = "Power Save - Low Power Mode"

            Case 15
                VReturn = "Power Save - Standby"

            Case 16
                VReturn = "Power Cycle"

            Case 17
                VReturn = "Power Save - Warning"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Same input rules as the keyboard version. The input is a ";"-separated list of whole
    ''' numbers whose empty pieces are skipped, and text that is not a number or Nothing throws. The
    ''' output has one line per element and no trailing newline.
    ''' </summary>
    Public Shared Function Capabilities(ByVal Value As String) As String
        'Description: Array of the specific capabilities of the logical device.

        Dim VReturn As String = ""
        Dim items() As String = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)

        ' An input that has no codes left after empty pieces are removed gives zero iterations and
        ' an empty result.
        For Index As Integer = 0 To items.Length - 1
            ' Cleared for each element, so an unlisted code gives an empty line rather than the
            ' label of the code before it.
            Dim codeText As String = ""
            ' Convert.ToInt32 throws on a non-numeric piece. It also throws on a value
            ' outside Int32 range, and nothing here catches it.
            Select Case Convert.ToInt32(items(Index))
                ' Codes 0 through 12 are listed. For "5;13" the result is "Encryption", a line
                ' break, then an empty line.
                Case 0
                    codeText = "Unknown"

                Case 1
                    codeText = "Other"

                Case 2
                    codeText = "Sequential Access"

                Case 3
                    codeText = "Random Access"

                Case 4
                    codeText = "Supports Writing"

                Case 5
                    codeText = "Encryption"

                Case 6
                    codeText = "Compression"

                Case 7
                    codeText = "Supports Removable Media"

                Case 8
                    codeText = "Manual Cleaning"

                Case 9
                    codeText = "Automatic Cleaning"

                Case 10
                    codeText = "SMART Notification"

                Case 11
                    codeText = "Supports Dual-Sided Media"

                Case 12
                    codeText = "Ejection Prior to Drive Dismount Not Required"

            End Select
            ' Only elements before the last get a trailing vbNewLine, so a one-element input such
            ' as "6" returns just "Compression" with no line break.
            If Index = items.Length - 1 Then
                VReturn &= codeText
            Else
                VReturn &= codeText & vbNewLine
            End If
        Next Index

        ' The result lines keep the order of the codes in the input string. They are not sorted.
        Return VReturn
    End Function

    ''' <summary>
    ''' Same 0 to 31 table as the keyboard copy, including identical text for codes 25 and 26.
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(ByVal Value As Int32) As String
        'Description: Win32 Configuration Manager error code.

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Device is working properly"

            Case 1
                VReturn = "Device is not configured correctly"

            Case 2
                VReturn = "Windows cannot load the driver for this device"

            Case 3
                VReturn = "Driver for this device might be corrupted, or the system may be low on memory or other resources"

            Case 4
                VReturn = "Device is not working properly. One of its drivers or the registry might be corrupted"

            Case 5
                VReturn = "Driver for the device requires a resource that Windows cannot manage"

            Case 6
                VReturn = "Boot configuration for the device conflicts with other devices"

            Case 7
                VReturn = "Cannot filter"

            Case 8
                VReturn = "Driver loader for the device is missing"

            Case 9
                VReturn = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"

            Case 10
                VReturn = "Device cannot start"

            Case 11
                VReturn = "Device failed"

            Case 12
                VReturn = "Device cannot find enough free resources to use"

            Case 13
                VReturn = "Windows cannot verify the device's resources"

            Case 14
                VReturn = "Device cannot work properly until the computer is restarted"

            Case 15
                VReturn = "Device is not working properly due to a possible re-enumeration problem"

            Case 16
                VReturn = "Windows cannot identify all of the resources that the device uses"

            Case 17
                VReturn = "Device is requesting an unknown resource type"

            Case 18
                VReturn = "Device drivers must be reinstalled"

            Case 19
                VReturn = "Failure using the VxD loader"

            Case 20
                VReturn = "Registry might be corrupted"

            Case 21
                VReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"

            Case 22
                VReturn = "Device is disabled"

            Case 23
                VReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation"

            Case 24
                VReturn = "Device is not present, not working properly, or does not have all of its drivers installed"

            Case 25
                VReturn = "Windows is still setting up the device"
            Case 26
                VReturn = "Windows is still setting up the device"
            Case 27
                VReturn = "Device does not have valid log configuration"
            Case 28
                VReturn = "Device drivers are not installed"
            Case 29
                VReturn = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                VReturn = "Device is using an IRQ resource that another device is using"
            Case 31
                VReturn = "Device is not working properly. Windows cannot load the required device drivers"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Takes a single array element with codes 0 through 7. Unlisted values return an empty string.
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(ByVal Value As Int32) As String
        'Description: Array of power management-related capabilities of a logical device.

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Unknown"

            Case 1
                VReturn = "Not Supported"

            Case 2
                VReturn = "Disabled"

            Case 3
                VReturn = "Enabled"

            Case 4
                VReturn = "Power Saving Modes Entered Automatically"

            Case 5
                VReturn = "Power State Settable"

            Case 6
                VReturn = "Power Cycling Supported"

            Case 7
                VReturn = "Timed Power-On Supported"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Codes 1 to 5, with 3 meaning enabled and 4 disabled. A 0 and other unlisted values return an
    ''' empty string.
    ''' </summary>
    Public Shared Function StatusInfo(ByVal Value As Int32) As String
        'Description: State of the logical device. If this property is not applicable to the logical device, use the value 5 (Not Applicable).

        Dim VReturn As String = ""
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Enabled"

            Case 4
                VReturn = "Disabled"

            Case 5
                VReturn = "Not Applicable"

        End Select

        Return VReturn
    End Function

End Class


''' <summary>
''' Extends the device tables with NetConnectionStatus. Its other five functions match the keyboard
''' class's code and text exactly.
''' </summary>
Public Class Win32_NetworkAdapter

    ''' <summary>
    ''' Codes 1 through 17. The result is empty for any other value, including 0.
    ''' </summary>
    Public Shared Function Availability(ByVal Value As Int32) As String
        'Description: Availability and status of the device.

        Dim VReturn As String = ""
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Running or Full Power"

            Case 4
                VReturn = "Warning"

            Case 5
                VReturn = "In Test"

            Case 6
                VReturn = "Not Applicable"

            Case 7
                VReturn = "Power Off"

            Case 8
                VReturn = "Off Line"

            Case 9
                VReturn = "Off Duty"

            Case 10
                VReturn = "Degraded"

            Case 11
                VReturn = "Not Installed"

            Case 12
                VReturn = "Install Error"

            Case 13
                VReturn = "Power Save - Unknown"

            Case 14
                VReturn = "Power Save - Low Power Mode"

            Case 15
                VReturn = "Power Save - Standby"

            Case 16
                VReturn = "Power Cycle"

            Case 17
                VReturn = "Power Save - Warning"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Same input rules as the other Capabilities functions. Empty pieces are skipped, and a
    ''' non-numeric piece throws instead of returning text.
    ''' </summary>
    Public Shared Function Capabilities(ByVal Value As String) As String
        'Description: Array of the specific capabilities of the logical device.

        Dim VReturn As String = ""
        Dim items() As String = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)

        ' Iterates once per non-empty piece. A Nothing input fails earlier, at the Split call,
        ' with NullReferenceException.
        For Index As Integer = 0 To items.Length - 1
            Dim codeText As String = ""
            ' Convert.ToInt32 accepts an optional sign and surrounding white space. A piece such
            ' as "4.0" or "1,2" throws FormatException, a number past Int32 range throws
            ' OverflowException, and nothing here catches either.
            Select Case Convert.ToInt32(items(Index))
                Case 0
                    codeText = "Unknown"

                Case 1
                    codeText = "Other"

                Case 2
                    codeText = "Sequential Access"

                Case 3
                    codeText = "Random Access"

                Case 4
                    codeText = "Supports Writing"

                Case 5
                    codeText = "Encryption"

                Case 6
                    codeText = "Compression"

                Case 7
                    codeText = "Supports Removable Media"

                Case 8
                    codeText = "Manual Cleaning"

                Case 9
                    codeText = "Automatic Cleaning"

                Case 10
                    codeText = "SMART Notification"

                Case 11
                    codeText = "Supports Dual-Sided Media"

                Case 12
                    codeText = "Ejection Prior to Drive Dismount Not Required"

            End Select
            ' Same separator logic as the other copies: "0;1;2" returns the three lines "Unknown",
            ' "Other" and "Sequential Access", joined by two vbNewLine pairs with no trailing
            ' break.
            If Index = items.Length - 1 Then
                VReturn &= codeText
            Else
                VReturn &= codeText & vbNewLine
            End If
        Next Index

        Return VReturn
    End Function

    ''' <summary>
    ''' Same table as the other ConfigManagerErrorCode copies. Values outside 0 to 31 produce an
    ''' empty string.
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(ByVal Value As Int32) As String
        'Description: Win32 Configuration Manager error code.

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Device is working properly"

            Case 1
                VReturn = "Device is not configured correctly"

            Case 2
                VReturn = "Windows cannot load the driver for this device"

            Case 3
                VReturn = "Driver for this device might be corrupted, or the system may be low on memory or other resources"

            Case 4
                VReturn = "Device is not working properly. One of its drivers or the registry might be corrupted"

            Case 5
                VReturn = "Driver for the device requires a resource that Windows cannot manage"

            Case 6
                VReturn = "Boot configuration for the device conflicts with other devices"

            Case 7
                VReturn = "Cannot filter"

            Case 8
                VReturn = "Driver loader for the device is missing"

            Case 9
                VReturn = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"

            Case 10
                VReturn = "Device cannot start"

            Case 11
                VReturn = "Device failed"

            Case 12
                VReturn = "Device cannot find enough free resources to use"

            Case 13
                VReturn = "Windows cannot verify the device's resources"

            Case 14
                VReturn = "Device cannot work properly until the computer is restarted"

            Case 15
                VReturn = "Device is not working properly due to a possible re-enumeration problem"

            Case 16
                VReturn = "Windows cannot identify all of the resources that the device uses"

            Case 17
                VReturn = "Device is requesting an unknown resource type"

            Case 18
                VReturn = "Device drivers must be reinstalled"

            Case 19
                VReturn = "Failure using the VxD loader"

            Case 20
                VReturn = "Registry might be corrupted"

            Case 21
                VReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"

            Case 22
                VReturn = "Device is disabled"

            Case 23
                VReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation"

            Case 24
                VReturn = "Device is not present, not working properly, or does not have all of its drivers installed"

            Case 25
                VReturn = "Windows is still setting up the device"
            Case 26
                VReturn = "Windows is still setting up the device"
            Case 27
                VReturn = "Device does not have valid log configuration"
            Case 28
                VReturn = "Device drivers are not installed"
            Case 29
                VReturn = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                VReturn = "Device is using an IRQ resource that another device is using"
            Case 31
                VReturn = "Device is not working properly. Windows cannot load the required device drivers"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' One element per call, with codes 0 through 7. The caller joins multiple elements.
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(ByVal Value As Int32) As String
        'Description: Array of power management-related capabilities of a logical device.

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Unknown"

            Case 1
                VReturn = "Not Supported"

            Case 2
                VReturn = "Disabled"

            Case 3
                VReturn = "Enabled"

            Case 4
                VReturn = "Power Saving Modes Entered Automatically"

            Case 5
                VReturn = "Power State Settable"

            Case 6
                VReturn = "Power Cycling Supported"

            Case 7
                VReturn = "Timed Power-On Supported"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Codes 1 to 5. A 0 returns an empty string rather than "Not Applicable".
    ''' </summary>
    Public Shared Function StatusInfo(ByVal Value As Int32) As String
        'Description: State of the logical device. If this property is not applicable to the logical device, use the value 5 (Not Applicable).

        Dim VReturn As String = ""
        Select Case Value
            Case 1
                VReturn = "Other"

            Case 2
                VReturn = "Unknown"

            Case 3
                VReturn = "Enabled"

            Case 4
                VReturn = "Disabled"

            Case 5
                VReturn = "Not Applicable"

        End Select

        Return VReturn
    End Function

    ''' <summary>
    ''' Translates connection state codes 0 through 12. Unlike the device tables, 0 is a listed code
    ''' here ("Disconnected"), so an empty result means only that the code fell outside 0 to 12,
    ''' which includes any negative value.
    ''' </summary>
    Public Shared Function NetConnectionStatus(ByVal Value As Int32) As String
        'Description: Status of the network connection.
        'WMI Client: Windows Vista, XP etc

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                'Interface is disabled
                VReturn = "Disconnected"

            Case 1
                'Interface is disabled
                VReturn = "Connecting"

            Case 2
                'Interface is enabled
                VReturn = "Connected"

            Case 3
                'Interface is disabled
                VReturn = "Disconnecting"

            Case 4
                'Not in the valid set of connection states. May also be used if 
                'the state of the adapter can't be determined.
                VReturn = "Hardware not present"

            Case 5
                VReturn = "Hardware disabled"

            Case 6
                VReturn = "Hardware malfunction"

            Case 7
                'One or more cables are unplugged.
                VReturn = "Media disconnected"

            ' Codes 8 to 10 cover the authentication sequence: in progress, succeeded and failed.
            Case 8
                VReturn = "Authenticating"

            Case 9
                VReturn = "Authentication succeeded"

            Case 10
                VReturn = "Authentication failed"

            Case 11
                'Address not acquired
                VReturn = "Invalid address"

            Case 12
                VReturn = "Credentials required"

        End Select

        ' Example: NetConnectionStatus(2) returns "Connected" and NetConnectionStatus(7) returns
        ' "Media disconnected".
        Return VReturn
    End Function

End Class


''' <summary>
''' Groups the operating system lookups for edition, language, OS family and product role. Each
''' takes a single Int32 and returns an empty string for an unlisted value, and none of them parses
''' lists.
''' </summary>
Public Class Win32_OperatingSystem

    ''' <summary>
    ''' Maps edition codes 0 through 25. Code 0 returns "Undefined", while any code above 25 returns
    ''' an empty string, so the two outcomes differ.
    ''' </summary>
    Public Shared Function OperatingSystemSKU(ByVal Value As Int32) As String
        'Description: Edition/Product suite
        'WMI Client: Win7, Vista, 2003, 2008
        'http://msdn.microsoft.com/en-us/library/windows/desktop/ms724358(v=vs.85).aspx


        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Undefined"
            Case 1
                VReturn = "Ultimate Edition"
            Case 2
                VReturn = "Home Basic Edition"
            Case 3
                VReturn = "Home Premium Edition"
            Case 4
                VReturn = "Enterprise Edition"
            Case 5
                VReturn = "Home Basic N Edition"
            Case 6
                VReturn = "Business Edition"
            Case 7
                VReturn = "Standard Server Edition"
            Case 8
                VReturn = "Datacenter Server Edition"
            Case 9
                VReturn = "Small Business Server Edition"
            Case 10
                VReturn = "Enterprise Server Edition"
            Case 11
                VReturn = "Starter Edition"
            Case 12
                VReturn = "Datacenter Server Core Edition"
            Case 13
                VReturn = "Standard Server Core Edition"
            Case 14
                VReturn = "Enterprise Server Core Edition"
            Case 15
                VReturn = "Enterprise Server Edition for Itanium-Based Systems"
            Case 16
                VReturn = "Business N Edition"
            Case 17
                VReturn = "Web Server Edition"
            Case 18
                VReturn = "Cluster Server Edition"
            Case 19
                VReturn = "Home Server Edition"
            Case 20
                VReturn = "Storage Express Server Edition"
            Case 21
                VReturn = "Storage Standard Server Edition"
            Case 22
                VReturn = "Storage Workgroup Server Edition"
            Case 23
                VReturn = "Storage Enterprise Server Edition"
            Case 24
                VReturn = "Server For Small Business Edition"
            Case 25
                VReturn = "Small Business Server Premium Edition"
        End Select

        ' Example: OperatingSystemSKU(4) returns "Enterprise Edition" and OperatingSystemSKU(26)
        ' returns an empty string.
        Return VReturn

    End Function

    ''' <summary>
    ''' Maps a language identifier to its name. The cases are written in hexadecimal but are plain
    ''' Int32 constants, so a caller passing the decimal number gets the same match: 1033 equals
    ''' &amp;H409 and returns "English – United States", and 2057 equals &amp;H809 and returns
    ''' "English – United Kingdom".
    ''' </summary>
    Public Shared Function OSLanguage(ByVal Value As Int32) As String

        ' Stays empty for any identifier not in the table, for example 0, or &H42B, which falls in
        ' a gap between listed codes.
        Dim VReturn As String = ""
        ' Short codes such as &H9 match a bare language name ("English"), while full identifiers
        ' such as &H409 and &HC09 match the language with a region. As a result, 9 and 1033 give
        ' different text.
        Select Case Value
            Case &H1
                VReturn = "Arabic"
            Case &H4
                ' Returned exactly as written, with no space before the dash and with a trailing
                ' space, so code that compares labels must match those characters.
                VReturn = "Chinese (Simplified)– China "
            Case &H9
                VReturn = "English"
            Case &H401
                VReturn = "Arabic – Saudi Arabia"
            Case &H402
                VReturn = "Bulgarian"
            Case &H403
                VReturn = "Catalan"
            Case &H404
                VReturn = "Chinese (Traditional) – Taiwan"
            Case &H405
                VReturn = "Czech"
            Case &H406
                VReturn = "Danish"
            Case &H407
                VReturn = "German – Germany"
            Case &H408
                VReturn = "Greek"
            Case &H409
                ' The separator in these labels is an en dash, not a hyphen, so a comparison with
                ' text typed as "English - United States" will not match.
                VReturn = "English – United States"
            Case &H40A
                VReturn = "Spanish – Traditional Sort"
            Case &H40B
                VReturn = "Finnish"
            Case &H40C
                VReturn = "French – France"
            Case &H40D
                VReturn = "Hebrew"
            Case &H40E
                VReturn = "Hungarian"
            Case &H40F
                VReturn = "Icelandic"
            Case &H410
                VReturn = "Italian – Italy"
            Case &H411
                VReturn = "Japanese"
            Case &H412
                VReturn = "Korean"
            Case &H413
                VReturn = "Dutch – Netherlands"
            Case &H414
                VReturn = "Norwegian – Bokmal"
            Case &H415
                VReturn = "Polish"
            Case &H416
                VReturn = "Portuguese – Brazil"
            Case &H417
                VReturn = "Rhaeto-Romanic"
            Case &H418
                VReturn = "Romanian"
            Case &H419
                VReturn = "Russian"
            Case &H41A
                VReturn = "Croatian"
            Case &H41B
                VReturn = "Slovak"
            Case &H41C
                VReturn = "Albanian"
            Case &H41D
                VReturn = "Swedish"
            Case &H41E
                VReturn = "Thai"
            Case &H41F
                VReturn = "Turkish"
            Case &H420
                VReturn = "Urdu"
            Case &H421
                VReturn = "Indonesian"
            Case &H422
                VReturn = "Ukrainian"
            Case &H423
                VReturn = "Belarusian"
            Case &H424
                VReturn = "Slovenian"
            Case &H425
                VReturn = "Estonian"
            Case &H426
                VReturn = "Latvian"
            Case &H427
                VReturn = "Lithuanian"
            Case &H429
                VReturn = "Persian"
            Case &H42A
                VReturn = "Vietnamese"
            Case &H42D
                VReturn = "Basque"
            Case &H42E
                VReturn = "Serbian"
            Case &H42F
                VReturn = "Macedonian (F.Y.R.O. Macedonia)"
            Case &H430
                VReturn = "Sutu"
            Case &H431
                VReturn = "Tsonga"
            Case &H432
                VReturn = "Tswana"
            Case &H434
                VReturn = "Xhosa"
            Case &H435
                VReturn = "Zulu"
            Case &H436
                VReturn = "Afrikaans"
            Case &H438
                VReturn = "Faeroese"
            Case &H439
                VReturn = "Hindi"
            Case &H43A
                VReturn = "Maltese"
            Case &H43C
                VReturn = "Scottish Gaelic"
            Case &H43D
                VReturn = "Yiddish"
            Case &H43E
                VReturn = "Malay – Malaysia"
            ' The Arabic entries step by &H400 (&H401, &H801, &HC01 and so on up to &H4001), each
            ' adding a region, so every Arabic variant ends in 01.
            Case &H801
                VReturn = "Arabic – Iraq"
            Case &H804
                ' &H4 returns "Chinese (Simplified)– China " while &H804 returns "Chinese
                ' (Simplified) – PRC", so the same language gets two different labels depending on
                ' which form of identifier is passed.
                VReturn = "Chinese (Simplified) – PRC"
            Case &H807
                VReturn = "German – Switzerland"
            Case &H809
                VReturn = "English – United Kingdom"
            Case &H80A
                VReturn = "Spanish – Mexico"
            Case &H80C
                VReturn = "French – Belgium"
            Case &H810
                VReturn = "Italian – Switzerland"
            Case &H813
                VReturn = "Dutch – Belgium"
            Case &H814
                VReturn = "Norwegian – Nynorsk"
            Case &H816
                VReturn = "Portuguese – Portugal"
            Case &H818
                VReturn = "Romanian – Moldova"
            Case &H819
                VReturn = "Russian – Moldova"
            Case &H81A
                VReturn = "Serbian – Latin"
            Case &H81D
                VReturn = "Swedish – Finland"
            Case &HC01
                VReturn = "Arabic – Egypt"
            Case &HC04
                VReturn = "Chinese (Traditional) – Hong Kong SAR"
            Case &HC07
                VReturn = "German – Austria"
            Case &HC09
                VReturn = "English – Australia"
            Case &HC0A
                VReturn = "Spanish – International Sort"
            Case &HC0C
                VReturn = "French – Canada"
            Case &HC1A
                VReturn = "Serbian – Cyrillic"
            Case &H1001
                VReturn = "Arabic – Libya"
            Case &H1004
                VReturn = "Chinese (Simplified) – Singapore"
            Case &H1007
                VReturn = "German – Luxembourg"
            Case &H1009
                VReturn = "English – Canada"
            Case &H100A
                VReturn = "Spanish – Guatemala"
            Case &H100C
                VReturn = "French – Switzerland"
            Case &H1401
                VReturn = "Arabic – Algeria"
            Case &H1407
                VReturn = "German – Liechtenstein"
            Case &H1409
                VReturn = "English – New Zealand"
            Case &H140A
                VReturn = "Spanish – Costa Rica"
            Case &H140C
                VReturn = "French – Luxembourg"
            Case &H1801
                VReturn = "Arabic – Morocco"
            Case &H1809
                VReturn = "English – Ireland"
            Case &H180A
                VReturn = "Spanish – Panama"
            Case &H1C01
                VReturn = "Arabic – Tunisia"
            Case &H1C09
                VReturn = "English – South Africa"
            Case &H1C0A
                VReturn = "Spanish – Dominican Republic"
            Case &H2001
                VReturn = "Arabic – Oman"
            Case &H2009
                VReturn = "English – Jamaica"
            Case &H200A
                VReturn = "Spanish – Venezuela"
            Case &H2401
                VReturn = "Arabic – Yemen"
            Case &H240A
                VReturn = "Spanish – Colombia"
            Case &H2801
                VReturn = "Arabic – Syria"
            Case &H2809
                VReturn = "English – Belize"
            Case &H280A
                VReturn = "Spanish – Peru"
            Case &H2C01
                VReturn = "Arabic – Jordan"
            Case &H2C09
                VReturn = "English – Trinidad"
            Case &H2C0A
                VReturn = "Spanish – Argentina"
            Case &H3001
                VReturn = "Arabic – Lebanon"
            Case &H300A
                VReturn = "Spanish – Ecuador"
            Case &H3401
                VReturn = "Arabic – Kuwait"
            Case &H340A
                VReturn = "Spanish – Chile"
            Case &H3801
                VReturn = "Arabic – U.A.E."
            Case &H380A
                VReturn = "Spanish – Uruguay"
            Case &H3C01
                VReturn = "Arabic – Bahrain"
            Case &H3C0A
                VReturn = "Spanish – Paraguay"
            Case &H4001
                VReturn = "Arabic – Qatar"
            Case &H400A
                VReturn = "Spanish – Bolivia"
            Case &H440A
                VReturn = "Spanish – El Salvador"
            Case &H480A
                VReturn = "Spanish – Honduras"
            Case &H4C0A
                VReturn = "Spanish – Nicaragua"
            Case &H500A
                VReturn = "Spanish – Puerto Rico"
        End Select

        ' Example: OSLanguage(&H407) returns "German – Germany", while OSLanguage(&H40A) and
        ' OSLanguage(&HC0A) return the two Spanish sort orders.
        Return VReturn
    End Function

    ''' <summary>
    ''' Maps operating system family codes 0 through 57 with no gaps. Any value outside that range
    ''' returns an empty string.
    ''' </summary>
    Public Shared Function OSType(ByVal Value As Int32) As String
        'Description: Dependent on the type of Operating System.
        'WMI Client: Win7, Vista, 2003, 2008

        Dim VReturn As String = ""
        Select Case Value
            Case 0
                VReturn = "Unknown"
            Case 1
                VReturn = "Other"
            Case 2
                VReturn = "MACROS"
            Case 3
                VReturn = "ATTUNIX"
            Case 4
                VReturn = "DGUX"
            Case 5
                ' Returned with a trailing space, unlike its neighbours, so the result must be
                ' trimmed before it is compared with "DECNT".
                VReturn = "DECNT "
            Case 6
                VReturn = "Digital UNIX"
            Case 7
                VReturn = "OpenVMS"
            Case 8
                VReturn = "HPUX"
            Case 9
                VReturn = "AIX"
            Case 10
                VReturn = "MVS"
            Case 11
                VReturn = "OS400"
            Case 12
                VReturn = "OS/2"
            Case 13
                VReturn = "JavaVM"
            Case 14
                VReturn = "MSDOS"
            Case 15
                VReturn = "WIN3x"
            Case 16
                VReturn = "WIN95"
            Case 17
                VReturn = "WIN98"
            Case 18
                VReturn = "WINNT"
            Case 19
                VReturn = "WINCE"
            Case 20
                VReturn = "NCR3000"
            Case 21
                VReturn = "NetWare"
            Case 22
                VReturn = "OSF"
            Case 23
                VReturn = "DC/OS"
            Case 24
                VReturn = "Reliant UNIX"
            Case 25
                VReturn = "SCO UnixWare"
            Case 26
                VReturn = "SCO OpenServer"
            Case 27
                VReturn = "Sequent"
            Case 28
                VReturn = "IRIX"
            Case 29
                VReturn = "Solaris"
            Case 30
                VReturn = "SunOS"
            Case 31
                VReturn = "U6000"
            Case 32
                VReturn = "ASERIES"
            Case 33
                VReturn = "TandemNSK"
            Case 34
                VReturn = "TandemNT"
            Case 35
                VReturn = "BS2000"
            Case 36
                VReturn = "LINUX"
            Case 37
                VReturn = "Lynx"
            Case 38
                VReturn = "XENIX"
            Case 39
                VReturn = "VM/ESA"
            Case 40
                VReturn = "Interactive UNIX"
            Case 41
                VReturn = "BSDUNIX"
            Case 42
                VReturn = "FreeBSD"
            Case 43
                VReturn = "NetBSD"
            Case 44
                VReturn = "GNU Hurd"
            Case 45
                VReturn = "OS9"
            Case 46
                VReturn = "MACH Kernel"
            Case 47
                VReturn = "Inferno"
            Case 48
                VReturn = "QNX"
            Case 49
                VReturn = "EPOC"
            Case 50
                VReturn = "IxWorks"
            Case 51
                VReturn = "VxWorks"
            Case 52
                VReturn = "MiNT"
            Case 53
                VReturn = "BeOS"
            Case 54
                VReturn = "HP MPE"
            Case 55
                VReturn = "NextStep"
            Case 56
                VReturn = "PalmPilot"
            Case 57
                VReturn = "Rhapsody"
        End Select

        ' Example: OSType(36) returns "LINUX" and OSType(58) returns an empty string.
        Return VReturn
    End Function

    ''' <summary>
    ''' Returns straight from each matching case instead of through a VReturn variable. The outcome
    ''' matches the other lookups: a label for 1 to 3 and an empty string for anything else.
    ''' </summary>
    Public Shared Function ProductType(ByVal Value As Int32) As String
        'Description: Additional system information.
        'WMI Client: Win7, Vista, 2003, 2008
        'http://msdn.microsoft.com/en-us/library/windows/desktop/ms724358(v=vs.85).aspx

        Select Case Value
            ' Only 1 is a workstation label. Codes 2 and 3 both describe server roles.
            Case 1
                Return "Work Station"
            Case 2
                Return "Domain Controller"
            Case 3
                Return "Server"
        End Select

        ' Reached only when no case returned, for example for ProductType(0) or ProductType(4).
        Return ""
    End Function

End Class
