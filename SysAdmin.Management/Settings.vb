''' <summary>
''' The management settings. SettingsControl sets them and ConfigSettings saves and loads every
''' public Shared field by name, so each field needs a value that is not Nothing.
''' </summary>
Public Class Settings

    ''' Seconds between two reads of a computer's performance counters.
    Public Shared ComputersPerfomanceMonitorTimerInterval As Integer = 5

    ''' Seconds a loaded object list is kept before it is read again.
    Public Shared ManagementCacheTimerInterval As Integer = 300

    ''' A new user's full (display) name: {0} first name, {1} last name, {2} and {3} their first letters.
    Public Shared ManagementUsersDisplayNameFormat As String = "{0} {1}"

    ''' A new user's logon name, with the same placeholders as the display name.
    Public Shared ManagementUsersLoginPattern As String = "{0}.{1}"

    ''' The letter case of a new user's logon name: lower, upper, or anything else to keep it as built.
    Public Shared ManagementUsersLoginFormat As String = "lower"

    ''' The password given to a user whose password is reset.
    Public Shared ManagementUsersDefaultResetPassword As String = ""

    ''' Load the object list when its tab is clicked.
    Public Shared ManagementLoadListOnNavigate As Boolean = True

End Class
