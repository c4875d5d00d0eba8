' Checks the Converting helpers that turn directory, registry and numeric values into display
' text, each assertion pinning one input to its exact output.
Imports System.Globalization
Imports System.Threading
Imports SysAdmin.ActiveDirectory
Imports Xunit

Public Class ConvertingTests

    <Fact>
    Public Sub FromPropertyTurnsDirectoryValuesIntoText()
        ' Byte arrays come out as space-separated hex, with a 0x prefix for the directory source
        ' and none for the registry. String arrays are joined with semicolons, and Nothing or an
        ' empty array of either kind gives "<Not Set>".
        Assert.Equal("0x0A 0xFF", Converting.FromProperty(New Byte() {10, 255}, Converting.fromObj.ActiveDirectory))
        Assert.Equal("0A FF", Converting.FromProperty(New Byte() {10, 255}, Converting.fromObj.Registry))
        Assert.Equal("a;b", Converting.FromProperty(New String() {"a", "b"}, Converting.fromObj.ActiveDirectory))
        Assert.Equal("<Not Set>", Converting.FromProperty(Nothing, Converting.fromObj.ActiveDirectory))
        Assert.Equal("<Not Set>", Converting.FromProperty(New Byte() {}, Converting.fromObj.ActiveDirectory))
        Assert.Equal("<Not Set>", Converting.FromProperty(New String() {}, Converting.fromObj.RegistryEditor))
        ' HighPart 1 and LowPart 7 combine as 1 × 4294967296 + 7 = 4294967303.
        Assert.Equal("4294967303", Converting.FromLargeInteger(New LargeValue With {.HighPart = 1, .LowPart = 7}))
    End Sub

    ''' <summary>
    ''' A plain implementation of the ActiveDs interface, so a large integer can be built without a
    ''' directory.
    ''' </summary>
    Private Class LargeValue
        Implements ActiveDs.LargeInteger
        Public Property HighPart As Integer Implements ActiveDs.LargeInteger.HighPart
        Public Property LowPart As Integer Implements ActiveDs.LargeInteger.LowPart
    End Class

    <Fact>
    Public Sub CountryCodeGivesTheIsoCode()
        Assert.Equal({"SE", "GB", "AD", "TL"}, {"SWEDEN", "UNITED KINGDOM", "ANDORRA", "EAST TIMOR"}.Select(AddressOf Converting.CountryCode))
    End Sub

    <Fact>
    Public Sub BytesSwitchesUnitAt1024()
        ' Invariant culture fixes the decimal separator as a point in the expected text.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Assert.Equal("1023", Converting.Bytes(1023))
        Assert.Equal("1.00 K", Converting.Bytes(1024))
        ' 1572864 / 1048576 = 1.5, so the unit goes straight to M with two decimals, while 1023
        ' stays a bare number with no unit.
        Assert.Equal("1.50 M", Converting.Bytes(1572864))
    End Sub

End Class
