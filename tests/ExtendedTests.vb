' A new Extension with no licence is expected to report IsValid as False.
Imports Xunit

Public Class ExtendedTests

    <Fact>
    Public Sub ExtensionIsNotValidWithoutALicence()
        Assert.False(New Extended.Extension().IsValid)
    End Sub

End Class
