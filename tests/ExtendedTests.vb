Imports System.IO
Imports SysAdmin.Extended
Imports Xunit

' Global: the GetList test moves SysAdmin.Extension.dll aside for a moment.
<Collection("Global")>
Public Class ExtendedTests

    <Fact>
    Public Sub GetValueFromParamGivesTheNamedValueAsText()
        Dim params As New List(Of ReportParams) From {
            New ReportParams("InventoryType", "Inventory types", ReportParams.ParamTypes.InventoryTypes) With {.Value = "Memory|"},
            New ReportParams("ComputerName", "Computer", ReportParams.ParamTypes.Textbox) With {.Value = "pc1.corp.local"}}
        Assert.Equal("pc1.corp.local", Helper.GetValueFromParam("ComputerName", params))
        Assert.Null(Helper.GetValueFromParam("UserName", params))
    End Sub

    <Fact>
    Public Sub ReportsGetListIsEmptyWithoutTheExtensionPart()
        Dim dll As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SysAdmin.Extension.dll")
        Dim aside As String = dll & ".aside"
        If File.Exists(dll) Then File.Move(dll, aside)
        Try
            Assert.False(New Extension().IsInstalled)
            Assert.Empty(New Extended.Reports().GetList("corp.local", Extended.Reports.ReportTypes.Computers))
        Finally
            If File.Exists(aside) Then File.Move(aside, dll)
        End Try
    End Sub

    <Fact>
    Public Sub ExtensionIsNotValidWithoutALicence()
        Assert.False(New Extension().IsValid)
    End Sub

End Class
