Public Class Win32_Keyboard

#Region " Enumerated Values "

    Public Shared Function Availability(ByVal Value As Int32) As String
        'Key    Description
        '0x0001 Other
        '0x0002 Unknown
        '0x0003 Running or Full Power
        '0x0004 Warning
        '0x0005 In Test
        '0x0006 Not Applicable
        '0x0007 Power Off
        '0x0008 Off Line
        '0x0009 Off Duty
        '0x000A Degraded
        '0x000B Not Installed
        '0x000C Install Error
        '0x000D Power Save - Unknown
        '0x000E Power Save - Low Power Mode
        '0x000F Power Save - Standby
        '0x0010 Power Cycle
        '0x0011 Power Save - Warning
        Dim strReturn As String = ""
        Select Case Value
            Case 1
                strReturn = "Other"
            Case 2
                strReturn = "Unknown"
            Case 3
                strReturn = "Running or Full Power"
            Case 4
                strReturn = "Warning"
            Case 5
                strReturn = "In Test"
            Case 6
                strReturn = "Not Applicable"
            Case 7
                strReturn = "Power Off"
            Case 8
                strReturn = "Off Line"
            Case 9
                strReturn = "Off Duty"
            Case 10
                strReturn = "Degraded"
            Case 11
                strReturn = "Not Installed"
            Case 12
                strReturn = "Install Error"
            Case 13
                strReturn = "Power Save - Unknown"
            Case 14
                strReturn = "Power Save - Low Power Mode"
            Case 15
                strReturn = "Power Save - Standby"
            Case 16
                strReturn = "Power Cycle"
            Case 17
                strReturn = "Power Save - Warning"
        End Select
        Return strReturn
    End Function

    Public Shared Function Capabilities(ByVal Value As String) As String
        '    Value   Meaning
        '0   Unknown
        '1   Other
        '2   Sequential Access
        '3   Random Access
        '4   Supports Writing
        '5   Encryption
        '6   Compression
        '7   Supports Removable Media
        '8   Manual Cleaning
        '9   Automatic Cleaning
        '10  SMART Notification
        '11  Supports Dual-Sided Media
        '12  Ejection Prior to Drive Dismount Not Required
        Dim strReturn As String = ""
        Dim arrCapabilities() As String = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        For intCount As Int32 = 0 To arrCapabilities.Length - 1
            Dim strValue As String = ""
            Select Case Convert.ToInt32(arrCapabilities(intCount))
                Case 0
                    strValue = "Unknown"
                Case 1
                    strValue = "Other"
                Case 2
                    strValue = "Sequential Access"
                Case 3
                    strValue = "Random Access"
                Case 4
                    strValue = "Supports Writing"
                Case 5
                    strValue = "Encryption"
                Case 6
                    strValue = "Compression"
                Case 7
                    strValue = "Supports Removable Media"
                Case 8
                    strValue = "Manual Cleaning"
                Case 9
                    strValue = "Automatic Cleaning"
                Case 10
                    strValue = "SMART Notification"
                Case 11
                    strValue = "Supports Dual-Sided Media"
                Case 12
                    strValue = "Ejection Prior to Drive Dismount Not Required"
            End Select
            If intCount = arrCapabilities.Length - 1 Then
                strReturn &= strValue
            Else
                strReturn &= strValue & vbNewLine
            End If
        Next intCount
        Return strReturn
    End Function

    Public Shared Function ConfigManagerErrorCode(ByVal Value As Int32) As String
        'Value   Meaning
        '0 Device is working properly.
        '1   Device is not configured correctly.
        '2   Windows cannot load the driver for this device.
        '3   Driver for this device might be corrupted, or the system may be low on memory or other resources.
        '4   Device is not working properly. One of its drivers or the registry might be corrupted.
        '5   Driver for the device requires a resource that Windows cannot manage.
        '6   Boot configuration for the device conflicts with other devices.
        '7   Cannot filter.
        '8   Driver loader for the device is missing.
        '9   Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device.
        '10  Device cannot start.
        '11  Device failed.
        '12  Device cannot find enough free resources to use.
        '13  Windows cannot verify the device's resources.
        '14  Device cannot work properly until the computer is restarted.
        '15  Device is not working properly due to a possible re-enumeration problem.
        '16  Windows cannot identify all of the resources that the device uses.
        '17  Device is requesting an unknown resource type.
        '18  Device drivers must be reinstalled.
        '19  Failure using the VxD loader.
        '20  Registry might be corrupted.
        '21  System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device.
        '22  Device is disabled.
        '23  System failure. If changing the device driver is ineffective, see the hardware documentation.
        '24  Device is not present, not working properly, or does not have all of its drivers installed.
        '25  Windows is still setting up the device.
        '26  Windows is still setting up the device.
        '27  Device does not have valid log configuration.
        '28  Device drivers are not installed.
        '29  Device is disabled. The device firmware did not provide the required resources.
        '30  Device is using an IRQ resource that another device is using.
        '31  Device is not working properly. Windows cannot load the required device drivers. 
        Dim strReturn As String = ""
        Select Case Value
            Case 0
                strReturn = "Device is working properly"
            Case 1
                strReturn = "Device is not configured correctly"
            Case 2
                strReturn = "Windows cannot load the driver for this device"
            Case 3
                strReturn = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                strReturn = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                strReturn = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                strReturn = "Boot configuration for the device conflicts with other devices"
            Case 7
                strReturn = "Cannot filter"
            Case 8
                strReturn = "Driver loader for the device is missing"
            Case 9
                strReturn = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                strReturn = "Device cannot start"
            Case 11
                strReturn = "Device failed"
            Case 12
                strReturn = "Device cannot find enough free resources to use"
            Case 13
                strReturn = "Windows cannot verify the device's resources"
            Case 14
                strReturn = "Device cannot work properly until the computer is restarted"
            Case 15
                strReturn = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                strReturn = "Windows cannot identify all of the resources that the device uses"
            Case 17
                strReturn = "Device is requesting an unknown resource type"
            Case 18
                strReturn = "Device drivers must be reinstalled"
            Case 19
                strReturn = "Failure using the VxD loader"
            Case 20
                strReturn = "Registry might be corrupted"
            Case 21
                strReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                strReturn = "Device is disabled"
            Case 23
                strReturn = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                strReturn = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                strReturn = "Windows is still setting up the device"
            Case 26
                strReturn = "Windows is still setting up the device"
            Case 27
                strReturn = "Device does not have valid log configuration"
            Case 28
                strReturn = "Device drivers are not installed"
            Case 29
                strReturn = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                strReturn = "Device is using an IRQ resource that another device is using"
            Case 31
                strReturn = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        Return strReturn
    End Function

    Public Shared Function PowerManagementCapabilities(ByVal Value As Int32) As String
        'Key    Description
        '0   Unknown
        '1   Not Supported
        '2   Disabled
        '3   Enabled
        '4   Power Saving Modes Entered Automatically
        '5   Power State Settable
        '6   Power Cycling Supported
        '7   Timed Power-On Supported 
        Dim strReturn As String = ""
        Select Case Value
            Case 0
                strReturn = "Unknown"
            Case 1
                strReturn = "Not Supported"
            Case 2
                strReturn = "Disabled"
            Case 3
                strReturn = "Enabled"
            Case 4
                strReturn = "Power Saving Modes Entered Automatically"
            Case 5
                strReturn = "Power State Settable"
            Case 6
                strReturn = "Power Cycling Supported"
            Case 7
                strReturn = "Timed Power-On Supported"
        End Select
        Return strReturn
    End Function

    Public Shared Function StatusInfo(ByVal Value As Int32) As String
        'Key    Description
        '0x0001 Other
        '0x0002 Unknown
        '0x0003 Enabled
        '0x0004 Disabled
        '0x0005 Not Applicable 
        Dim strReturn As String = ""
        Select Case Value
            Case 1
                strReturn = "Other"
            Case 2
                strReturn = "Unknown"
            Case 3
                strReturn = "Enabled"
            Case 4
                strReturn = "Disabled"
            Case 5
                strReturn = "Not Applicable"
        End Select
        Return strReturn
    End Function

    Public Shared Function Password(ByVal Value As Int32) As String
        'Key    Description
        '0x0001 Other
        '0x0002 Unknown
        '0x0003 Disabled
        '0x0004 Enabled
        '0x0005 Not Implemented 
        Dim strReturn As String = ""
        Select Case Value
            Case 1
                strReturn = "Other"
            Case 2
                strReturn = "Unknown"
            Case 3
                strReturn = "Disabled"
            Case 4
                strReturn = "Enabled"
            Case 5
                strReturn = "Not Implemented"
        End Select
        Return strReturn
    End Function

#End Region

End Class
