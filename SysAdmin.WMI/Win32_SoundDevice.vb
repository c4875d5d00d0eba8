' Translates small integer codes into fixed English phrases for display, with one Shared function
' for each kind of code. Each function is a self-contained lookup: a Select Case assigns the
' phrase for a recognised value and does nothing for any other value. An unrecognised or
' out-of-range code therefore yields an empty string rather than an exception. No state is kept
' between calls, so the functions need no setup and can be called in any order.
Imports System.Management

''' <summary>
''' All members are Shared, so callers use the class name directly, for example
''' Win32_SoundDevice.StatusInfo(3), without creating an instance.
''' </summary>
Public Class Win32_SoundDevice

#Region "Functions"

    ''' <summary>
    ''' Returns the text for an availability code from 1 to 17; for example 3 gives "Running or Full
    ''' Power". Zero, negative values and anything above 17 match no case and return an empty
    ''' string.
    ''' </summary>
    Public Shared Function Availability(ByVal Value As Int32) As String

        ' The empty-string start is what makes unmatched codes come back as "" instead of Nothing,
        ' so callers can display or concatenate the result without a null check.
        Dim AvailabilityText As String = ""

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

    ''' <summary>
    ''' Maps a configuration error code from 0 to 31 to a sentence; 0 means the device is working
    ''' and every other listed value describes a fault. Every listed message is non-empty, so an
    ''' empty result means the code was outside 0 to 31, for example 32 or -1.
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(ByVal Value As Int32) As String

        Dim ErrorCodeMessage As String = ""

        Select Case Value
            Case 0
                ErrorCodeMessage = "Device is working properly"
            Case 1
                ErrorCodeMessage = "Device is not configured correctly"
            Case 2
                ErrorCodeMessage = "Windows cannot load the driver for this device"
            Case 3
                ErrorCodeMessage = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                ErrorCodeMessage = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                ErrorCodeMessage = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                ErrorCodeMessage = "Boot configuration for the device conflicts with other devices"
            Case 7
                ErrorCodeMessage = "Cannot filter"
            Case 8
                ErrorCodeMessage = "Driver loader for the device is missing"
            Case 9
                ErrorCodeMessage = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                ErrorCodeMessage = "Device cannot start"
            Case 11
                ErrorCodeMessage = "Device failed"
            Case 12
                ErrorCodeMessage = "Device cannot find enough free resources to use"
            Case 13
                ErrorCodeMessage = "Windows cannot verify the device's resources"
            Case 14
                ErrorCodeMessage = "Device cannot work properly until the computer is restarted"
            Case 15
                ErrorCodeMessage = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                ErrorCodeMessage = "Windows cannot identify all of the resources that the device uses"
            Case 17
                ErrorCodeMessage = "Device is requesting an unknown resource type"
            Case 18
                ErrorCodeMessage = "Device drivers must be reinstalled"
            Case 19
                ErrorCodeMessage = "Failure using the VxD loader"
            Case 20
                ErrorCodeMessage = "Registry might be corrupted"
            Case 21
                ErrorCodeMessage = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                ErrorCodeMessage = "Device is disabled"
            Case 23
                ErrorCodeMessage = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                ErrorCodeMessage = "Device is not present, not working properly, or does not have all of its drivers installed"
            ' Codes 25 and 26 produce identical text, so the returned string alone does not show
            ' which of the two was passed.
            Case 25
                ErrorCodeMessage = "Windows is still setting up the device"
            Case 26
                ErrorCodeMessage = "Windows is still setting up the device"
            Case 27
                ErrorCodeMessage = "Device does not have valid log configuration"
            Case 28
                ErrorCodeMessage = "Device drivers are not installed"
            Case 29
                ErrorCodeMessage = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                ErrorCodeMessage = "Device is using an IRQ resource that another device is using"
            Case 31
                ErrorCodeMessage = "Device is not working properly. Windows cannot load the required device drivers"
        End Select

        Return ErrorCodeMessage

    End Function

    ''' <summary>
    ''' Maps a single power-management capability code from 0 to 7 to its text. Unlike Availability
    ''' and StatusInfo, 0 is a defined value here ("Unknown"), while negative values and 8 or more
    ''' return an empty string. The function takes one value, so several codes must be translated
    ''' one call at a time.
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(ByVal Value As Int32) As String

        Dim CapabilityText As String = ""

        Select Case Value
            Case 0
                CapabilityText = "Unknown"
            Case 1
                CapabilityText = "Not Supported"
            Case 2
                CapabilityText = "Disabled"
            Case 3
                CapabilityText = "Enabled"
            Case 4
                CapabilityText = "Power Saving Modes Entered Automatically"
            Case 5
                CapabilityText = "Power State Settable"
            Case 6
                CapabilityText = "Power Cycling Supported"
            Case 7
                CapabilityText = "Timed Power-On Supported"
        End Select

        Return CapabilityText

    End Function

    ''' <summary>
    ''' Maps a status code from 1 to 5; for example 4 gives "Disabled". Zero is not a listed case
    ''' and returns an empty string, the same as any value above 5.
    ''' </summary>
    Public Shared Function StatusInfo(ByVal Value As Int32) As String

        Dim StatusText As String = ""

        Select Case Value
            Case 1
                StatusText = "Other"
            Case 2
                StatusText = "Unknown"
            Case 3
                StatusText = "Enabled"
            Case 4
                StatusText = "Disabled"
            Case 5
                StatusText = "Not Applicable"
        End Select

        Return StatusText

    End Function

#End Region

End Class
