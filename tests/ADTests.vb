' Tests the directory jobs against a fixed LDIF directory. Each test runs on a fresh class
' instance: the constructor writes Data to a new temporary file and points SYSADMIN_AD_DATA at it,
' and Dispose restores the earlier value and deletes the file. Creating, moving, deleting or
' editing entries in one test therefore never reaches another. The Global collection stops its
' tests running in parallel, which matters because the environment variable is shared by the whole
' process.
Imports System.IO
Imports SysAdmin.ActiveDirectory
Imports Xunit

' The directory jobs of 002 on a directory each test writes to a temporary LDIF file (SYSADMIN_AD_DATA).
<Collection("Global")>
Public Class ADTests
    Implements IDisposable

    Private Const Domain = "corp.test"
    Private Const Ann = "CN=Ann Lee,OU=Staff,DC=corp,DC=test"
    Private Const Bob = "CN=Bob Ray,OU=Staff,DC=corp,DC=test"
    Private Const Sales = "CN=Sales,CN=Users,DC=corp,DC=test"
    Private Const News = "CN=News,CN=Users,DC=corp,DC=test"
    ''' <summary>
    ''' Field initializers run before the constructor body, so this captures the caller's value
    ''' before New overwrites it.
    ''' </summary>
    Private ReadOnly _old As String = Environment.GetEnvironmentVariable("SYSADMIN_AD_DATA")
    ''' <summary>
    ''' GetTempFileName already creates an empty file, and New fills it.
    ''' </summary>
    Private ReadOnly _file As String = Path.GetTempFileName

    ''' <summary>
    ''' Two domains: corp.test with behaviour version 4 and emea.corp.test with nTMixedDomain 1.
    ''' Entries are out of name order, Bob before Ann and DC2 before DC1, so the tests show which
    ''' results are sorted and which keep file order. The Vendor contact counts as a person but is
    ''' not a user. DC3 has no dNSHostName.
    ''' </summary>
    Private Const Data = "version: 1

dn: DC=corp,DC=test
objectClass: domainDNS
objectSid: S-1-5-21-7-8-9
msDS-Behavior-Version: 4
fSMORoleOwner: CN=DC1,OU=Domain Controllers,DC=corp,DC=test

dn: CN=RID Manager$,CN=System,DC=corp,DC=test
fSMORoleOwner: CN=DC2,OU=Domain Controllers,DC=corp,DC=test

dn: CN=Infrastructure,DC=corp,DC=test
objectClass: infrastructureUpdate
fSMORoleOwner: CN=DC1,OU=Domain Controllers,DC=corp,DC=test

dn: CN=Users,DC=corp,DC=test
objectClass: container
objectCategory: CN=Container,CN=Schema,CN=Configuration,DC=corp,DC=test
cn: Users

dn: CN=Builtin,DC=corp,DC=test
objectClass: builtinDomain
objectCategory: Builtin-Domain
cn: Builtin

dn: OU=Staff,DC=corp,DC=test
objectClass: organizationalUnit
objectCategory: Organizational-Unit
ou: Staff

dn: OU=Domain Controllers,DC=corp,DC=test
objectClass: organizationalUnit
objectCategory: Organizational-Unit
ou: Domain Controllers

dn: CN=DC2,OU=Domain Controllers,DC=corp,DC=test
objectClass: computer
objectCategory: Computer
dNSHostName: dc2.corp.test
userAccountControl: 532480

dn: CN=DC1,OU=Domain Controllers,DC=corp,DC=test
objectClass: computer
objectCategory: Computer
dNSHostName: dc1.corp.test
userAccountControl: 532480

dn: CN=Bob Ray,OU=Staff,DC=corp,DC=test
objectClass: user
objectCategory: Person
cn: Bob Ray
userAccountControl: 514

dn: CN=Ann Lee,OU=Staff,DC=corp,DC=test
objectClass: user
objectCategory: Person
cn: Ann Lee
displayName: Ann Lee
mail: ann@corp.test
mailNickname: ann
userAccountControl: 512

dn: CN=Smith (IT),OU=Staff,DC=corp,DC=test
objectClass: user
objectCategory: Person
cn: Smith (IT)
userAccountControl: 66048

dn: CN=Vendor,OU=Staff,DC=corp,DC=test
objectClass: contact
objectCategory: Person
cn: Vendor

dn: CN=Domain Users,CN=Users,DC=corp,DC=test
objectClass: group
objectCategory: Group
cn: Domain Users
groupType: -2147483646
objectSid: S-1-5-21-7-8-9-513

dn: CN=Sales,CN=Users,DC=corp,DC=test
objectClass: group
objectCategory: Group
cn: Sales
groupType: -2147483646
objectSid: S-1-5-21-7-8-9-1105
member: CN=Ann Lee,OU=Staff,DC=corp,DC=test
member: CN=Bob Ray,OU=Staff,DC=corp,DC=test

dn: CN=News,CN=Users,DC=corp,DC=test
objectClass: group
objectCategory: Group
cn: News
groupType: 2
member: CN=Ann Lee,OU=Staff,DC=corp,DC=test

dn: DC=emea,DC=corp,DC=test
objectClass: domainDNS
nTMixedDomain: 1
fSMORoleOwner: CN=DC3,DC=emea,DC=corp,DC=test

dn: CN=RID Manager$,CN=System,DC=emea,DC=corp,DC=test
fSMORoleOwner: CN=DC3,DC=emea,DC=corp,DC=test

dn: CN=Infrastructure,DC=emea,DC=corp,DC=test
fSMORoleOwner: CN=DC3,DC=emea,DC=corp,DC=test

dn: CN=DC3,DC=emea,DC=corp,DC=test
objectClass: computer
userAccountControl: 532480
"

    Public Sub New()
        File.WriteAllText(_file, Data)
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", _file)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", _old)
        File.Delete(_file)
    End Sub

    ''' <summary>
    ''' Joins the names with ";" so that one string comparison checks both the content and the order
    ''' of a list.
    ''' </summary>
    Private Shared Function Names(Of T)(items As List(Of T), name As Func(Of T, String)) As String
        Return String.Join(";", items.Select(name))
    End Function

    <Fact>
    Public Sub DomainListAndControllers()
        Dim d = New AD().GetDomainList()
        Assert.Equal("CORP.TEST;EMEA.CORP.TEST", Names(d, Function(x) x.Name))
        Assert.Equal("LDAP://corp.test", d(0).Path)
        ' PDC comes from the domain root's fSMORoleOwner (DC1), RID from RID Manager$ (DC2) and
        ' Infrastructure from CN=Infrastructure (DC1). Each is expected as that controller's
        ' dNSHostName.
        Assert.Equal({"Windows 2008 R2 Domain", "dc1.corp.test", "dc2.corp.test", "dc1.corp.test"}, {d(0).DomainMode, d(0).fsmoPDC, d(0).fsmoRID, d(0).fsmoINFRA})
        ' DC3 has no dNSHostName, so the expected name is its CN joined to the domain name.
        Assert.Equal({"Windows 2000 Mixed Domain", "DC3.emea.corp.test"}, {d(1).DomainMode, d(1).fsmoRID})
        ' The domain is given in mixed case, and the controllers are expected in file order, dc2
        ' before dc1.
        Assert.Equal("dc2.corp.test;dc1.corp.test", Names(AD.GetDomainControllers("CORP.test"), Function(c) c.Name))
        Assert.Equal("DC3.emea.corp.test", Names(AD.GetDomainControllers("emea.corp.test"), Function(c) c.Name))
    End Sub

    <Fact>
    Public Sub ListsCountsAndContainers()
        Dim people = ADT(Of ADTestItem).List(Domain, "(&(objectClass=user)(objectCategory=person))", "CN", "user")
        Assert.Equal("Ann Lee;Bob Ray;Smith (IT)", Names(people, Function(x) x.Name))
        Dim a = people(0)
        ' Single throws unless the list's memberOf holds exactly one group, Sales. GetProperties
        ' below returns both Sales and News for the same user.
        Assert.Equal({"LDAP://" & Ann, Domain, "user", "corp.test/Staff/Ann Lee", Sales}, {a.Path, a.DomainName, a.Type, a.CanonicalName, a.MemberOf.Single})
        Assert.Equal(512, a.Uac)
        Assert.Equal(Ann, AD.ConvertGuidToPath(a.Guid).Substring(7))
        Assert.Empty(ADT(Of ADTestItem).List(Domain, "(cn=Nobody*)", "CN", "user"))
        ' objectCategory=person matches four entries: Ann, Bob, Smith (IT) and the Vendor contact.
        ' The user list above has only three.
        Assert.Equal(4L, ADT(Of ADTestItem).Count(Domain, "(objectCategory=person)"))
        ' Ann is the only entry in the data with a mail attribute.
        Assert.Equal("Ann Lee", Names(ADT(Of ContainersListItem).ListMails, Function(x) x.Name))
        Dim props = ADT(Of ADTestItem).GetProperties(Domain, "LDAP://" & Ann)
        Assert.Equal({Sales, News, Domain}, {props.MemberOf(0), props.MemberOf(1), props.DomainName})
        Dim c = New Containers().List()
        Assert.Equal("Builtin;Domain Controllers;Staff;Users", Names(c, Function(x) x.Name))
        ' Types are expected in the same sorted-by-name order as the names above.
        Assert.Equal("builtinDomain;organizationalUnit;organizationalUnit;container", Names(c, Function(x) x.Type))
    End Sub

    <Fact>
    Public Sub SearchFailuresReachTheCaller()
        Assert.Throws(Of System.DirectoryServices.DirectoryServicesCOMException)(Function() ADT(Of ADTestItem).List("nowhere.test", "(cn=*)", "CN", "user"))
        Assert.Throws(Of System.DirectoryServices.DirectoryServicesCOMException)(Function() ADT(Of ADTestItem).Count("nowhere.test", "(cn=*)"))
        Assert.Throws(Of System.DirectoryServices.DirectoryServicesCOMException)(Function() ADT(Of ADTestItem).GetProperties(Domain, "LDAP://CN=Nobody,DC=corp,DC=test"))
        ' A data path with no file behind it makes even ListMails, which takes no domain, fail
        ' with the directory exception.
        Environment.SetEnvironmentVariable("SYSADMIN_AD_DATA", _file & ".none")
        Assert.Throws(Of System.DirectoryServices.DirectoryServicesCOMException)(Function() ADT(Of ContainersListItem).ListMails)
    End Sub

    <Fact>
    Public Sub CreateFindMoveAndDelete()
        ' The new object's RDN prefix follows its class: OU= for an organizational unit, CN= for a
        ' user.
        Dim ou = AD.CreateObject("LDAP://" & Domain, "New", "organizationalUnit")
        Assert.Equal("LDAP://OU=New,DC=corp,DC=test", ou)
        Dim carl = AD.CreateObject(ou, "Carl Fox", "user")
        Assert.Equal("LDAP://CN=Carl Fox,OU=New,DC=corp,DC=test", carl)
        Assert.True(AD.IsExists(Domain, "Carl Fox", "user", "cn"))
        Assert.True(AD.IsExists(Domain, "Smith (IT)", "person", "cn"))
        ' The name is matched exactly, so "S*" finds nothing even though Smith (IT) starts with S.
        Assert.False(AD.IsExists(Domain, "S*", "person", "cn"))
        Dim guid = AD.ConvertPathToGuid(carl.Substring(7))
        Assert.Equal(carl, AD.ConvertGuidToPath(guid))
        ' FindObject returns the object's GUID, or an empty string when no object matches.
        Assert.Equal(AD.ConvertPathToGuid("CN=Users,DC=corp,DC=test"), AD.FindObject(Domain, "Users", "container"))
        Assert.Equal("", AD.FindObject(Domain, "Nobody", "container"))
        Dim annGuid = AD.ConvertPathToGuid(Ann)
        ' Move takes bare DNs. The GUID stays the same, so the lookup below finds Ann at her new
        ' path.
        AD.Move(Ann, "OU=New,DC=corp,DC=test")
        Assert.Equal("LDAP://CN=Ann Lee,OU=New,DC=corp,DC=test", AD.ConvertGuidToPath(annGuid))
        Assert.Equal(carl, AD.ConvertGuidToPath(guid))
        ' The move also rewrites Ann's DN in the Sales group's member list.
        Assert.Equal("CN=Ann Lee,OU=New,DC=corp,DC=test", AD.InvokeGetList(AD.GetDirectoryEntry("LDAP://" & Sales), "member")(0))
        AD.Delete(carl)
        Assert.False(AD.IsExists(Domain, "Carl Fox", "user", "cn"))
    End Sub

    <Fact>
    Public Sub PropertiesAreSetReadAndKept()
        Dim path = "LDAP://" & Ann
        AD.SetProperty(path, "title", "Manager")
        AD.InvokeSet(path, "description", "Lead")
        ' Setting an empty string is expected to clear the attribute, so mail reads back as
        ' Nothing.
        AD.InvokeSet(path, "mail", "")
        AD.InvokeSetListString(path, "otherTelephone", New List(Of String) From {"1", "2"})
        AD.InvokeSetBytes(path, "thumbnailPhoto", New Byte() {1, 2, 255})
        Dim de = AD.GetDirectoryEntry(path)
        Assert.Equal({"Manager", "Lead"}, {AD.GetProperty(de, "title"), AD.GetProperty(de, "description")})
        Assert.Null(AD.GetProperty(de, "mail"))
        Assert.Equal({"1", "2"}, CType(AD.GetProperty(de, "otherTelephone"), List(Of String)))
        ' The byte value 255 checks that binary values round-trip unchanged.
        Assert.Equal(New Byte() {1, 2, 255}, CType(AD.GetProperty(de, "thumbnailPhoto"), Byte()))
        ' userAccountControl is expected back as the Integer 512, not as text.
        Assert.Equal(512, AD.GetProperty(de, "userAccountControl"))
        Assert.Equal({Sales, News}, AD.InvokeGetList(de, "memberOf"))
        Assert.Equal("Ann Lee", AD.GetManageName(path))
    End Sub

    <Fact>
    Public Sub GroupMembership()
        AD.MemberOfAdd(Bob, News)
        Assert.Equal({Sales, News}, ADT(Of ObjectMemberOf).GetProperties(Domain, Bob).MemberOf)
        AD.MemberOfDelete(Bob, Sales)
        Assert.Equal({News}, ADT(Of ObjectMemberOf).GetProperties(Domain, Bob).MemberOf)
        ' SaveMemberOf replaces the whole group set, so Bob ends up in Sales only.
        AD.SaveMemberOf(Domain, Bob, New List(Of String) From {Sales})
        Assert.Equal({Sales}, ADT(Of ObjectMemberOf).GetProperties(Domain, Bob).MemberOf)
        ' 1105 is the last part of the Sales objectSid.
        Assert.Equal(Sales, AD.GetGroupPathByPrimaryGroupToken(Domain, 1105))
    End Sub

End Class

''' <summary>
''' Maps entry attributes to properties through the names in ADAttribute. Guid, Path, DomainName and
''' type appear in no fixture entry, yet ListsCountsAndContainers expects them filled.
''' </summary>
Public Class ADTestItem
    <ADAttribute("Guid")> Public Property Guid As String
    <ADAttribute("CN")> Public Property Name As String
    <ADAttribute("Path")> Public Property Path As String
    <ADAttribute("DomainName")> Public Property DomainName As String
    <ADAttribute("type")> Public Property Type As String
    <ADAttribute("userAccountControl")> Public Property Uac As Integer
    <ADAttribute("memberOf")> Public Property MemberOf As List(Of String)
    <ADAttribute("canonicalName")> Public Property CanonicalName As String
End Class
