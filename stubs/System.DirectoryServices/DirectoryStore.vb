' Stand-in for the domain controller that System.DirectoryServices reaches over LDAP/ADSI: the directory is
' one LDIF file, named by the environment variable SYSADMIN_AD_DATA, else domain.ldif beside the program.
' Changes are written back to that file. What a domain controller works out is worked out here, not stored:
' distinguishedName, name, canonicalName, memberOf (from the groups' member values) and primaryGroupToken
' (the RID of a group's objectSid); a new object gets objectGUID, objectSid and the defaults of its class.
' In the file, objectGUID may be written as GUID text and objectSid as S-1-5-... text; objects without
' objectGUID get one worked out from their DN, and fSMORoleOwner names the domain controller's computer object.
Imports System.Globalization
Imports System.Security.Principal
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.DirectoryServices

    ''' <summary>One object of the directory: its DN and its stored values (String, or Byte() for binary attributes).</summary>
    Friend Class DirObject
        Private _dn As String
        Public Key As String
        Public ReadOnly Attrs As New Dictionary(Of String, List(Of Object))(StringComparer.OrdinalIgnoreCase)

        Public Property Dn As String
            Get
                Return _dn
            End Get
            Set(value As String)
                _dn = value
                Key = DnName.Key(value)
            End Set
        End Property

        Public Function Values(name As String) As List(Of Object)
            Dim l As List(Of Object) = Nothing
            If Attrs.TryGetValue(name, l) Then Return l
            Return New List(Of Object)
        End Function

        Public Function First(name As String) As Object
            Return Values(name).FirstOrDefault
        End Function

        Public Sub Add(name As String, value As Object)
            If Not Attrs.ContainsKey(name) Then Attrs(name) = New List(Of Object)
            Attrs(name).Add(value)
        End Sub

        Public Function HasClass(cls As String) As Boolean
            Return Values("objectClass").Exists(Function(v) String.Equals(CStr(v), cls, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    ''' <summary>The directory as the data file holds it.</summary>
    Friend Class DirStore
        Private Shared ReadOnly Lock As New Object
        Private Shared _loaded As DirStore
        Private _file As String, _stamp As Date, _size As Long
        Public ReadOnly Objects As New List(Of DirObject)

        ''' <summary>Attributes a domain controller works out; never stored.</summary>
        Public Shared ReadOnly Worked As String() = {"distinguishedName", "name", "canonicalName", "memberOf", "primaryGroupToken"}
        Private Shared ReadOnly Categories As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"user", "Person"}, {"contact", "Person"}, {"organizationalUnit", "Organizational-Unit"},
            {"builtinDomain", "Builtin-Domain"}, {"printQueue", "Print-Queue"}, {"domainDNS", "Domain-DNS"}}
        Private Shared ReadOnly ClassChains As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"user", {"top", "person", "organizationalPerson", "user"}},
            {"computer", {"top", "person", "organizationalPerson", "user", "computer"}},
            {"contact", {"top", "person", "organizationalPerson", "contact"}},
            {"printQueue", {"top", "leaf", "connectionPoint", "printQueue"}}}

        ''' <summary>The directory in the data file; read again when the file or the variable has changed.</summary>
        Public Shared Function Current() As DirStore
            Dim file = Environment.GetEnvironmentVariable("SYSADMIN_AD_DATA")
            If String.IsNullOrEmpty(file) Then file = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "domain.ldif")
            SyncLock Lock
                Dim info As New IO.FileInfo(file)
                If Not info.Exists Then Throw New DirectoryServicesCOMException("The server is not operational (no directory data at " & file & ").")
                If _loaded Is Nothing OrElse _loaded._file <> file OrElse _loaded._stamp <> info.LastWriteTimeUtc OrElse _loaded._size <> info.Length Then
                    Dim st As New DirStore With {._file = file}
                    For Each o In Ldif.Read(IO.File.ReadAllText(file))
                        For Each w In Worked
                            o.Attrs.Remove(w)
                        Next
                        ' An object with no objectGUID in the file gets an MD5 hash of its
                        ' lower-cased DN as its GUID, so it keeps the same GUID each time the file
                        ' is read until it is saved; a real domain controller assigns objectGUID
                        ' once, at creation, and never derives it from the name.
                        If o.First("objectGUID") Is Nothing Then
                            Using md5 = Security.Cryptography.MD5.Create()
                                o.Add("objectGUID", md5.ComputeHash(Encoding.UTF8.GetBytes(o.Key)))
                            End Using
                        End If
                        st.Objects.Add(o)
                    Next
                    st.Mark()
                    _loaded = st
                End If
                Return _loaded
            End SyncLock
        End Function

        Private Sub Mark()
            Dim info As New IO.FileInfo(_file)
            _stamp = info.LastWriteTimeUtc
            _size = info.Length
        End Sub

        Public Sub Save()
            SyncLock Lock
                IO.File.WriteAllText(_file, Ldif.Write(Objects))
                Mark()
            End SyncLock
        End Sub

        Public Shared Function NoSuchObject() As DirectoryServicesCOMException
            Return New DirectoryServicesCOMException("There is no such object on the server.")
        End Function

        Public Function Find(dn As String) As DirObject
            Dim k = DnName.Key(dn)
            Return Objects.Find(Function(o) o.Key = k)
        End Function

        Public Function Domains() As List(Of DirObject)
            Return Objects.FindAll(Function(o) o.HasClass("domainDNS"))
        End Function

        ''' <summary>The object an ADsPath names: LDAP:// plus nothing (the current domain), a domain's DNS name,
        ''' &lt;GUID=...&gt; or a DN (optionally after a server name and /).</summary>
        Public Function Resolve(path As String) As DirObject
            Dim p = If(path, "")
            If p.StartsWith("LDAP://", StringComparison.OrdinalIgnoreCase) Then p = p.Substring(7)
            Dim found As DirObject = Nothing
            Dim g As Guid
            If p.StartsWith("<GUID=", StringComparison.OrdinalIgnoreCase) AndAlso p.EndsWith(">") Then
                If Guid.TryParse(p.Substring(6, p.Length - 7), g) Then found = Objects.Find(Function(o) New Guid(CType(o.First("objectGUID"), Byte())) = g)
            Else
                Dim slash = p.IndexOf("/"c)
                If slash >= 0 AndAlso Not p.Substring(0, slash).Contains("=") Then p = p.Substring(slash + 1)
                If p = "" Then
                    found = Domains.FirstOrDefault
                ElseIf Not p.Contains("=") Then
                    found = Find("DC=" & String.Join(",DC=", p.Split("."c)))
                Else
                    found = Find(p)
                End If
            End If
            If found Is Nothing Then Throw NoSuchObject()
            Return found
        End Function

        ''' <summary>Stored values, or the values a domain controller works out.</summary>
        Public Function Values(o As DirObject, name As String) As List(Of Object)
            Select Case name.ToLowerInvariant
                Case "distinguishedname" : Return New List(Of Object) From {o.Dn}
                Case "name" : Return New List(Of Object) From {DnName.Value(o.Dn)}
                Case "canonicalname" : Return New List(Of Object) From {DnName.Canonical(o.Dn)}
                Case "memberof"
                    Return Objects.Where(Function(g) g.Values("member").Exists(Function(m) DnName.Key(CStr(m)) = o.Key)).Select(Function(g) CObj(g.Dn)).ToList
                Case "primarygrouptoken"
                    Dim sid = SidText(o)
                    If o.HasClass("group") AndAlso sid IsNot Nothing Then Return New List(Of Object) From {sid.Substring(sid.LastIndexOf("-"c) + 1)}
                    Return New List(Of Object)
            End Select
            Return o.Values(name)
        End Function

        Public Function Typed(o As DirObject, name As String) As List(Of Object)
            Return Values(o, name).Select(Function(v) Syntax.ToTyped(name, v)).ToList
        End Function

        ''' <summary>Names of all attributes the object has, stored or worked out.</summary>
        Public Function AllNames(o As DirObject) As List(Of String)
            Return o.Attrs.Keys.Concat(Worked).Where(Function(n) Values(o, n).Count > 0).ToList
        End Function

        Private Shared Function SidText(o As DirObject) As String
            Dim b = TryCast(o.First("objectSid"), Byte())
            Return If(b Is Nothing, Nothing, New SecurityIdentifier(b, 0).Value)
        End Function

        ''' <summary>The category an objectCategory short name stands for, as a domain controller resolves it.</summary>
        Public Shared Function Category(shortName As String) As String
            Dim c As String = Nothing
            Return If(Categories.TryGetValue(shortName, c), c, shortName)
        End Function

        ''' <summary>A new object of a schema class under its DN, as Children.Add makes it (not yet stored).</summary>
        Public Shared Function NewObject(dn As String, cls As String) As DirObject
            Dim o As New DirObject With {.Dn = dn}
            Dim chain As String() = Nothing
            If Not ClassChains.TryGetValue(cls, chain) Then chain = {"top", cls}
            For Each c In chain
                o.Add("objectClass", c)
            Next
            o.Add("objectCategory", "CN=" & Category(cls) & ",CN=Schema,CN=Configuration," & DnName.DomainOf(dn))
            Dim rdn = DnName.Parts(dn)(0)
            o.Add(rdn.Substring(0, rdn.IndexOf("="c)).Trim, DnName.Value(dn))
            Return o
        End Function

        ''' <summary>Stores a new object with what a domain controller gives it, and saves.</summary>
        Public Sub Add(o As DirObject)
            If Find(o.Dn) IsNot Nothing Then Throw New DirectoryServicesCOMException("The object already exists.")
            If Find(DnName.Parent(o.Dn)) Is Nothing Then Throw NoSuchObject()
            Dim defaults As New List(Of KeyValuePair(Of String, Object)) From {
                New KeyValuePair(Of String, Object)("objectGUID", Guid.NewGuid.ToByteArray),
                New KeyValuePair(Of String, Object)("whenCreated", Syntax.ToStored("whenCreated", Date.UtcNow))}
            If o.HasClass("computer") Then
                defaults.Add(New KeyValuePair(Of String, Object)("userAccountControl", "4128"))
                defaults.Add(New KeyValuePair(Of String, Object)("primaryGroupID", "515"))
            ElseIf o.HasClass("user") Then
                defaults.Add(New KeyValuePair(Of String, Object)("userAccountControl", "546"))
                defaults.Add(New KeyValuePair(Of String, Object)("primaryGroupID", "513"))
                defaults.Add(New KeyValuePair(Of String, Object)("pwdLastSet", "0"))
            ElseIf o.HasClass("group") Then
                defaults.Add(New KeyValuePair(Of String, Object)("groupType", "-2147483646"))
            End If
            Dim domain = Find(DnName.DomainOf(o.Dn))
            Dim domainSid = If(domain Is Nothing, Nothing, SidText(domain))
            If domainSid IsNot Nothing AndAlso (o.HasClass("user") OrElse o.HasClass("group")) Then
                ' The new RID is one above the highest RID already in use under the domain SID,
                ' and at least 1100 (for example, with RIDs up to 1105 in use the next is 1106); a
                ' real domain controller draws RIDs from its RID pool instead.
                Dim rid = Objects.Select(Function(x) SidText(x)).Where(Function(s) s IsNot Nothing AndAlso s.StartsWith(domainSid & "-")).
                    Select(Function(s) CLng(s.Substring(domainSid.Length + 1))).Concat({1099L}).Max + 1
                defaults.Add(New KeyValuePair(Of String, Object)("objectSid", Syntax.ToStored("objectSid", domainSid & "-" & rid)))
            End If
            ' Only the defaults gathered above are filled in, and only where the object has no
            ' value of its own; a real domain controller also sets attributes such as whenChanged
            ' and sAMAccountType, which stay unset here unless the caller provides them.
            For Each d In defaults
                If Not o.Attrs.ContainsKey(d.Key) Then o.Add(d.Key, d.Value)
            Next
            Objects.Add(o)
            Save()
        End Sub

        ''' <summary>Deletes a leaf object and the references other objects hold to it, and saves.</summary>
        Public Sub Delete(o As DirObject)
            If Objects.Exists(Function(c) DnName.Key(DnName.Parent(c.Dn)) = o.Key) Then
                Throw New DirectoryServicesCOMException("The directory service can perform the requested operation only on a leaf object.")
            End If
            Objects.Remove(o)
            For Each x In Objects
                For Each l In x.Attrs.Values
                    l.RemoveAll(Function(v) TypeOf v Is String AndAlso DnName.Key(CStr(v)) = o.Key)
                Next
            Next
            Save()
        End Sub

        ''' <summary>Moves an object with everything under it below a new parent; DN values that name them follow. Saves.</summary>
        Public Function Move(o As DirObject, newParent As DirObject) As String
            Dim oldKey = o.Key, oldCount = DnName.Parts(o.Dn).Count
            Dim newDn = DnName.Parts(o.Dn)(0) & "," & newParent.Dn
            If Find(newDn) IsNot Nothing Then Throw New DirectoryServicesCOMException("The object already exists.")
            Dim under = Function(dn As String) As Boolean
                            Dim k = DnName.Key(dn)
                            Return k = oldKey OrElse k.EndsWith("," & oldKey)
                        End Function
            Dim rebase = Function(dn As String) As String
                             Dim p = DnName.Parts(dn)
                             Return String.Join(",", p.Take(p.Count - oldCount).Concat({newDn}))
                         End Function
            For Each x In Objects
                For Each l In x.Attrs.Values
                    For i = 0 To l.Count - 1
                        If TypeOf l(i) Is String AndAlso CStr(l(i)).Contains("=") AndAlso under(CStr(l(i))) Then l(i) = rebase(CStr(l(i)))
                    Next
                Next
            Next
            For Each x In Objects.Where(Function(y) under(y.Dn)).ToList
                x.Dn = rebase(x.Dn)
            Next
            Save()
            Return newDn
        End Function
    End Class

    ''' <summary>Distinguished names: RDNs split at commas that are not escaped.</summary>
    Friend NotInheritable Class DnName
        Public Shared Function Parts(dn As String) As List(Of String)
            Dim l As New List(Of String), sb As New StringBuilder
            Dim i = 0
            While i < dn.Length
                If dn(i) = "\"c AndAlso i + 1 < dn.Length Then
                    sb.Append(dn, i, 2)
                    i += 1
                ElseIf dn(i) = ","c Then
                    l.Add(sb.ToString.Trim)
                    sb.Clear()
                Else
                    sb.Append(dn(i))
                End If
                i += 1
            End While
            If sb.Length > 0 OrElse l.Count > 0 Then l.Add(sb.ToString.Trim)
            Return l
        End Function

        ''' <summary>The DN as compared: RDNs trimmed, lower case.</summary>
        Public Shared Function Key(dn As String) As String
            Return String.Join(",", Parts(dn)).ToLowerInvariant
        End Function

        Public Shared Function Parent(dn As String) As String
            Return String.Join(",", Parts(dn).Skip(1))
        End Function

        ''' <summary>The value of the first RDN (Ann Lee of CN=Ann Lee,...); a text without = is its own value.</summary>
        Public Shared Function Value(dn As String) As String
            Dim p = Parts(dn)
            Dim first = If(p.Count > 0, p(0), "")
            Return first.Substring(first.IndexOf("="c) + 1).Trim
        End Function

        ''' <summary>The DN of the domain an object is in: its trailing DC= RDNs.</summary>
        Public Shared Function DomainOf(dn As String) As String
            Dim p = Parts(dn)
            Dim n = 0
            While n < p.Count AndAlso p(p.Count - 1 - n).StartsWith("DC=", StringComparison.OrdinalIgnoreCase)
                n += 1
            End While
            Return String.Join(",", p.Skip(p.Count - n))
        End Function

        Public Shared Function DnsOf(domainDn As String) As String
            Return String.Join(".", Parts(domainDn).Select(Function(r) Value(r)))
        End Function

        ''' <summary>corp.example.com/Staff/Ann Lee for CN=Ann Lee,OU=Staff,DC=corp,DC=example,DC=com.</summary>
        Public Shared Function Canonical(dn As String) As String
            Dim domain = DomainOf(dn)
            Dim names = Parts(dn).Take(Parts(dn).Count - Parts(domain).Count).Select(Function(r) Value(r)).Reverse
            ' For the domain object itself there are no names after the domain part, so the result
            ' is the bare DNS name without a trailing slash; a real domain controller gives the
            ' domain root a canonicalName that ends in a slash.
            Return String.Join("/", {DnsOf(domain)}.Concat(names))
        End Function
    End Class

    ''' <summary>Attribute syntaxes: how stored text is handed to callers (Integer, Long, Boolean, Date, Byte()) and back.</summary>
    Friend NotInheritable Class Syntax
        Private Shared ReadOnly Ints As New HashSet(Of String)({"userAccountControl", "groupType", "primaryGroupID", "primaryGroupToken",
            "sAMAccountType", "instanceType", "systemFlags", "priority", "versionNumber", "msDS-Behavior-Version", "nTMixedDomain",
            "logonCount", "badPwdCount", "countryCode", "adminCount", "printRate", "printMaxResolutionSupported"}, StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly Longs As New HashSet(Of String)({"pwdLastSet", "accountExpires", "lastLogon", "lastLogonTimestamp",
            "lastLogoff", "lockoutTime", "badPasswordTime", "uSNCreated", "uSNChanged"}, StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly Bools As New HashSet(Of String)({"printColor", "printDuplexSupported", "printStaplingSupported",
            "printCollate", "isCriticalSystemObject", "showInAdvancedViewOnly"}, StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly Dates As New HashSet(Of String)({"whenCreated", "whenChanged"}, StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly Binary As New HashSet(Of String)({"objectGUID", "objectSid", "thumbnailPhoto", "jpegPhoto",
            "userCertificate", "logonHours"}, StringComparer.OrdinalIgnoreCase)

        Public Shared Function IsBinary(name As String) As Boolean
            Return Binary.Contains(name)
        End Function

        Public Shared Function IsInt(name As String) As Boolean
            Return Ints.Contains(name)
        End Function

        ''' <summary>A 32-bit value as the directory gives it: 2147483650 is -2147483646.</summary>
        Public Shared Function ToInt32(v As Long) As Integer
            Dim u = v And &HFFFFFFFFL
            Return CInt(If(u > Integer.MaxValue, u - 4294967296L, u))
        End Function

        Public Shared Function ToTyped(name As String, v As Object) As Object
            If TypeOf v Is Byte() Then Return v
            Dim s = CStr(v)
            If Ints.Contains(name) Then Return ToInt32(CLng(s))
            If Longs.Contains(name) Then Return CLng(s)
            If Bools.Contains(name) Then Return s.Equals("TRUE", StringComparison.OrdinalIgnoreCase)
            If Dates.Contains(name) Then
                Return Date.ParseExact(s.Substring(0, 14), "yyyyMMddHHmmss", CultureInfo.InvariantCulture,
                                       DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal)
            End If
            Return s
        End Function

        ''' <summary>A value as the file keeps it: text, or bytes for binary attributes (GUID and SID text turned into bytes).</summary>
        Public Shared Function ToStored(name As String, v As Object) As Object
            If TypeOf v Is Byte() Then Return v
            If Binary.Contains(name) Then
                Dim s = CStr(v), g As Guid
                If s.StartsWith("S-") Then
                    Dim sid As New SecurityIdentifier(s)
                    Dim b(sid.BinaryLength - 1) As Byte
                    sid.GetBinaryForm(b, 0)
                    Return b
                End If
                If Guid.TryParse(s, g) Then Return g.ToByteArray
                Return Encoding.UTF8.GetBytes(s)
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is Date Then Return CDate(v).ToUniversalTime.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & ".0Z"
            If Ints.Contains(name) Then Return CStr(ToInt32(CLng(v)))
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>LDIF content records (RFC 2849): dn and attribute lines, base64 values after ::, folded lines.</summary>
    Friend NotInheritable Class Ldif
        Public Shared Function Read(text As String) As List(Of DirObject)
            Dim lines As New List(Of String)
            For Each raw In text.Replace(vbCr, "").Split(ChrW(10))
                If raw.StartsWith(" ") AndAlso lines.Count > 0 Then
                    lines(lines.Count - 1) &= raw.Substring(1)
                Else
                    lines.Add(raw)
                End If
            Next
            Dim list As New List(Of DirObject), cur As DirObject = Nothing
            For Each line In lines
                If line.Trim = "" Then
                    cur = Nothing
                    Continue For
                End If
                Dim colon = line.IndexOf(":"c)
                If line.StartsWith("#") OrElse colon < 1 Then Continue For
                Dim name = line.Substring(0, colon).Trim
                Dim rest = line.Substring(colon + 1)
                Dim value As Object
                If rest.StartsWith(":") Then
                    Dim bytes = Convert.FromBase64String(rest.Substring(1).Trim)
                    value = If(Syntax.IsBinary(name), CObj(bytes), Encoding.UTF8.GetString(bytes))
                Else
                    value = rest.TrimStart(" "c)
                End If
                If name.Equals("dn", StringComparison.OrdinalIgnoreCase) Then
                    cur = New DirObject With {.Dn = CStr(value)}
                    list.Add(cur)
                ElseIf cur IsNot Nothing Then
                    cur.Add(name, Syntax.ToStored(name, value))
                End If
            Next
            Return list
        End Function

        Public Shared Function Write(objects As IEnumerable(Of DirObject)) As String
            Dim sb As New StringBuilder("version: 1" & vbLf)
            For Each o In objects
                sb.Append(vbLf)
                WriteValue(sb, "dn", o.Dn)
                For Each kv In o.Attrs
                    For Each v In kv.Value
                        WriteValue(sb, kv.Key, v)
                    Next
                Next
            Next
            Return sb.ToString
        End Function

        Private Shared Sub WriteValue(sb As StringBuilder, name As String, value As Object)
            Dim s = TryCast(value, String)
            Dim safe = s IsNot Nothing AndAlso Not s.StartsWith(" ") AndAlso Not s.StartsWith(":") AndAlso Not s.StartsWith("<") AndAlso
                       Not s.EndsWith(" ") AndAlso s.All(Function(c) AscW(c) >= 32 AndAlso AscW(c) < 127)
            Dim text As String
            If safe Then
                text = name & ": " & s
            Else
                text = name & ":: " & Convert.ToBase64String(If(TryCast(value, Byte()), Encoding.UTF8.GetBytes(s)))
            End If
            While text.Length > 76
                sb.Append(text, 0, 76).Append(vbLf)
                text = " " & text.Substring(76)
            End While
            sb.Append(text).Append(vbLf)
        End Sub
    End Class

    ''' <summary>An LDAP search filter (RFC 4515): &amp;, |, !, =, &gt;=, &lt;=, ~=, presence, substrings and the
    ''' bitwise rules 1.2.840.113556.1.4.803 (and) and .804 (or); objectCategory matched by short name.</summary>
    Friend Class LdapFilter
        Private Kind As String
        Private ReadOnly Parts As New List(Of LdapFilter)
        Private Attr As String, Value As String, Pattern As Regex

        Public Shared Function Parse(text As String) As LdapFilter
            Dim s = If(String.IsNullOrWhiteSpace(text), "(objectClass=*)", text.Trim)
            If Not s.StartsWith("(") Then s = "(" & s & ")"
            Try
                Dim i = 0
                Dim f = Parse(s, i)
                If i = s.Length Then Return f
            Catch ex As ArgumentException
            End Try
            Throw New ArgumentException("The (" & text & ") search filter is invalid.")
        End Function

        Private Shared Function Parse(s As String, ByRef i As Integer) As LdapFilter
            Expect(s, i, "("c)
            Dim f As New LdapFilter
            Select Case s(i)
                Case "&"c, "|"c
                    f.Kind = s(i)
                    i += 1
                    While i < s.Length AndAlso s(i) = "("c
                        f.Parts.Add(Parse(s, i))
                    End While
                Case "!"c
                    f.Kind = "!"
                    i += 1
                    f.Parts.Add(If(s(i) = "("c, Parse(s, i), Item(s, i)))
                Case Else
                    f = Item(s, i)
            End Select
            Expect(s, i, ")"c)
            Return f
        End Function

        Private Shared Sub Expect(s As String, ByRef i As Integer, c As Char)
            If i >= s.Length OrElse s(i) <> c Then Throw New ArgumentException()
            i += 1
        End Sub

        ''' <summary>attr=value, attr&gt;=value, attr:rule:=value and so on, up to the closing parenthesis.</summary>
        Private Shared Function Item(s As String, ByRef i As Integer) As LdapFilter
            Dim close = s.IndexOf(")"c, i)
            If close < 0 Then Throw New ArgumentException()
            Dim text = s.Substring(i, close - i)
            i = close
            Dim eq = text.IndexOf("="c)
            If eq < 1 Then Throw New ArgumentException()
            Dim f As New LdapFilter With {.Kind = "=", .Attr = text.Substring(0, eq).Trim, .Value = text.Substring(eq + 1)}
            If f.Attr.EndsWith(">") OrElse f.Attr.EndsWith("<") OrElse f.Attr.EndsWith("~") Then
                f.Kind = f.Attr.Last & "="
                f.Attr = f.Attr.Substring(0, f.Attr.Length - 1)
            End If
            If f.Attr.Contains(":") Then
                Dim p = f.Attr.Split(":"c)
                f.Attr = p(0)
                f.Kind = p(1)
            ElseIf f.Kind = "=" AndAlso f.Value = "*" Then
                f.Kind = "*"
            ElseIf f.Kind = "=" AndAlso f.Value.Contains("*") Then
                f.Kind = "sub"
                f.Pattern = New Regex("^" & String.Join(".*", f.Value.Split("*"c).Select(Function(x) Regex.Escape(Unescape(x)))) & "$",
                                      RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End If
            f.Value = Unescape(f.Value)
            Return f
        End Function

        Private Shared Function Unescape(v As String) As String
            Return Regex.Replace(v, "\\([0-9A-Fa-f]{2})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16)).ToString)
        End Function

        Public Function Matches(st As DirStore, o As DirObject) As Boolean
            Select Case Kind
                Case "&" : Return Parts.All(Function(p) p.Matches(st, o))
                Case "|" : Return Parts.Any(Function(p) p.Matches(st, o))
                Case "!" : Return Not Parts(0).Matches(st, o)
            End Select
            Return st.Values(o, Attr).Any(Function(v) Test(v))
        End Function

        Private Function Test(v As Object) As Boolean
            If Kind = "*" Then Return True
            Dim s = TryCast(v, String)
            ' Binary values (objectGUID, objectSid and the other Byte() attributes) never match
            ' any filter item except presence, whereas a real domain controller matches them
            ' against escaped bytes, and matches objectSid against SID text.
            If s Is Nothing Then Return False
            Dim a, b As Long
            Dim numbers = Long.TryParse(s, a) AndAlso Long.TryParse(Value, b)
            If numbers AndAlso Syntax.IsInt(Attr) Then
                a = Syntax.ToInt32(a)
                b = Syntax.ToInt32(b)
            End If
            ' An extensible match with any matching rule other than the two bitwise rules falls
            ' through to plain equality below; for example, the transitive in-chain rule
            ' 1.2.840.113556.1.4.1941 compares only the direct value, where a real domain
            ' controller follows the chain of links.
            Select Case Kind
                Case "sub" : Return Pattern.IsMatch(s)
                Case "1.2.840.113556.1.4.803" : Return numbers AndAlso (a And b) = b
                Case "1.2.840.113556.1.4.804" : Return numbers AndAlso (a And b) <> 0
                Case ">=" : Return If(numbers, a >= b, String.Compare(s, Value, StringComparison.OrdinalIgnoreCase) >= 0)
                Case "<=" : Return If(numbers, a <= b, String.Compare(s, Value, StringComparison.OrdinalIgnoreCase) <= 0)
            End Select
            If Attr.Equals("objectCategory", StringComparison.OrdinalIgnoreCase) AndAlso Not Value.Contains("=") Then
                Dim c = DnName.Value(s)
                Return c.Equals(DirStore.Category(Value), StringComparison.OrdinalIgnoreCase) OrElse c.Equals(Value, StringComparison.OrdinalIgnoreCase)
            End If
            Return If(numbers, a = b, String.Equals(s, Value, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

End Namespace
