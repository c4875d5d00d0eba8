' Round-trips the settings that several modules keep in shared static properties through
' ConfigSettings. One test sets distinct values, saves them, overwrites them and loads, expecting
' the saved values back. The other expects a missing or malformed file to leave the current values
' as they are. Both work on static state and on real files in one common folder, hence the Global
' collection.
Imports System.IO
Imports SysAdmin.Controls
Imports Xunit

<Collection("Global")>
Public Class ConfigSettingsTests

    ''' <summary>
    ''' The folder under CommonApplicationData where the saved files live; the second test deletes
    ''' and corrupts files there directly.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "SeltaZo", "SysAdmin Anywhere")

    <Fact>
    Public Sub SaveThenLoadBringsBackEverySetting()
        ' A fresh path per run, so a match after Load cannot come from a file saved by an earlier
        ' run.
        Dim inventoryPath As String = Path.Combine(Path.GetTempPath(), "inventory-" & Guid.NewGuid().ToString("N"))
        Management.Settings.ManagementCacheTimerInterval = 42
        Management.Settings.ManagementUsersLoginPattern = "{1}{0}"
        Management.Settings.ManagementLoadListOnNavigate = False
        Reports.Settings.ShowReportDate = False
        ActiveDirectory.Settings.SearchSizeLimit = 77
        Global.SysAdmin.Settings.Theme = modGlobal.ThemeType.LightTheme
        Global.SysAdmin.Settings.NotificationInterval = 9
        Extended.Settings.InventoryPath = inventoryPath
        Dim config As New ConfigSettings()
        config.Save()

        ' Every value here differs from the saved one, so any setting that Load fails to restore
        ' makes its assertion fail.
        Management.Settings.ManagementCacheTimerInterval = 1
        Management.Settings.ManagementUsersLoginPattern = ""
        Management.Settings.ManagementLoadListOnNavigate = True
        Reports.Settings.ShowReportDate = True
        ActiveDirectory.Settings.SearchSizeLimit = 1
        Global.SysAdmin.Settings.Theme = modGlobal.ThemeType.DarkTheme
        Global.SysAdmin.Settings.NotificationInterval = 1
        Extended.Settings.InventoryPath = ""
        config.Load()

        Assert.Equal(42, Management.Settings.ManagementCacheTimerInterval)
        Assert.Equal("{1}{0}", Management.Settings.ManagementUsersLoginPattern)
        Assert.False(Management.Settings.ManagementLoadListOnNavigate)
        Assert.False(Reports.Settings.ShowReportDate)
        Assert.Equal(77, ActiveDirectory.Settings.SearchSizeLimit)
        Assert.Equal(modGlobal.ThemeType.LightTheme, Global.SysAdmin.Settings.Theme)
        Assert.Equal(9, Global.SysAdmin.Settings.NotificationInterval)
        Assert.Equal(inventoryPath, Extended.Settings.InventoryPath)
    End Sub

    <Fact>
    Public Sub MissingOrBrokenFilesLeaveTheSettings()
        Dim config As New ConfigSettings()
        ' File.Delete does nothing if the file is already absent. The truncated XML checks that
        ' Load skips a file it cannot parse rather than throwing.
        File.Delete(Path.Combine(Folder, "activedirectory.config"))
        File.WriteAllText(Path.Combine(Folder, "sysadmin.config"), "<sysadmin><field name=")
        ActiveDirectory.Settings.SearchSizeLimit = 500
        Global.SysAdmin.Settings.NotificationInterval = 6
        config.Load()
        Assert.Equal(500, ActiveDirectory.Settings.SearchSizeLimit)
        Assert.Equal(6, Global.SysAdmin.Settings.NotificationInterval)
    End Sub

End Class
