Public Class Win32_IDEController

    Public Shared Function Availability(Value As Integer) As String
        Dim result As String = ""
        Select Case Value
            Case 1 'Other
                result = "Other"
            Case 2 'Unknown
                result = "Unknown"
            Case 3 'Running or Full Power
                result = "Running or Full Power"
            Case 4 'Warning
                result = "Warning"
            Case 5 'In Test
                result = "In Test"
            Case 6 'Not Applicable
                result = "Not Applicable"
            Case 7 'Power Off
                result = "Power Off"
            Case 8 'Off Line
                result = "Off Line"
            Case 9 'Off Duty
                result = "Off Duty"
            Case 10 'Degraded
                result = "Degraded"
            Case 11 'Not Installed
                result = "Not Installed"
            Case 12 'Install Error
                result = "Install Error"
            Case 13 'Power Save - Unknown
                result = "Power Save - Unknown"
            Case 14 'Power Save - Low Power Mode
                result = "Power Save - Low Power Mode"
            Case 15 'Power Save - Standby
                result = "Power Save - Standby"
            Case 16 'Power Cycle
                result = "Power Cycle"
            Case 17 'Power Save - Warning
                result = "Power Save - Warning"
        End Select
        Return result
    End Function

    Public Shared Function Capabilities(Value As String) As String
        Dim result As String = ""
        Dim items As String() = Value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        For index As Integer = 0 To items.Length - 1
            Dim temp As String = ""
            Select Case Convert.ToInt32(items(index))
                Case 0 'Unknown
                    temp = "Unknown"
                Case 1 'Other
                    temp = "Other"
                Case 2 'Sequential Access
                    temp = "Sequential Access"
                Case 3 'Random Access
                    temp = "Random Access"
                Case 4 'Supports Writing
                    temp = "Supports Writing"
                Case 5 'Encryption
                    temp = "Encryption"
                Case 6 'Compression
                    temp = "Compression"
                Case 7 'Supports Removable Media
                    temp = "Supports Removable Media"
                Case 8 'Manual Cleaning
                    temp = "Manual Cleaning"
                Case 9 'Automatic Cleaning
                    temp = "Automatic Cleaning"
                Case 10 'SMART Notification
                    temp = "SMART Notification"
                Case 11 'Supports Dual-Sided
                    temp = "Supports Dual-Sided Media"
                Case 12 'Ejection Prior to Drive Dismount Not Required
                    temp = "Ejection Prior to Drive Dismount Not Required"
            End Select
            If index = items.Length - 1 Then
                result = result & temp
            Else
                result = result & temp & vbNewLine
            End If
        Next
        Return result
    End Function

    Public Shared Function ConfigManagerErrorCode(Value As Integer) As String
        Dim result As String = ""
        Select Case Value
            Case 0 'Device is working properly.
                result = "Device is working properly"
            Case 1 'Device is not configured correctly.
                result = "Device is not configured correctly"
            Case 2 'Windows cannot load the driver for this device.
                result = "Windows cannot load the driver for this device"
            Case 3 'Driver for this device might be corrupted, or the system may be low on memory or other resources.
                result = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4 'Device is not working properly. One of its drivers or the registry might be corrupted.
                result = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5 'Driver for the device requires a resource that Windows cannot manage.
                result = "Driver for the device requires a resource that Windows cannot manage"
            Case 6 'Boot configuration for the device conflicts with other devices.
                result = "Boot configuration for the device conflicts with other devices"
            Case 7 'Cannot filter.
                result = "Cannot filter"
            Case 8 'Driver loader for the device is missing.
                result = "Driver loader for the device is missing"
            Case 9 'Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device.
                result = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10 'Device cannot start.
                result = "Device cannot start"
            Case 11 'Device failed.
                result = "Device failed"
            Case 12 'Device cannot find enough free resources to use.
                result = "Device cannot find enough free resources to use"
            Case 13 'Windows cannot verify the device's resources.
                result = "Windows cannot verify the device's resources"
            Case 14 'Device cannot work properly until the computer is restarted.
                result = "Device cannot work properly until the computer is restarted"
            Case 15 'Device is not working properly due to a possible re-enumeration problem.
                result = "Device is not working properly due to a possible re-enumeration problem"
            Case 16 'Windows cannot identify all of the resources that the device uses.
                result = "Windows cannot identify all of the resources that the device uses"
            Case 17 'Device is requesting an unknown resource type.
                result = "Device is requesting an unknown resource type"
            Case 18 'Device drivers must be reinstalled.
                result = "Device drivers must be reinstalled"
            Case 19 'Failure using the VxD loader.
                result = "Failure using the VxD loader"
            Case 20 'Registry might be corrupted.
                result = "Registry might be corrupted"
            Case 21 'System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device.
                result = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22 'Device is disabled.
                result = "Device is disabled"
            Case 23 'System failure. If changing the device driver is ineffective, see the hardware documentation.
                result = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24 'Device is not present, not working properly, or does not have all of its drivers installed.
                result = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25 'Windows is still setting up the device.
                result = "Windows is still setting up the device"
            Case 26 'Windows is still setting up the device.
                result = "Windows is still setting up the device"
            Case 27 'Device does not have valid log configuration.
                result = "Device does not have valid log configuration"
            Case 28 'Device drivers are not installed.
                result = "Device drivers are not installed"
            Case 29 'Device is disabled. The device firmware did not provide the required resources.
                result = "Device is disabled. The device firmware did not provide the required resources"
            Case 30 'Device is using an IRQ resource that another device is using.
                result = "Device is using an IRQ resource that another device is using"
            Case 31 'Device is not working properly. Windows cannot load the required device drivers.
                result = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        Return result
    End Function

    Public Shared Function PowerManagementCapabilities(Value As Integer) As String
        Dim result As String = ""
        Select Case Value
            Case 0 'Unknown
                result = "Unknown"
            Case 1 'Not Supported
                result = "Not Supported"
            Case 2 'Disabled
                result = "Disabled"
            Case 3 'Enabled
                result = "Enabled"
            Case 4 'Power Saving Modes Entered Automatically
                result = "Power Saving Modes Entered Automatically"
            Case 5 'Power State Settable
                result = "Power State Settable"
            Case 6 'Power Cycling Supported
                result = "Power Cycling Supported"
            Case 7 'Timed Power-On Supported
                result = "Timed Power-On Supported"
        End Select
        Return result
    End Function

    Public Shared Function StatusInfo(Value As Integer) As String
        Dim result As String = ""
        Select Case Value
            Case 1 'Other
                result = "Other"
            Case 2 'Unknown
                result = "Unknown"
            Case 3 'Enabled
                result = "Enabled"
            Case 4 'Disabled
                result = "Disabled"
            Case 5 'Not Applicable
                result = "Not Applicable"
        End Select
        Return result
    End Function

    Public Shared Function ProtocolSupported(Value As Integer) As String
        Dim result As String = ""
        Select Case Value
            Case 1 'Other 
                result = "Other"
            Case 2 'Unknown
                result = "Unknown"
            Case 3 'EISA
                result = "EISA"
            Case 4 'ISA
                result = "ISA"
            Case 5 'PCI
                result = "PCI"
            Case 6 'ATA/ATAPI
                result = "ATA/ATAPI"
            Case 7 'Flexible Diskette
                result = "Flexible Diskette"
            Case 8 '1496
                result = "1496"
            Case 9 'SCSI Parallel Interface
                result = "SCSI Parallel Interface"
            Case 10 'SCSI Fibre Channel Protocol
                result = "SCSI Fibre Channel Protocol"
            Case 11 'SCSI Serial Bus Protocol (1394)
                result = "SCSI Serial Bus Protocol"
            Case 12 'SCSI Serial Bus Protocol-2 (1394)
                result = "SCSI Serial Bus Protocol-2 (1394)"
            Case 13 'SCSI Serial Storage Architecture
                result = "SCSI Serial Storage Architecture"
            Case 14 'VESA
                result = "VESA"
            Case 15 'PCMCIA
                result = "PCMCIA"
            Case 16 'Universal Serial Bus
                result = "Universal Serial Bus"
            Case 17 'Parallel Protocol
                result = "Parallel Protocol"
            Case 18 'ESCON
                result = "ESCON"
            Case 19 'Diagnostic
                result = "Diagnostic"
            Case 20 'I2C
                result = "I2C"
            Case 21 'Power
                result = "Power"
            Case 22 'HIPPI
                result = "HIPPI"
            Case 23 'MultiBus
                result = "MultiBus"
            Case 24 'VME
                result = "VME"
            Case 25 'IPI
                result = "IPI"
            Case 26 'IEEE-488
                result = "IEEE-488"
            Case 27 'RS232
                result = "RS232"
            Case 28 'IEEE 802.3 10BASE5
                result = "IEEE 802.3 10BASE5"
            Case 29 'IEEE 802.3 10BASE2
                result = "IEEE 802.3 10BASE2"
            Case 30 'IEEE 802.3 1BASE5
                result = "IEEE 802.3 1BASE5"
            Case 31 'IEEE 802.3 10BROAD36
                result = "IEEE 802.3 10BROAD36"
            Case 32 'IEEE 802.3 100BASEVG
                result = "IEEE 802.3 100BASEVG"
            Case 33 'IEEE 802.5 Token-Ring
                result = "IEEE 802.5 Token-Ring"
            Case 34 'ANSI X3T9.5 FDDI
                result = "ANSI X3T9.5 FDDI"
            Case 35 'MCA
                result = "MCA"
            Case 36 'ESDI
                result = "ESDI"
            Case 37 'IDE
                result = "IDE"
            Case 38 'CMD
                result = "CMD"
            Case 39 'ST506
                result = "ST506"
            Case 40 'DSSI
                result = "DSSI"
            Case 41 'QIC2
                result = "QIC2"
            Case 42 'Enhanced ATA/IDE
                result = "Enhanced ATA/IDE"
            Case 43 'AGP
                result = "AGP"
            Case 44 'TWIRP (two-way infrared)
                result = "TWIRP (two-way infrared)"
            Case 45 'FIR (fast infrared)
                result = "FIR (fast infrared)"
            Case 46 'SIR (serial infrared)
                result = "SIR (serial infrared)"
            Case 47 'IrBus
                result = "IrBus"
        End Select
        Return result
    End Function

End Class
