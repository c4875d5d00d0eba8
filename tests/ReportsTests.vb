' Tests the built-in directory and inventory reports against data written to disk for each test.
' The constructor turns the Objects table into an LDIF file named by SYSADMIN_AD_DATA and creates
' an empty directory named by SYSADMIN_WMI_DATA, which the hardware and software tests fill with a
' PC1.xml file. Run passes an optional ComputerName parameter and the test domain to a report's
' Results, and Names joins the result names so they can be compared with an expected
' comma-separated list. Dispose restores both variables and removes the file and directory. The
' Global collection stops these tests from running in parallel with other tests that change the
' same process-wide variables.
Imports System.IO
Imports SysAdmin.Extended
Imports SysAdmin.Reports
Imports Xunit

' The built-in reports of 006 on a directory (SYSADMIN_AD_DATA) and WMI data (SYSADMIN_WMI_DATA) that
' each test writes; the catalogue test moves SysAdmin.Extension.dll aside for a moment.
<Collection("Global")>
Public Class ReportsTests
    Implements IDisposable

    ''' <summary>
    ''' Every report runs against this domain, and the dn values written by the constructor use
    ''' DC=corp,DC=test to match it; ResultDescription is expected to end with it.
    ''' </summary>
    Private Const Domain = "corp.test"
    ''' <summary>
    ''' The previous values are read when the instance is built so Dispose can put them back;
    ''' restoring Nothing removes the variable again.
    ''' </summary>
    Private ReadOnly _OldAD As String = Environment.GetEnvironmentVariable("SYSADMIN_AD_DATA")
    Private ReadOnly _OldWMI As String = Environment.GetEnvironmentVariable("SYSADMIN_WMI_DATA")
    ''' <summary>
    ''' GetTempFileName already creates an empty file, which the constructor then overwrites with
    ''' the LDIF text.
    ''' </summary>
    Private ReadOnly _File As String = Path.GetTempFileName()
    ''' <summary>
    ''' A GUID in N format gives each test instance its own directory name, so no earlier PC1.xml
    ''' can remain in it.
    ''' </summary>
    Private ReadOnly _Dir As String = Path.Combine(Path.GetTempPath(), "reports-" & Guid.NewGuid().ToString("N"))

    ' Objects in no name order: computers (uAC 4098 = disabled; primaryGroupID 516 = domain controller), groups
    ' (groupType: global, domain local and universal security; global and universal distribution), users
    ' (uAC 514 = disabled, 66048 = password never expires; lockoutTime non-zero = locked; pwdLastSet 0 = must change).
    Private Shared ReadOnly Objects As String() = {
        "WS2|Computer|userAccountControl: 4098|operatingSystem: Windows 10 Pro|primaryGroupID: 515",
        "SRV1|Computer|userAccountControl: 4096|operatingSystem: Windows Server 2016 Standard|primaryGroupID: 515",
        "DC1|Computer|userAccountControl: 532480|operatingSystem: Windows Server 2019 Standard|primaryGroupID: 516",
        "WS1|Computer|userAccountControl: 4096|operatingSystem: Windows 10 Pro|primaryGroupID: 515",
        "Staff|Group|groupType: -2147483646", "Printing|Group|groupType: -2147483644", "Admins|Group|groupType: -2147483640",
        "News|Group|groupType: 2", "All Staff|Group|groupType: 8",
        "Eve|Person|userAccountControl: 512|pwdLastSet: 0", "Dan|Person|userAccountControl: 66048|pwdLastSet: 1",
        "Cid|Person|userAccountControl: 512|lockoutTime: 132000000000000000|pwdLastSet: 1", "Bob|Person|userAccountControl: 514|pwdLastSet: 1",
        "Ann|Person|userAccountControl: 512|lockoutTime: 0|pwdLastSet: 1"}

    ''' <summary>
    ''' Builds the LDIF text: a version line, the domain root entry, then one entry per row of
    ''' Objects. For example, "Eve|Person|userAccountControl: 512|pwdLastSet: 0" becomes dn:
    ''' CN=Eve,DC=corp,DC=test, objectClass: user, objectCategory: Person, cn: Eve, and then the two
    ''' attribute lines.
    ''' </summary>
    Public Sub New()
        Dim ldif As String = "version: 1" & vbLf & vbLf & "dn: DC=corp,DC=test" & vbLf & "objectClass: domainDNS" & vbLf
        For Each o In Objects
            Dim f = o.Split("|"c)
            ' Person rows get the objectClass user, and the others get their class lower-cased
            ' (computer, group); objectCategory keeps the spelling from the table.
            Dim cls = If(f(1) = "Person", "user", f(1).ToLower())
            ' {0} is a line feed. Each entry both starts and ends with one, so entries are
            ' separated by a blank line as LDIF needs. Skip(2) passes every field after the name
            ' and class through as attribute lines.
            ldif &= String.Format("{0}dn: CN={1},DC=corp,DC=test{0}objectClass: {2}{0}objectCategory: {3}{0}cn: {1}{0}{4}{0}", vbLf, f(0), cls, f(1), String.Join(vbLf, f.Skip(2)))
        Next
        File.WriteAllText(_File, ldif)
        ' The variable is set only after the file is complete, so any report that reads it sees
        ' the whole data set.
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", _File)
        Directory.CreateDirectory(_Dir)
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", _Dir)
    End Sub

    ''' <summary>
    ''' The variables are restored before the data is deleted; the recursive delete also removes any
    ''' PC1.xml that a test wrote.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", _OldAD)
        Environment.SetEnvironmentVariable("SYSADMIN_WMI_DATA", _OldWMI)
        File.Delete(_File)
        Directory.Delete(_Dir, True)
    End Sub

    ''' <summary>
    ''' Directory reports get an empty parameter list. Computer reports get the name as the Value of
    ''' a Textbox parameter called ComputerName.
    ''' </summary>
    Private Shared Function Run(report As IReport, Optional computer As String = Nothing) As IList
        Dim params As New List(Of ReportParams)
        If computer IsNot Nothing Then params.Add(New ReportParams("ComputerName", "Computer", ReportParams.ParamTypes.Textbox) With {.Value = computer})
        Return report.Results(Domain, params)
    End Function

    Private Shared Function Names(list As IList) As String
        ' Name is read through late binding on Object, so any result type with a Name member
        ' works; result order is kept, so the comparison also checks sorting.
        Return String.Join(",", list.Cast(Of Object).Select(Function(o) CStr(o.Name)))
    End Function

    <Fact>
    Public Sub ComputerAndGroupReportsListTheMatchingObjectsByName()
        ' The expected lists are in name order even though Objects is not. ServersComputersReport
        ' expects DC1 as well as SRV1, because both have an operatingSystem naming Windows Server.
        Dim cases As New Dictionary(Of IReport, String) From {
            {New AllComputersReport, "DC1,SRV1,WS1,WS2"}, {New ControllersComputersReport, "DC1"},
            {New DisabledComputersReport, "WS2"}, {New ServersComputersReport, "DC1,SRV1"},
            {New AllGroupsReport, "Admins,All Staff,News,Printing,Staff"}, {New GlobalSecurityGroupsReport, "Staff"},
            {New DomainSecurityGroupsReport, "Printing"}, {New UniversalSecurityGroupsReport, "Admins"},
            {New GlobalDistributionGroupsReport, "News"}}
        ' After Results has run, each report must report OK, and a computer or group report's
        ' ResultDescription must be its Description, a space, and the domain.
        For Each c In cases
            Assert.Equal(c.Value, Names(Run(c.Key)))
            Assert.Equal(Extended.Reports.ReportStatuses.OK, c.Key.Status)
            Assert.Equal(c.Key.Description & " " & Domain, c.Key.ResultDescription)
        Next
    End Sub

    <Fact>
    Public Sub UserReportsListTheMatchingUsers()
        Dim cases As New Dictionary(Of IReport, String) From {
            {New AllUsersReport, "Ann,Bob,Cid,Dan,Eve"}, {New DisabledUsersReport, "Bob"}, {New LockedUsersReport, "Cid"},
            {New ChangePasswordNextLogonUsersReport, "Eve"}, {New PasswordNeverExpireUsersReport, "Dan"}}
        For Each c In cases
            Assert.Equal(c.Value, Names(Run(c.Key)))
            Assert.Equal(Extended.Reports.ReportStatuses.OK, c.Key.Status)
        Next
    End Sub

    ' PC1 has one device of each class, named after its class, and four programs, Beta with no install date.
    Private Sub WritePC1()
        ' Classes are named Win32_ plus the short name, each with one instance whose Caption is
        ' that short name and whose Description is d.
        Dim pc = <computer name="PC1"/>
        For Each cls In {"CDROMDrive", "DesktopMonitor", "DiskDrive", "IDEController", "Keyboard", "PhysicalMemory", "MotherboardDevice",
                         "NetworkAdapter", "BIOS", "PointingDevice", "Processor", "SoundDevice", "USBController", "VideoController", "Printer"}
            pc.Add(<class name=<%= "Win32_" & cls %>><instance>
                                                         <property name="Caption"><%= cls %></property>
                                                         <property name="Description">d</property>
                                                     </instance></class>)
        Next
        Dim products = <class name="Win32_Product"/>
        ' Zip appears twice, with 9.0 and 10.0, so the software test can check how versions are
        ' ordered.
        For Each p In {"Zip|9.0", "Zip|10.0", "Alpha|1.0"}
            products.Add(<instance>
                             <property name="Caption"><%= p.Split("|"c)(0) %></property>
                             <property name="Version"><%= p.Split("|"c)(1) %></property>
                             <property name="Vendor">V</property>
                             <property name="InstallDate">20200102</property>
                         </instance>)
        Next
        ' Beta's InstallDate element is empty, so the software report has a row with no date.
        products.Add(<instance><property name="Caption">Beta</property><property name="Version">2.0</property><property name="Vendor">V</property><property name="InstallDate"/></instance>)
        pc.Add(products)
        ' The file name is the short computer name, even though the tests ask for the fully
        ' qualified PC1.corp.test.
        pc.Save(Path.Combine(_Dir, "PC1.xml"))
    End Sub

    <Fact>
    Public Sub HardwareReportGivesTheRowsOfEveryDeviceType()
        WritePC1()
        Dim report As New HardwareComputersReport
        Dim rows = Run(report, "PC1." & Domain).Cast(Of HardwareFullListItem).ToList()
        ' Distinct keeps the order of first appearance, so this checks both the set of device
        ' types and the order they come out in.
        Assert.Equal("CD-ROM,Monitor,Disk drives,IDE,Keyboard,Memory,Motherboard,Network adapter,BIOS,Pointing devices,Processor,Sounds,USB,Video,Printers",
                     String.Join(",", rows.Select(Function(r) r.DeviceType).Distinct()))
        Dim cd = rows.Where(Function(r) r.DeviceType = "CD-ROM").ToList()
        ' Each device gives one row per property, Caption then Description, and every row carries
        ' the device's Caption as DeviceName.
        Assert.Equal({"Caption|CDROMDrive", "Description|d"}, cd.Select(Function(r) r.Name & "|" & r.Value))
        Assert.All(cd, Sub(r) Assert.Equal("CDROMDrive", r.DeviceName))
        Assert.Equal(Extended.Reports.ReportStatuses.OK, report.Status)

        ' A computer with no data file gives no rows; this test does not check the status for that
        ' case.
        Assert.Empty(Run(report, "GHOST." & Domain))
    End Sub

    <Fact>
    Public Sub SoftwareReportSortsByNameAndVersion()
        WritePC1()
        Dim report As New SoftwareComputersReport
        Dim rows = Run(report, "PC1." & Domain).Cast(Of SoftwareListItem).ToList()
        ' Versions are ordered as text, so "10.0" comes before "9.0", because the character 1
        ' sorts before 9.
        Assert.Equal({"Alpha 1.0", "Beta 2.0", "Zip 10.0", "Zip 9.0"}, rows.Select(Function(r) r.Name & " " & r.Version))
        ' 20200102 is read as 2 January 2020 and shown as a short date in the current culture,
        ' while Beta's empty date stays Nothing.
        Assert.Equal(New Date(2020, 1, 2).ToShortDateString, rows(0).InstallDate)
        Assert.Null(rows(1).InstallDate)
        Assert.Equal("V", rows(0).Publisher)
        Assert.Equal(Extended.Reports.ReportStatuses.OK, report.Status)

        Assert.Empty(Run(report, "GHOST." & Domain))
        ' Unlike the hardware test, the software report must also switch its status to Error for
        ' an unknown computer.
        Assert.Equal(Extended.Reports.ReportStatuses.Error, report.Status)
    End Sub

    ' The catalogue without the extension part: the built-in reports of each type, each with its name,
    ' description and a template beside the program; the extension's reports also find their templates.
    <Fact>
    Public Sub CatalogueListsTheReportsOfEachTypeWithTheirTemplates()
        ' This first pass runs with the extension assembly still present, so templates of the
        ' extension's reports are checked as well.
        Dim templates = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates")
        ' Distinct drops repeated values that occur when two enum names share a number, so no type
        ' is checked twice.
        For Each type In [Enum].GetValues(GetType(Extended.Reports.ReportTypes)).Cast(Of Extended.Reports.ReportTypes).Distinct()
            For Each r In New Extended.Reports().GetList(Domain, type)
                Assert.True(File.Exists(Path.Combine(templates, r.Template)), r.Template)
            Next
        Next

        Dim dll As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SysAdmin.Extension.dll")
        ' The assembly is moved aside before the catalogue is created so that only built-in
        ' reports are listed; the Finally puts it back even when an assertion fails.
        If File.Exists(dll) Then File.Move(dll, dll & ".aside")
        Try
            Dim catalogue As New SysAdmin.Reports.Reports
            ' Inventory and Others are expected to have no built-in reports, and each list must
            ' come out in exactly the order given.
            Dim cases As New Dictionary(Of Extended.Reports.ReportTypes, String) From {
                {Extended.Reports.ReportTypes.Computers, "AllComputersReport,ControllersComputersReport,DisabledComputersReport,ServersComputersReport,SoftwareComputersReport,HardwareComputersReport"},
                {Extended.Reports.ReportTypes.Groups, "AllGroupsReport,GlobalSecurityGroupsReport,DomainSecurityGroupsReport,UniversalSecurityGroupsReport,GlobalDistributionGroupsReport"},
                {Extended.Reports.ReportTypes.Users, "AllUsersReport,DisabledUsersReport,LockedUsersReport,ChangePasswordNextLogonUsersReport,PasswordNeverExpireUsersReport"},
                {Extended.Reports.ReportTypes.Inventory, ""}, {Extended.Reports.ReportTypes.Others, ""}}
            For Each c In cases
                Dim list = catalogue.GetList(Domain, c.Key)
                Assert.Equal(c.Value, String.Join(",", list.Select(Function(r) r.GetType().Name)))
                For Each r In list
                    Assert.Equal(c.Key, r.Type)
                    Assert.False(String.IsNullOrEmpty(r.Name) OrElse String.IsNullOrEmpty(r.Description), r.GetType().Name)
                    Assert.True(File.Exists(Path.Combine(templates, r.Template)), r.Template)
                Next
            Next
        Finally
            If File.Exists(dll & ".aside") Then File.Move(dll & ".aside", dll)
        End Try
    End Sub

End Class
