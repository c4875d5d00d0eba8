''' <summary>
''' Shared lookups for Win32_SoundDevice codes. All four tables repeat, word for word, the
''' functions of the same name in Win32_Processor and Win32_USBController. Editing one copy does
''' not change the others. A code with no entry returns "".
''' </summary>
Public Class Win32_SoundDevice
    ''' <summary>
    ''' Codes 1 through 17. Anything else, including 0, returns "".
    ''' </summary>
    Public Shared Function Availability(Value As Int32) As String
        ' The empty string set here is the fallback. Select Case has no Case Else, so a value such
        ' as 0, 18 or -1 matches no branch, and this initial value reaches the Return unchanged.
        Dim ava As String = ""
        ' Each Case tests the whole Int32 for equality, with no ranges or To clauses. Every code
        ' therefore needs its own branch, and a new code is added as one more Case line.
        Select Case Value
            Case 1
                ava = "Other"
            Case 2
                ava = "Unknown"
            Case 3
                ava = "Running or Full Power"
            Case 4
                ava = "Warning"
            Case 5
                ava = "In Test"
            Case 6
                ava = "Not Applicable"
            Case 7
                ava = "Power Off"
            Case 8
                ava = "Off Line"
            Case 9
                ava = "Off Duty"
            Case 10
                ava = "Degraded"
            Case 11
                ava = "Not Installed"
            Case 12
                ava = "Install Error"
            Case 13
                ava = "Power Save - Unknown"
            Case 14
                ava = "Power Save - Low Power Mode"
            Case 15
                ava = "Power Save - Standby"
            Case 16
                ava = "Power Cycle"
            Case 17
                ava = "Power Save - Warning"
        End Select
        ' There is a single Return after the Select. A caller always gets a String, never Nothing,
        ' and can only recognise an unmapped code by comparing the result with "".
        Return ava
    End Function
    ''' <summary>
    ''' Codes 0 through 31, with 25 and 26 sharing the same text. Other values return "".
    ''' </summary>
    Public Shared Function ConfigManagerErrorCode(Value As Int32) As String
        ' Starts empty for the same reason as in Availability: 32, or any negative code, falls
        ' through every Case and returns this value.
        Dim err As String = ""
        ' Unlike Availability and StatusInfo, this table starts at 0. A result of "" therefore
        ' never stands for code 0 here.
        Select Case Value
            Case 0
                err = "Device is working properly"
            Case 1
                err = "Device is not configured correctly"
            Case 2
                err = "Windows cannot load the driver for this device"
            Case 3
                err = "Driver for this device might be corrupted, or the system may be low on memory or other resources"
            Case 4
                err = "Device is not working properly. One of its drivers or the registry might be corrupted"
            Case 5
                err = "Driver for the device requires a resource that Windows cannot manage"
            Case 6
                err = "Boot configuration for the device conflicts with other devices"
            Case 7
                err = "Cannot filter"
            Case 8
                err = "Driver loader for the device is missing"
            Case 9
                err = "Device is not working properly. The controlling firmware is incorrectly reporting the resources for the device"
            Case 10
                err = "Device cannot start"
            Case 11
                err = "Device failed"
            Case 12
                err = "Device cannot find enough free resources to use"
            Case 13
                err = "Windows cannot verify the device's resources"
            Case 14
                err = "Device cannot work properly until the computer is restarted"
            Case 15
                err = "Device is not working properly due to a possible re-enumeration problem"
            Case 16
                err = "Windows cannot identify all of the resources that the device uses"
            Case 17
                err = "Device is requesting an unknown resource type"
            Case 18
                err = "Device drivers must be reinstalled"
            Case 19
                err = "Failure using the VxD loader"
            Case 20
                err = "Registry might be corrupted"
            Case 21
                err = "System failure. If changing the device driver is ineffective, see the hardware documentation. Windows is removing the device"
            Case 22
                err = "Device is disabled"
            Case 23
                err = "System failure. If changing the device driver is ineffective, see the hardware documentation"
            Case 24
                err = "Device is not present, not working properly, or does not have all of its drivers installed"
            ' Cases 25 and 26 are separate branches that assign identical text. Editing the
            ' wording of only one of them would make the two codes read differently, so both must
            ' be changed together.
            Case 25
                err = "Windows is still setting up the device"
            Case 26
                err = "Windows is still setting up the device"
            Case 27
                err = "Device does not have valid log configuration"
            Case 28
                err = "Device drivers are not installed"
            Case 29
                err = "Device is disabled. The device firmware did not provide the required resources"
            Case 30
                err = "Device is using an IRQ resource that another device is using"
            Case 31
                err = "Device is not working properly. Windows cannot load the required device drivers"
        End Select
        ' The text is returned exactly as written, with no trailing period and no code number
        ' added. A caller that needs the number must keep Value itself.
        Return err
    End Function
    ''' <summary>
    ''' Converts one code per call, codes 0 through 7. Any other value returns "".
    ''' </summary>
    Public Shared Function PowerManagementCapabilities(Value As Int32) As String
        ' Empty by default. Because 0 has an entry in this table, only negative values or values
        ' above 7 come back as "".
        Dim cap As String = ""
        ' A caller holding several codes gets no joined output from here; the results of separate
        ' calls must be combined by the caller.
        Select Case Value
            Case 0
                cap = "Unknown"
            Case 1
                cap = "Not Supported"
            Case 2
                cap = "Disabled"
            Case 3
                cap = "Enabled"
            Case 4
                cap = "Power Saving Modes Entered Automatically"
            Case 5
                cap = "Power State Settable"
            Case 6
                cap = "Power Cycling Supported"
            Case 7
                cap = "Timed Power-On Supported"
        End Select
        Return cap
    End Function
    ''' <summary>
    ''' Codes 1 through 5. A value of 0, or anything else, returns "".
    ''' </summary>
    Public Shared Function StatusInfo(Value As Int32) As String
        ' Empty by default, as in Availability. Code 0 returns "" here even though 0 is mapped in
        ' ConfigManagerErrorCode and PowerManagementCapabilities.
        Dim sta As String = ""
        Select Case Value
            Case 1
                sta = "Other"
            Case 2
                sta = "Unknown"
            Case 3
                sta = "Enabled"
            Case 4
                sta = "Disabled"
            Case 5
                sta = "Not Applicable"
        End Select
        ' With only five entries, any value from 6 upward, as well as 0 or a negative value,
        ' returns the initial "".
        Return sta
    End Function
End Class
