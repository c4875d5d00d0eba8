Imports System.Management

Public Class Win32_VideoController

    '[VideoController.Availability]
    Public Shared Function Availability(Value As Integer) As String
        Dim AvailabilityText As String = ""
        'This property specifies the availability of the device.  The Win32 Availability Guide maps the possible values of the Availability property
        '   1 - Other
        '   2 - Unknown
        '   3 - Running or Full Power
        '   4 - Warning
        '   5 - In Test
        '   6 - Not Applicable
        '   7 - Power Off
        '   8 - Off Line
        '   9 - Off Duty
        '   10 - Degraded
        '   11 - Not Installed
        '   12 - Install Error
        '   13 - Power Save - Unknown
        '   14 - Power Save - Low Power Mode
        '   15 - Power Save - Standby
        '   16 - Power Cycle
        '   17 - Power Save - Warning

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

    '[VideoController.ConfigManagerErrorCode]
    Public Shared Function ConfigManagerErrorCode(Value As Integer) As String
        Dim ConfigManagerErrorCodeText As String = ""
        'This property specifies a DWORD containing additional information about the device's condition. It can be returned regardless of whether or not the device is accessed through a WMI client.
        'The possible values are as follows:
        '   0 This device is working properly.
        '   1 This device is not configured correctly.
        '   2 Windows cannot load the driver for this device.
        '   3 This driver might be corrupted, or the system may be low on memory or other resources.
        '   4 This device is not working properly. One of its drivers or the registry might be corrupted.
        '   5 The driver for the device requires a resource that Windows cannot manage.
        '   6 The boot configuration for the device conflicts with other devices.
        '   7 Cannot filter.
        '   8 The driver loader for the device is missing.
        '   9 This device is not working properly. The controlling firmware is incorrectly reporting the resources for the device.
        '   10 This device cannot start.
        '   11 This device failed.
        '   12 This device cannot find enough free resources to use.
        '   13 Windows cannot verify this device's resources.
        '   14 This device cannot work properly until you restart your computer.
        '   15 This device is not working properly due to a possible re-enumeration problem.
        '   16 Windows cannot identify all of the resources that this device uses.
        '   17 This device is requesting an unknown resource type.
        '   18 Reinstall the drivers for this device.
        '   19 Failure using the VxD loader.
        '   20 Your registry might be corrupted.
        '   21 System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device.
        '   22 This device is disabled.
        '   23 System failure. If changing the device driver is ineffective, see the hardware documentation.
        '   24 This device is not present, is not working properly, or does not have all of its drivers installed.
        '   25 Windows is still setting up this device.
        '   26 Windows is still setting up this device.
        '   27 This device does not have valid log configuration.
        '   28 The drivers for this device are not installed.
        '   29 This device is disabled. The device firmware did not provide the required resources.
        '   30 This device is using an Interrupt Request (IRQ) resource that another device is using.
        '   31 This device is not working properly Windows cannot load the required device drivers.
        Select Case Value
            Case 0
                ConfigManagerErrorCodeText = "Device is working properly"
            Case 1
                ConfigManagerErrorCodeText = "Device is not configured correctly"
            Case 2
                ConfigManagerErrorCodeText = "Windows cannot load the driver for this device"
            Case 3
                ConfigManagerErrorCodeText = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                ConfigManagerErrorCodeText = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                ConfigManagerErrorCodeText = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                ConfigManagerErrorCodeText = "Boot configuration for the device conflicts with other devices"
            Case 7
                ConfigManagerErrorCodeText = "Cannot filter"
            Case 8
                ConfigManagerErrorCodeText = "Driver loader for the device is missing"
            Case 9
                ConfigManagerErrorCodeText = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                ConfigManagerErrorCodeText = "Device cannot start"
            Case 11
                ConfigManagerErrorCodeText = "Device failed"
            Case 12
                ConfigManagerErrorCodeText = "Device cannot find enough free resources to use"
            Case 13
                ConfigManagerErrorCodeText = "Windows cannot verify the device's resources"
            Case 14
                ConfigManagerErrorCodeText = "Device cannot work properly until the computer is restarted"
            Case 15
                ConfigManagerErrorCodeText = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                ConfigManagerErrorCodeText = "Windows cannot identify all of the resources that the device uses"
            Case 17
                ConfigManagerErrorCodeText = "Device is requesting an unknown resource type"
            Case 18
                ConfigManagerErrorCodeText = "Device drivers must be reinstalled"
            Case 19
                ConfigManagerErrorCodeText = "Failure using the VxD loader"
            Case 20
                ConfigManagerErrorCodeText = "Registry might be corrupted"
            Case 21
                ConfigManagerErrorCodeText = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                ConfigManagerErrorCodeText = "Device is disabled"
            Case 23
                ConfigManagerErrorCodeText = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                ConfigManagerErrorCodeText = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                ConfigManagerErrorCodeText = "Windows is still setting up the device"
            Case 26
                ConfigManagerErrorCodeText = "Windows is still setting up the device"
            Case 27
                ConfigManagerErrorCodeText = "Device does not have valid log configuration"
            Case 28
                ConfigManagerErrorCodeText = "Device drivers are not installed"
            Case 29
                ConfigManagerErrorCodeText = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                ConfigManagerErrorCodeText = "Device is using an IRQ resource that another device is using"
            Case 31
                ConfigManagerErrorCodeText = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        Return ConfigManagerErrorCodeText
    End Function

    '[VideoController.PowerManagementCapabilities]
    Public Shared Function PowerManagementCapabilities(Value As Integer) As String
        Dim PowerManagementCapabilitiesText As String = ""
        'VideoController Power Management capabilities has eight known values
        'Value, Meaning
        '0 - Unknown
        '1 - Not Supported
        '2 - Disabled
        '3 - Enabled
        '4 - Power Saving Modes Entered Automatically
        '5 - Power State Settable
        '6 - Power Cycling Supported
        '7 - Timed Power-On Supported

        Select Case Value
            Case 0
                PowerManagementCapabilitiesText = "Unknown"
            Case 1
                PowerManagementCapabilitiesText = "Not Supported"
            Case 2
                PowerManagementCapabilitiesText = "Disabled"
            Case 3
                PowerManagementCapabilitiesText = "Enabled"
            Case 4
                PowerManagementCapabilitiesText = "Power Saving Modes Entered Automatically"
            Case 5
                PowerManagementCapabilitiesText = "Power State Settable"
            Case 6
                PowerManagementCapabilitiesText = "Power Cycling Supported"
            Case 7
                PowerManagementCapabilitiesText = "Timed Power-On Supported"
        End Select
        Return PowerManagementCapabilitiesText
    End Function

    '[VideoController.StatusInfo]
    Public Shared Function StatusInfo(Value As Integer) As String
        Dim StatusInfoText As String = ""
        ' This property indicates whether the logical device is enabled, disabled, or some other condition.  
        '   1 - Other
        '   2 - Unknown
        '   3 - Enabled
        '   4 - Disabled
        '   5 - Not Applicable
        Select Case Value
            Case 1
                StatusInfoText = "Other"
            Case 2
                StatusInfoText = "Unknown"
            Case 3
                StatusInfoText = "Enabled"
            Case 4
                StatusInfoText = "Disabled"
            Case 5
                StatusInfoText = "Not Applicable"
        End Select
        Return StatusInfoText
    End Function

    '[VideoController.AcceleratorCapabilities]
    Public Shared Function AcceleratorCapabilities(Value As Integer) As String
        Dim AcceleratorCapabilitiesText As String = ""
        ' AcceleratorCapabilities property indicates the specific accelerated functions that this controller supports.  This property has four known values
        ' Value, Meaning
        ' 0     Unknown
        ' 1     Other
        ' 2     Graphics Accelerator
        ' 3     3-D Accelerator

        Select Case Value
            Case 0
                AcceleratorCapabilitiesText = "Unknown"
            Case 1
                AcceleratorCapabilitiesText = "Other"
            Case 2
                AcceleratorCapabilitiesText = "Graphics Accelerator"
            Case 3
                AcceleratorCapabilitiesText = "3-D Accelerator"
        End Select
        Return AcceleratorCapabilitiesText
    End Function

    '[VideoController.CurrentScanMode]
    Public Shared Function CurrentScanMode(Value As Integer) As String
        ' CurrentScanMode property indicates the current scan mode of the controller.  This property has four known values
        ' Value, Meaning
        ' 1     Other
        ' 2     Unknown
        ' 3     Interlaced
        ' 4     Noninterlaced

        Dim CurrentScanModeText As String = ""
        Select Case Value
            Case 1
                CurrentScanModeText = "Other"
            Case 2
                CurrentScanModeText = "Unknown"
            Case 3
                CurrentScanModeText = "Interlaced"
            Case 4
                CurrentScanModeText = "Noninterlaced"
        End Select
        Return CurrentScanModeText
    End Function

    '[VideoController.DitherType]
    Public Shared Function DitherType(Value As Integer) As String
        ' This property is not settable. The WMI service returns the following five values.
        ' 
        ' 1 - No dithering.
        ' 2 - Dithering with a coarse brush.
        ' 3 - Dithering with a fine brush.
        ' 4 - Line art dithering.
        ' 5 - Device does grayscaling.

        Dim DitherTypeText As String = ""
        Select Case Value
            Case 1
                DitherTypeText = "No dithering"
            Case 2
                DitherTypeText = "Dithering with a coarse brush"
            Case 3
                DitherTypeText = "Dithering with a fine brush"
            Case 4
                DitherTypeText = "Line art dithering"
            Case 5
                DitherTypeText = "Device does gray scaling"
        End Select
        Return DitherTypeText
    End Function

    '[VideoController.ICMIntent]
    Public Shared Function ICMIntent(Value As Integer) As String
        ' This property is not settable. 
        ' If the device profile indicates more than one intent, the preferred intent is provided.  This property has three known values.

        '1 - Saturation
        '2 - Contrast
        '3 - Exact Color

        Dim ICMIntentText As String = ""
        Select Case Value
            Case 1
                ICMIntentText = "Saturation"
            Case 2
                ICMIntentText = "Contrast"
            Case 3
                ICMIntentText = "Exact Color"
        End Select
        Return ICMIntentText
    End Function

    '[VideoController.ICMMethod]
    Public Shared Function ICMMethod(Value As Integer) As String
        ' This property is not settable.  This property indicates the method that is used for Image Color Matching for this device.  The Windows API returns this profile and is not verified.  This property has four known values.
        ' 1 - Disabled
        ' 2 - Windows
        ' 3 - Device Driver
        ' 4 - Destination Device

        Dim ICMMethodText As String = ""
        Select Case Value
            Case 1
                ICMMethodText = "Disabled"
            Case 2
                ICMMethodText = "Windows"
            Case 3
                ICMMethodText = "Device Driver"
            Case 4
                ICMMethodText = "Destination Device"
        End Select
        Return ICMMethodText
    End Function

    '[VideoController.ProtocolSupported]
    Public Shared Function ProtocolSupported(Value As Integer) As String
        ' This property contains an enumerated list of protocols used by this device to transmit or receive data. This can be used to specify the bus type of devices or could be used to describe legacy controllers. This property is inherited from CIM_AdapterCard. Any of the following values can be used:

        '    1 - Other
        '    2 - Unknown
        '    3 - EISA
        '    4 - ISA
        '    5 - PCI
        '    6 - ATA/ATAPI
        '    7 - Flexible Diskette
        '    8 - 1496
        '    9 - SCSI Parallel Interface
        '    10 - SCSI Fibre Channel Protocol
        '    11 - SCSI Serial Bus Protocol
        '    12 - SCSI Serial Bus Protocol-2 (1394)
        '    13 - SCSI Serial Storage Architecture
        '    14 - VESA
        '    15 - PCMCIA
        '    16 - Universal Serial Bus
        '    17 - Parallel Protocol
        '    18 - ESCON
        '    19 - Diagnostic
        '    20 - I2C
        '    21 - Power
        '    22 - HIPPI
        '    23 - MultiBus
        '    24 - VME
        '    25 - IPI
        '    26 - IEEE-488
        '    27 - RS232
        '    28 - IEEE 802.3 10BASE5
        '    29 - IEEE 802.3 10BASE2
        '    30 - IEEE 802.3 1BASE5
        '    31 - IEEE 802.3 10BROAD36
        '    32 - IEEE 802.3 100BASEVG
        '    33 - IEEE 802.5 Token-Ring
        '    34 - ANSI X3T9.5 FDDI
        '    35 - MCA
        '    36 - ESDI
        '    37 - IDE
        '    38 - CMD
        '    39 - ST506
        '    40 - DSSI
        '    41 - QIC2
        '    42 - Enhanced ATA/IDE
        '    43 - AGP
        '    44 - TWIRP (two-way infrared)
        '    45 - FIR (fast infrared)
        '    46 - SIR (serial infrared)
        '    47 - IrBus

        Dim ProtocolSupportedText As String = ""
        Select Case Value
            Case 1
                ProtocolSupportedText = "Other"
            Case 2
                ProtocolSupportedText = "Unknown"
            Case 3
                ProtocolSupportedText = "EISA"
            Case 4
                ProtocolSupportedText = "ISA"
            Case 5
                ProtocolSupportedText = "PCI"
            Case 6
                ProtocolSupportedText = "ATA/ATAPI"
            Case 7
                ProtocolSupportedText = "Flexible Diskette"
            Case 8
                ProtocolSupportedText = "1496"
            Case 9
                ProtocolSupportedText = "SCSI Parallel Interface"
            Case 10
                ProtocolSupportedText = "SCSI Fibre Channel Protocol"
            Case 11
                ProtocolSupportedText = "SCSI Serial Bus Protocol"
            Case 12
                ProtocolSupportedText = "SCSI Serial Bus Protocol-2 (1394)"
            Case 13
                ProtocolSupportedText = "SCSI Serial Storage Architecture"
            Case 14
                ProtocolSupportedText = "VESA"
            Case 15
                ProtocolSupportedText = "PCMCIA"
            Case 16
                ProtocolSupportedText = "Universal Serial Bus"
            Case 17
                ProtocolSupportedText = "Parallel Protocol"
            Case 18
                ProtocolSupportedText = "ESCON"
            Case 19
                ProtocolSupportedText = "Diagnostic"
            Case 20
                ProtocolSupportedText = "I2C"
            Case 21
                ProtocolSupportedText = "Power"
            Case 22
                ProtocolSupportedText = "HIPPI"
            Case 23
                ProtocolSupportedText = "MultiBus"
            Case 24
                ProtocolSupportedText = "VME"
            Case 25
                ProtocolSupportedText = "IPI"
            Case 26
                ProtocolSupportedText = "IEEE-488"
            Case 27
                ProtocolSupportedText = "RS232"
            Case 28
                ProtocolSupportedText = "IEEE 802.3 10BASE5"
            Case 29
                ProtocolSupportedText = "IEEE 802.3 10BASE2"
            Case 30
                'IEEE 802.3 1BASE5
                ProtocolSupportedText = "IEEE 802.3 1BASE5"
            Case 31
                ProtocolSupportedText = "IEEE 802.3 10BROAD36"
            Case 32
                ProtocolSupportedText = "IEEE 802.3 100BASEVG"
            Case 33
                ProtocolSupportedText = "IEEE 802.5 Token-Ring"
            Case 34
                ProtocolSupportedText = "ANSI X3T9.5 FDDI"
            Case 35
                ProtocolSupportedText = "MCA"
            Case 36
                ProtocolSupportedText = "ESDI"
            Case 37
                ProtocolSupportedText = "IDE"
            Case 38
                ProtocolSupportedText = "CMD"
            Case 39
                ProtocolSupportedText = "ST506"
            Case 40
                ProtocolSupportedText = "DSSI"
            Case 41
                ProtocolSupportedText = "QIC2"
            Case 42
                ProtocolSupportedText = "Enhanced ATA/IDE"
            Case 43
                ProtocolSupportedText = "AGP"
            Case 44
                'TWIRP (two-way infrared)
                ProtocolSupportedText = "TWIRP (two-way infrared)"
            Case 45
                'FIR (fast infrared)
                ProtocolSupportedText = "FIR (fast infrared)"
            Case 46
                'SIR (serial infrared)
                ProtocolSupportedText = "SIR (serial infrared)"
            Case 47
                'IrBus
                ProtocolSupportedText = "IrBus"
        End Select
        Return ProtocolSupportedText
    End Function
End Class
