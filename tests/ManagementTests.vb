Imports SysAdmin.Management
Imports Xunit

<Collection("Global")>
Public Class ManagementTests

    <Fact>
    Public Sub NewUserNamesFollowTheSettings()
        Dim saved = {Settings.ManagementUsersDisplayNameFormat, Settings.ManagementUsersLoginPattern, Settings.ManagementUsersLoginFormat}
        Try
            Assert.Equal("Mary Ann Smith", UserNames.DisplayName(" Mary Ann ", "Smith"))
            Assert.Equal("maryann.smith", UserNames.LoginName(" Mary Ann ", "Smith"))
            Assert.Equal("Smith", UserNames.DisplayName("", "Smith"))

            Settings.ManagementUsersDisplayNameFormat = "{1}, {0}"
            Settings.ManagementUsersLoginPattern = "{2}{1}"
            Settings.ManagementUsersLoginFormat = "upper"
            Assert.Equal("Smith, Mary", UserNames.DisplayName("Mary", "Smith"))
            Assert.Equal("MSMITH", UserNames.LoginName("Mary", "Smith"))
            Settings.ManagementUsersLoginFormat = ""
            Assert.Equal("MSmith", UserNames.LoginName("Mary", "Smith"))

            ' A pattern that is not a valid format gives no name, so nothing is created.
            Settings.ManagementUsersLoginPattern = "{4}"
            Assert.Equal("", UserNames.LoginName("Mary", "Smith"))
        Finally
            Settings.ManagementUsersDisplayNameFormat = saved(0)
            Settings.ManagementUsersLoginPattern = saved(1)
            Settings.ManagementUsersLoginFormat = saved(2)
        End Try
    End Sub

    <Fact>
    Public Sub GroupTypeTellsScopeAndSecurity()
        Assert.Equal("Global security", New GroupProperties With {.GroupType = -2147483646}.GroupTypeText)
        Assert.Equal("Domain local security", New GroupProperties With {.GroupType = -2147483643}.GroupTypeText)
        Assert.Equal("Universal distribution", New GroupProperties With {.GroupType = 8}.GroupTypeText)
    End Sub

End Class
