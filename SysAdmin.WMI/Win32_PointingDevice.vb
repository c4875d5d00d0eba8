Imports System.Management
Imports System.Management.Instrumentation
Imports System.Security.Permissions

Public Class Win32_PointingDevice
    ''' <summary>
    '''     Availability and status of the device.
    ''' </summary>
    ''' <remarks>
    '''     ValueMap("1", "2", "3", "4", "5", "Off Duty",
    '''         "10", "11")
    '''     Values("Off Duty"), 
    '''     ValueMap("12", "13", "14", "15", "16..32767",
    '''         "32768..65535")
    '''     Values("Power Save - Unknown",
    '''         "Power Save - Low Power Mode", 
    '''            "Power Save - Standby", "Power Cycle",
    '''         "Power Save - Warning", "DMTF Reserved", 
    '''            "Vendor Reserved")
    ''' </remarks>
    Public Shared Function Availability(ByVal Value As Integer) _
        As String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 1
                mReturnTranslation = "Other"
            Case 2
                mReturnTranslation = "Unknown"
            Case 3
                mReturnTranslation = "Running or Full Power"
            Case 4
                mReturnTranslation = "Warning"
            Case 5
                mReturnTranslation = "In Test"
            Case 6
                mReturnTranslation = "Not Applicable"
            Case 7
                mReturnTranslation = "Power Off"
            Case 8
                mReturnTranslation = "Off Line"
            Case 9
                mReturnTranslation = "Off Duty"
            Case 10
                mReturnTranslation = "Degraded"
            Case 11
                mReturnTranslation = "Not Installed"
            Case 12
                mReturnTranslation = "Install Error"
            Case 13
                mReturnTranslation = "Power Save - Unknown"
            Case 14
                mReturnTranslation = "Power Save - Low Power Mode"
            Case 15
                mReturnTranslation = "Power Save - Standby"
            Case 16
                mReturnTranslation = "Power Cycle"
            Case 17
                mReturnTranslation = "Power Save - Warning"
        End Select
        Return mReturnTranslation
    End Function

    ''' <summary>
    '''         Additional supplementary info.
    ''' </summary>
    ''' <remarks>
    '''ValueMap("0", "1..32767", "32768..65535")
    '''Values("Device is working properly", 
    '''     "Device is not configured correctly", 
    '''    "Windows cannot load the driver for this device", 
    '''     "Driver for this device might be corrupted, or the 
    '''     system may be low on memory or other resources",
    ''' "Device is not working properly. One of its drivers or 
    '''  the registry might be corrupted",
    ''' "Driver for the device requires a resource that 
    '''  Windows cannot manage",
    ''' "Boot configuration for the device conflicts with 
    '''  other devices",
    ''' "Cannot filter", "Driver loader for the device is 
    '''  missing", 
    ''' "Device is not working properly. The controlling 
    '''  firmware is incorrectly reporting the resources for 
    '''  the device.", 
    ''' "Device cannot start", "Device failed",
    ''' "Device cannot find enough free resources to use", 
    ''' "Windows cannot verify the device's resources", 
    ''' "Device cannot work properly until the computer is 
    '''  restarted", 
    ''' "Device is not working properly due to a possible 
    '''  re-enumeration problem", 
    ''' "Windows cannot identify all of the resources that 
    '''  the device uses", 
    ''' "Device is requesting an unknown resource type", 
    ''' "Device drivers must be reinstalled", "Failure using 
    '''  the VxD loader", "Registry might be corrupted", 
    ''' "System failure. If changing the device driver is 
    '''  ineffective, see the hardware documentation. Windows 
    '''  is removing the device", 
    ''' "Device is disabled", "System failure. If changing 
    '''  the device driver is ineffective, see the hardware 
    '''  documentation.", "Device is not present, not working 
    '''  properly, or does not have all of its drivers 
    '''  installed", 
    ''' "Windows is still setting up the device", "Windows is
    '''  still setting up the device",
    ''' "Device does not have valid log configuration", 
    ''' "Device drivers are not installed", "Device is disabled.
    '''  The device firmware did not provide the required 
    '''  resources.", 
    ''' "Device is using an IRQ resource that another device is
    '''  using.", 
    ''' "Device is not working properly . Windows cannot load 
    '''  the required device drivers.", "DMTF Reserved", 
    ''' "Vendor Reserved")
    ''' </remarks>
    Public Shared Function ConfigManagerErrorCode(ByVal Value As _
        Integer) As String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 0
                mReturnTranslation = "Device is working properly"
            Case 1
                mReturnTranslation = _
                    "Device is not configured correctly"
            Case 2
                mReturnTranslation = _
                    "Windows cannot load the driver for this device"
            Case 3
                mReturnTranslation = _
                    "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                mReturnTranslation = _
                    "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                mReturnTranslation = _
                    "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                mReturnTranslation = _
                    "Boot configuration for the device conflicts with other devices"
            Case 7
                mReturnTranslation = "Cannot filter"
            Case 8
                mReturnTranslation = _
                    "Driver loader for the device is missing"
            Case 9
                mReturnTranslation = _
                    "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                mReturnTranslation = "Device cannot start"
            Case 11
                mReturnTranslation = "Device failed"
            Case 12
                mReturnTranslation = _
                    "Device cannot find enough free resources to use"
            Case 13
                mReturnTranslation = _
                    "Windows cannot verify the device's resources"
            Case 14
                mReturnTranslation = _
                    "Device cannot work properly until the computer is restarted"
            Case 15
                mReturnTranslation = _
                    "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                mReturnTranslation = _
                    "Windows cannot identify all of the resources that the device uses"
            Case 17
                mReturnTranslation = _
                    "Device is requesting an unknown resource type"
            Case 18
                mReturnTranslation = _
                    "Device drivers must be reinstalled"
            Case 19
                mReturnTranslation = _
                    "Failure using the VxD loader"
            Case 20
                mReturnTranslation = _
                    "Registry might be corrupted"
            Case 21
                mReturnTranslation = _
                    "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                mReturnTranslation = "Device is disabled"
            Case 23
                mReturnTranslation = _
                    "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                mReturnTranslation = _
                    "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                mReturnTranslation = _
                    "Windows is still setting up the device"
            Case 26
                mReturnTranslation = _
                    "Windows is still setting up the device"
            Case 27
                mReturnTranslation = _
                    "Device does not have valid log configuration"
            Case 28
                mReturnTranslation = _
                    "Device drivers are not installed"
            Case 29
                mReturnTranslation = _
                    "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                mReturnTranslation = _
                    "Device is using an IRQ resource that another device is using"
            Case 31
                mReturnTranslation = _
                    "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        Return mReturnTranslation
    End Function

    ''' <summary>
    '''     What power management features the device 
    '''     supports.
    ''' </summary>
    ''' <remarks>
    '''ValueMap("0", "1", "2", "3", "4", "5", "6", "7")
    '''Values("Unknown", "Not Supported", "Disabled", "Enabled", 
    '''     "Power Saving Modes Entered Automatically", 
    '''     "Power State Settable", "Power Cycling 
    '''     Supported", "Timed Power-On Supported")
    ''' </remarks>
    Public Shared Function PowerManagementCapabilities(ByVal Value _
        As Integer) As String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 0
                mReturnTranslation = "Unknown"
            Case 1
                mReturnTranslation = "Not Supported"
            Case 2
                mReturnTranslation = "Disabled"
            Case 3
                mReturnTranslation = "Enabled"
            Case 4
                mReturnTranslation = _
                    "Power Saving Modes Entered Automatically"
            Case 5
                mReturnTranslation = "Power State Settable"
            Case 6
                mReturnTranslation = "Power Cycling Supported"
            Case 7
                mReturnTranslation = "Timed Power-On Supported"

        End Select
        Return mReturnTranslation
    End Function

    ''' <summary>
    '''     String describing the current status.
    ''' </summary>
    ''' <remarks>
    '''     ValueMap("1", "2", "3", "4", "5..9", 
    '''      "10..32767", "32768..65535")
    '''     Values("Other", "Unknown", "Enabled", 
    '''      "Disabled", "Not Applicable",
    '''      "DMTF Reserved", "Vendor Reserved"),
    '''     MappingStrings("MIF.DMTF|ComponentID|001.5")
    ''' </remarks>
    Public Shared Function StatusInfo(ByVal Value As Integer) As _
        String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 1
                mReturnTranslation = "Other"
            Case 2
                mReturnTranslation = "Unknown"
            Case 3
                mReturnTranslation = "Enabled"
            Case 4
                mReturnTranslation = "Disabled"
            Case 5
                mReturnTranslation = "Not Applicable"
        End Select
        Return mReturnTranslation
    End Function

    ''' <summary>
    '''     Type of interface used for this pointing device.
    ''' </summary>
    ''' <remarks>
    '''     ValueMap("1", "2", "3", "4", "5", "6", "7", "8", 
    '''        "9..159", "160", "161", "162", "163..65535"),
    '''     Values("Other", "Unknown", "Serial", "PS/2", 
    '''       "Infrared",
    '''     "HP-HIL", "Bus Mouse", "ADB (Apple Desktop Bus)",
    '''     "DMTF Reserved", "Bus Mouse DB-9",
    '''     "Bus Mouse Micro-DIN", "USB", "Vendor Reserved")
    ''' </remarks>
    Public Shared Function DeviceInterface(ByVal Value As Integer) _
        As String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 1
                mReturnTranslation = "Other"
            Case 2
                mReturnTranslation = "Unknown"
            Case 3
                mReturnTranslation = "Serial"
            Case 4
                mReturnTranslation = "PS/2"
            Case 5
                mReturnTranslation = "Infrared"
            Case 6
                mReturnTranslation = "HP-HIL"
            Case 7
                mReturnTranslation = "Bus Mouse"
            Case 8
                mReturnTranslation = "ADB (Apple Desktop Bus)"
            Case 160
                mReturnTranslation = "Bus Mouse DB-9"
            Case 161
                mReturnTranslation = "Bus Mouse Micro-DIN"
            Case 162
                mReturnTranslation = "USB"
        End Select
        Return mReturnTranslation
    End Function

    ''' <summary>
    '''         Handedness for this pointing device.
    ''' </summary>
    ''' <remarks>
    '''         ValueMap("0", "1", "2", "3")
    '''         Values("Unknown", "Not Applicable", 
    '''             "Right-Handed Operation", 
    '''         "Left-Handed Operation")
    ''' </remarks>
    Public Shared Function Handedness(ByVal Value As Integer) As _
        String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 0
                mReturnTranslation = "Unknown"
            Case 1
                mReturnTranslation = "Not Applicable"
            Case 2
                mReturnTranslation = "Right-Handed Operation"
            Case 3
                mReturnTranslation = "Left-Handed Operation"
        End Select
        Return mReturnTranslation
    End Function

    ''' <summary>
    '''     Pointing device type.
    ''' </summary>
    ''' <remarks>
    '''     ValueMap("1", "2", "3", "4", "5", "6", "7", "8",
    '''         "9..32767")
    '''     Values("Other", "Unknown", "Mouse", "Track Ball", 
    '''         "Track Point", "Glide Point", "Touch Pad", 
    '''     "Touch Screen", "Mouse - Optical Sensor", 
    '''     "DMTF Reserved")
    ''' </remarks>
    Public Shared Function PointingType(ByVal Value As Integer) As _
        String
        Dim mReturnTranslation As String = ""
        Select Case Value
            Case 1
                mReturnTranslation = "Other"
            Case 2
                mReturnTranslation = "Unknown"
            Case 3
                mReturnTranslation = "Mouse"
            Case 4
                mReturnTranslation = "Track Ball"
            Case 5
                mReturnTranslation = "Track Point"
            Case 6
                mReturnTranslation = "Glide Point"
            Case 7
                mReturnTranslation = "Touch Pad"
            Case 8
                mReturnTranslation = "Touch Screen"
            Case 9
                mReturnTranslation = "Mouse - Optical Sensor"
        End Select
        Return mReturnTranslation
    End Function


End Class
