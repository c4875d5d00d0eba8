''' <summary>
''' Holds only shared lookup functions for pointing device codes. Every function here starts
''' from an empty string, so an unmapped code, negative ones included, returns "" rather than
''' Nothing or an exception. The numbering also differs between functions: "Unknown" is 2 in
''' some and 0 in others, so one table cannot serve them all.
''' </summary>
Public Class Win32_PointingDevice

#Region " Public Shared Methods "

#Region " Availability "

    ' ***********************************************************************
    ' Public Shared Function Availability
    ' 
    ''' <summary>
    ''' Returns an Availability string value for the specified
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function Availability(
        Value As Integer) As String
        '
        ' ----- define a default return value.
        '
        Dim Return_String As String = ""

        '
        ' ----- get the string value for the specified Availability.
        '
        Select Case Value
            ' There is no Case 0, so a value of 0 returns "". "Unknown" here is code 2.
            Case 1
                ' Return_string is the same local as Return_String, because Visual Basic names
                ' are not case-sensitive.
                Return_string = "Other"
            Case 2
                Return_string = "Unknown"
            Case 3
                Return_string = "Running or Full Power"
            Case 4
                Return_string = "Warning"
            Case 5
                Return_string = "In Test"
            Case 6
                Return_string = "Not Applicable"
            Case 7
                Return_string = "Power Off"
            Case 8
                Return_string = "Off Line"
            Case 9
                Return_string = "Off Duty"
            Case 10
                Return_string = "Degraded"
            Case 11
                Return_string = "Not Installed"
            Case 12
                Return_string = "Install Error"
            Case 13
                Return_string = "Power Save - Unknown"
            Case 14
                Return_string = "Power Save - Low Power Mode"
            Case 15
                Return_string = "Power Save - Standby"
            Case 16
                Return_string = "Power Cycle"
            Case 17
                Return_string = "Power Save - Warning"
        End Select

        ' An empty result means the code was not in 1 to 17. Test for "" before display rather
        ' than expecting "Unknown".
        Return Return_String
    End Function

#End Region ' Availability

#Region " ConfigManagerErrorCode "

    ' ***********************************************************************
    ' Public Shared Function ConfigManagerErrorCode
    ' 
    ''' <summary>
    ''' Returns a Config Manager Error Code string value for the specified Value.
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function ConfigManagerErrorCode(
            Value As Integer) As String
        '
        ' ----- define a default return value.
        '
        Dim Return_String As String = ""

        '
        ' ----- get the string value for the specified Config Manager Error Code.
        '
        Select Case Value
            ' Code 0 is the only value that means the device is working; every other mapped
            ' code describes a problem. Values below 0 or above 31 return "".
            Case 0
                Return_string = "Device is working properly"
            Case 1
                Return_string = "Device is not configured correctly"
            Case 2
                Return_string = "Windows cannot load the driver for this device"
            Case 3
                Return_string = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                Return_string = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                Return_string = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                Return_string = "Boot configuration for the device conflicts with other devices"
            Case 7
                Return_string = "Cannot filter"
            Case 8
                Return_string = "Driver loader for the device is missing"
            Case 9
                Return_string = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                Return_string = "Device cannot start"
            Case 11
                Return_string = "Device failed"
            Case 12
                Return_string = "Device cannot find enough free resources to use"
            Case 13
                Return_string = "Windows cannot verify the device's resources"
            Case 14
                Return_string = "Device cannot work properly until the computer is restarted"
            Case 15
                Return_string = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                Return_string = "Windows cannot identify all of the resources that the device uses"
            Case 17
                Return_string = "Device is requesting an unknown resource type"
            Case 18
                Return_string = "Device drivers must be reinstalled"
            Case 19
                Return_string = "Failure using the VxD loader"
            Case 20
                Return_string = "Registry might be corrupted"
            Case 21
                ' The texts for codes 21 and 23 begin alike and differ only in the closing
                ' clause about the device being removed. Keep both full sentences when editing
                ' either one.
                Return_string = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                Return_string = "Device is disabled"
            Case 23
                Return_string = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                Return_string = "Device is not present, not working properly, or does not have all of its drivers installed"
            Case 25
                Return_string = "Windows is still setting up the device"
            ' Codes 25 and 26 map to identical text, so the returned string alone cannot tell
            ' them apart. Keep the numeric code as well if the distinction matters.
            Case 26
                Return_string = "Windows is still setting up the device"
            Case 27
                Return_string = "Device does not have valid log configuration"
            Case 28
                Return_string = "Device drivers are not installed"
            Case 29
                Return_string = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                Return_string = "Device is using an IRQ resource that another device is using"
            Case 31
                Return_string = "Device is not working properly. Windows cannot load the required device drivers"
        End Select

        ' Callers that show this text should check for an empty result, which is returned for
        ' any code outside 0 to 31.
        Return Return_String
    End Function

#End Region ' ConfigManagerErrorCode

