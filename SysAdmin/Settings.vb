''' <summary>
''' Holds the shared theme and notification interval, with their defaults.
''' </summary>
Public Class Settings

    Public Shared Theme As SysAdmin.Controls.modGlobal.ThemeType = SysAdmin.Controls.modGlobal.ThemeType.LightTheme
    Public Shared NotificationInterval As Integer = 5

End Class