#Region " PowerManagementCapabilities "

    ' ***********************************************************************
    ' Public Shared Function PowerManagementCapabilities
    ' 
    ''' <summary>
    ''' Returns a Power Management Capabilities string value for the 
    ''' specified Value.
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function PowerManagementCapabilities(
        Value As Integer) As String
        '
        ' ----- define a default return value.
        '
        Dim Return_String As String = ""

        '
        ' ----- get the string value for the specified Power Management Capabilities.
        '
        Select Case Value
            ' Each call maps a single code. Where several codes are reported together, each
            ' must be passed in turn and the results combined by the caller. Here 0 is
            ' "Unknown", and 8 or higher returns "".
            Case 0
                Return_string = "Unknown"
            Case 1
                Return_string = "Not Supported"
            Case 2
                Return_string = "Disabled"
            Case 3
                Return_string = "Enabled"
            Case 4
                Return_string = "Power Saving Modes Entered Automatically"
            Case 5
                Return_string = "Power State Settable"
            Case 6
                Return_string = "Power Cycling Supported"
            Case 7
                Return_string = "Timed Power-On Supported"
        End Select

        Return Return_String
    End Function

#End Region ' PowerManagementCapabilities

#Region " StatusInfo "

    ' ***********************************************************************
    ' Public Shared Function StatusInfo
    ' 
    ''' <summary>
    ''' Returns a Status Info string value for the specified Value.
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function StatusInfo(
        Value As Integer) As String
        '
        ' ----- define a default return value.
        '
        Dim Return_String As String = ""

        '
        ' ----- get the string value for the specified Status Info.
        '
        Select Case Value
            ' Only codes 1 to 5 are mapped. 0 returns "", and "Unknown" is code 2, matching
            ' Availability rather than Handedness.
            Case 1
                Return_string = "Other"
            Case 2
                Return_string = "Unknown"
            Case 3
                Return_string = "Enabled"
            Case 4
                Return_string = "Disabled"
            Case 5
                Return_string = "Not Applicable"
        End Select

        Return Return_String
    End Function

#End Region ' StatusInfo

#Region " DeviceInterface "

    ' ***********************************************************************
    ' Public Shared Function DeviceInterface
    ' 
    ''' <summary>
    ''' Returns a Device Interface string value for the specified Value.
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function DeviceInterface(
        Value As Integer) As String
        '
        ' ----- define a default return value.
        '
        Dim Return_String As String = ""

        '
        ' ----- get the string value for the specified Device Interface.
        '
        Select Case Value
            ' Codes 1 to 8 and 160 to 162 are mapped, with a gap between them. Any value from
            ' 9 through 159 returns "" just like any other unmapped code. For example, 162
            ' gives "USB" and 100 gives "".
            Case 1
                Return_string = "Other"
            Case 2
                Return_string = "Unknown"
            Case 3
                Return_string = "Serial"
            Case 4
                Return_string = "PS/2"
            Case 5
                Return_string = "Infrared"
            Case 6
                Return_string = "HP-HIL"
            Case 7
                Return_string = "Bus Mouse"
            Case 8
                Return_string = "ADB (Apple Desktop Bus)"
            Case 160
                Return_string = "Bus Mouse DB-9"
            Case 161
                Return_string = "Bus Mouse Micro-DIN"
            Case 162
                Return_string = "USB"
        End Select

        ' Returns "" for the gap values and for anything above 162, so an empty string does
        ' not imply a bad input.
        Return Return_String
    End Function

#End Region ' DeviceInterface

#Region " Handedness "

    ' ***********************************************************************
    ' Public Shared Function Handedness
    ' 
    ''' <summary>
    ''' Returns a Handedness string value for the specified Value.
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function Handedness(
        Value As Integer) As String

        ' ----- define a default return value.
        Dim Return_String As String = ""

        ' ----- get the string value for the specified Handedness.
        Select Case Value
            ' Here 0 is "Unknown" and 1 is "Not Applicable". That differs from Availability
            ' and StatusInfo, where "Unknown" is 2 and "Not Applicable" is 6 or 5.
            Case 0
                Return_string = "Unknown"
            Case 1
                Return_string = "Not Applicable"
            Case 2
                Return_string = "Right-Handed Operation"
            Case 3
                Return_string = "Left-Handed Operation"
        End Select

        ' Any value other than 0 to 3 returns "".
        Return Return_String
    End Function

#End Region ' Handedness

#Region " PointingType "

    ' ***********************************************************************
    ' Public Shared Function PointingType
    ' 
    ''' <summary>
    ''' Returns a Pointing Type string value for the specified value.
    ''' May return Empty String.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function PointingType(
        Value As Integer) As String

        ' ----- define a default return value.
        Dim Return_String As String = ""

        ' ----- get the string value for the specified Pointing Type.
        Select Case Value
            ' Codes 1 to 9 are mapped, with "Unknown" at 2. 0 and any value above 9 return "".
            Case 1
                Return_string = "Other"
            Case 2
                Return_string = "Unknown"
            Case 3
                Return_string = "Mouse"
            Case 4
                Return_string = "Track Ball"
            Case 5
                Return_string = "Track Point"
            Case 6
                Return_string = "Glide Point"
            Case 7
                Return_string = "Touch Pad"
            Case 8
                Return_string = "Touch Screen"
            Case 9
                Return_string = "Mouse - Optical Sensor"
        End Select

        Return Return_String
    End Function

#End Region ' PointingType

#End Region ' Public Shared Methods

End Class
