Imports System.DirectoryServices
Public Class AD

    ''' <summary>
    ''' Builds an item for the current domain first, then one for each other domain in its forest,
    ''' so the current domain comes first whenever the list is not empty. Each item holds the
    ''' upper-cased name, an LDAP path built from the DNS name, a readable functional level and the
    ''' names of the PDC, RID and infrastructure role holders. Any exception is shown in a message
    ''' box and the items gathered so far are returned, so the list may be partial or empty.
    ''' </summary>
    Public Function GetDomainList() As List(Of DomainListItem)
        Dim lstDomainList As New List(Of DomainListItem)
        Try
            Dim domain As System.DirectoryServices.ActiveDirectory.Domain = System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain()

            Dim domainListItem As New DomainListItem
            domainListItem.Name = domain.Name.ToUpper
            domainListItem.Path = "LDAP://" & domain.Name
            ' Known functional levels map to readable text; any other level falls to Case Else and
            ' is assigned from the raw DomainMode value.
            Select Case domain.DomainMode
                Case DomainMode.Windows2000MixedDomain : domainListItem.DomainMode = "Windows 2000 Mixed Domain"
                Case DomainMode.Windows2000NativeDomain : domainListItem.DomainMode = "Windows 2000 Native Domain"
                Case DomainMode.Windows2003Domain : domainListItem.DomainMode = "Windows 2003 Domain"
                Case DomainMode.Windows2003InterimDomain : domainListItem.DomainMode = "Windows 2003 Interim Domain"
                Case DomainMode.Windows2008Domain : domainListItem.DomainMode = "Windows 2008 Domain"
                Case DomainMode.Windows2008R2Domain : domainListItem.DomainMode = "Windows 2008 R2 Domain"
                Case Else
                    domainListItem.DomainMode = domain.DomainMode
            End Select
            domainListItem.fsmoPDC = domain.PdcRoleOwner.Name
            domainListItem.fsmoRID = domain.RidRoleOwner.Name
            domainListItem.fsmoINFRA = domain.InfrastructureRoleOwner.Name

            lstDomainList.Add(domainListItem)
            ' The forest is read again from a fresh GetCurrentDomain call, and the name check
            ' skips the current domain, which has already been added above.
            For Each childDomain As System.DirectoryServices.ActiveDirectory.Domain In System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain.Forest.Domains
                If childDomain.Name <> domain.Name Then
                    Dim DLI As New DomainListItem
                    DLI.Name = childDomain.Name.ToUpper
                    DLI.Path = "LDAP://" & childDomain.Name
                    Select Case childDomain.DomainMode
                        Case DomainMode.Windows2000MixedDomain : DLI.DomainMode = "Windows 2000 Mixed Domain"
                        Case DomainMode.Windows2000NativeDomain : DLI.DomainMode = "Windows 2000 Native Domain"
                        Case DomainMode.Windows2003Domain : DLI.DomainMode = "Windows 2003 Domain"
                        Case DomainMode.Windows2003InterimDomain : DLI.DomainMode = "Windows 2003 Interim Domain"
                        Case DomainMode.Windows2008Domain : DLI.DomainMode = "Windows 2008 Domain"
                        Case DomainMode.Windows2008R2Domain : DLI.DomainMode = "Windows 2008 R2 Domain"
                        Case Else
                            DLI.DomainMode = childDomain.DomainMode
                    End Select
                    DLI.fsmoPDC = childDomain.PdcRoleOwner.Name
                    DLI.fsmoRID = childDomain.RidRoleOwner.Name
                    DLI.fsmoINFRA = childDomain.InfrastructureRoleOwner.Name

                    lstDomainList.Add(DLI)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SysAdmin Anywhere", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lstDomainList
    End Function
    Public Shared Function GetDirectoryEntry() As DirectoryEntry
        ' Passes Nothing so the overload below leaves Path unset.
        Return GetDirectoryEntry(Nothing)
    End Function
    ''' <summary>
    ''' Only Nothing leaves the default Path in place; any other string, including an empty one, is
    ''' assigned as given.
    ''' </summary>
    Public Shared Function GetDirectoryEntry(Path As String) As DirectoryEntry
        Dim de As New DirectoryEntry
        If Not IsNothing(Path) Then
            de.Path = Path
        End If
        Return de
    End Function

    ''' <summary>
    ''' Replaces the attribute's value and commits at once, so each call is a separate write to the
    ''' directory.
    ''' </summary>
    Public Shared Sub SetProperty(Path As String, PropertyName As String, Value As Object)

        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        de.Properties(PropertyName).Value = Value
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Calls a named ADSI method on the object at Path with a single argument, then commits.
    ''' </summary>
    Public Shared Sub Invoke(Path As String, MethodName As String, Value As Object)
        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        de.Invoke(MethodName, Value)
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Nothing or an empty string clears the attribute instead of writing it; any other value goes
    ''' through the ADSI InvokeSet, wrapped in a one-element array. The empty-string branch commits
    ''' and returns early, and the other branches commit after the Try.
    ''' </summary>
    Public Shared Sub InvokeSet(ByRef Path As String, propertyName As String, obj As Object)

        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        Try
            If Not IsNothing(obj) Then
                ' The type-name test matches only String, so values of other types are always
                ' written through InvokeSet.
                If obj.GetType.ToString = "System.String" Then
                    If CStr(obj) = "" Then
                        de.Properties(propertyName).Clear()
                        de.CommitChanges()
                        de.Close()
                        Exit Sub
                    End If
                End If
                de.InvokeSet(propertyName, New Object() {obj})
            Else
                de.Properties(propertyName).Clear()
            End If
        Catch ex As Exception
            ' Rethrowing here skips the CommitChanges below, so nothing is written when the set
            ' fails.
            Throw
        End Try
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Replaces a multi-valued attribute with the strings in the list, and an empty list clears it.
    ''' A null list throws at Count before anything is written.
    ''' </summary>
    Public Shared Sub InvokeSetListString(ByRef Path As String, propertyName As String, lst As List(Of String))

        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        Try
            If lst.Count > 0 Then
                de.Properties(propertyName).Clear()
                de.Properties(propertyName).AddRange(lst.ToArray)
            Else
                de.Properties(propertyName).Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Stores the byte array as the attribute's only value, and Nothing clears the attribute.
    ''' </summary>
    Public Shared Sub InvokeSetBytes(ByRef Path As String, propertyName As String, lst As Byte())

        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        Try
            If Not IsNothing(lst) Then
                de.Properties(propertyName).Clear()
                de.Properties(propertyName).Add(lst)
            Else
                de.Properties(propertyName).Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Refreshes only the requested attribute, then returns Nothing when it is absent, the first
    ''' value for single values and byte arrays, and a List(Of String) for other multi-valued
    ''' results, so callers must handle either an object or a list.
    ''' </summary>
    Public Shared Function GetProperty(de As DirectoryEntry, PropertyName As String) As Object

        de.RefreshCache({PropertyName})
        If de.Properties.Contains(PropertyName) Then
            If Not IsArray(de.InvokeGet(PropertyName)) Then
                Return de.Properties(PropertyName)(0)
            ElseIf de.InvokeGet(PropertyName).GetType.ToString = "System.Byte[]" Then
                Return de.Properties(PropertyName)(0)
            Else
                Return InvokeGetList(de, PropertyName)
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' InvokeGet gives a plain String for one value and an Object array for several, and both
    ''' shapes end up as a list. A null result gives an empty list, and each element passes through
    ''' CStr.
    ''' </summary>
    Public Shared Function InvokeGetList(de As DirectoryEntry, propertyName As String) As List(Of String)
        Dim lst As New List(Of String)
        If Not IsNothing(de.InvokeGet(propertyName)) Then
            If de.InvokeGet(propertyName).GetType.ToString = "System.String" Then
                lst.Add(CStr(de.InvokeGet(propertyName)))
            Else
                For Each o In CType(de.InvokeGet(propertyName), Object())
                    lst.Add(CStr(o))
                Next
            End If
        End If
        Return lst
    End Function
    ''' <summary>
    ''' Search results only hold the values the search loaded, so this returns the first one and
    ''' gives Nothing for an absent attribute without contacting the server.
    ''' </summary>
    Public Shared Function GetProperty(searchResult As SearchResult, PropertyName As String) As Object
        If searchResult.Properties.Contains(PropertyName) Then
            Return searchResult.Properties(PropertyName).Item(0)
        Else
            Return Nothing
        End If
    End Function
    Public Shared Function ConvertGuidToPath(Guid As String) As String
        Dim de As New DirectoryEntry("LDAP://<GUID=" & Guid & ">")
        Return de.Path
    End Function
    Public Shared Function ConvertPathToGuid(Path As String) As String
        If Not Path.Contains("LDAP://") Then
            Path = "LDAP://" & Path
        End If
        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        Return de.Guid.ToString
    End Function
    ''' <summary>
    ''' Looks only among the immediate children of the domain root for CN=Name of the given class
    ''' and returns its GUID as a string. A DirectoryServicesCOMException, such as no match, is
    ''' swallowed and gives an empty string, while other exceptions propagate.
    ''' </summary>
    Public Shared Function FindObject(DomainName As String, Name As String, objectCategory As String) As String
        Dim result As String = String.Empty
        Dim de As DirectoryEntry
        Try
            de = GetDirectoryEntry("LDAP://" & DomainName)
            Dim output As DirectoryEntry = de.Children.Find("CN=" & Name, objectCategory)
            result = output.Guid.ToString
            output.Close()
            de.Close()
        Catch ex As DirectoryServices.DirectoryServicesCOMException
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Organizational units get an OU= prefix and every other class gets CN=. A null or empty Path
    ''' creates the object under the default entry. Returns the new object's LDAP path; for example,
    ''' Name "Web" with class "group" adds the child CN=Web.
    ''' </summary>
    Public Shared Function CreateObject(Path As String, Name As String, objectCategory As String) As String
        Dim result As String = String.Empty
        Dim de As DirectoryEntry
        If String.IsNullOrEmpty(Path) Then
            de = GetDirectoryEntry()
        Else
            de = GetDirectoryEntry(Path)
        End If
        Dim dd As DirectoryEntry
        If objectCategory = "organizationalUnit" Then
            dd = de.Children.Add("OU=" & Name, objectCategory)
        Else
            dd = de.Children.Add("CN=" & Name, objectCategory)
        End If
        ' The new child exists only locally until CommitChanges writes it to the directory.
        dd.CommitChanges()
        dd.Close()
        de.Close()
        result = dd.Path
        Return result
    End Function
    ''' <summary>
    ''' Removes the object through its parent's Children collection, which handles a single object
    ''' and not a container that still holds children.
    ''' </summary>
    Public Shared Sub Delete(Path As String)
        Dim de As DirectoryEntry = GetDirectoryEntry(Path)
        Dim parent As DirectoryEntry = de.Parent
        parent.Children.Remove(de)
        parent.Close()
        de.Close()
    End Sub
    Public Shared Function GetManageName(Path As String) As String
        If Path.Length > 7 Then
            Using de As DirectoryEntry = GetDirectoryEntry(Path)
                Return CType(de.InvokeGet("displayName"), String)
            End Using
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Returns True when at least one object of the given category in the domain has PropertyName
    ''' equal to Name. Only Name is escaped; for example, category user, property cn and Name a*b
    ''' give (&amp;(objectCategory=user)(cn=a\2ab)).
    ''' </summary>
    Public Shared Function IsExists(DomainName As String, Name As String, ObjectCategory As String, PropertyName As String) As Boolean
        Using de As DirectoryEntry = GetDirectoryEntry("LDAP://" & DomainName), ds As New DirectorySearcher(de)
            ds.Filter = "(&(objectCategory=" & ObjectCategory & ")(" & PropertyName & "=" & EscapeLdapFilterValue(Name) & "))"
            Using srcollection As SearchResultCollection = ds.FindAll
                If srcollection.Count > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Replaces the characters that have meaning in LDAP filters with a backslash and two hex
    ''' digits, so a(b) becomes a\28b\29 and matches literally. Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function EscapeLdapFilterValue(Value As String) As String
        If IsNothing(Value) Then
            Return Value
        End If
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In Value
            Select Case c
                Case "\"c : sb.Append("\5c")
                Case "*"c : sb.Append("\2a")
                Case "("c : sb.Append("\28")
                Case ")"c : sb.Append("\29")
                Case ChrW(0) : sb.Append("\00")
                Case Else : sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns the distinguishedName of the group whose primaryGroupToken equals Id, or an empty
    ''' string when none matches. primaryGroupToken is a computed attribute that cannot be used in a
    ''' filter, so every group is fetched and checked one by one until a match is found.
    ''' </summary>
    Public Shared Function GetGroupPathByPrimaryGroupToken(DomainName As String, Id As Integer) As String
        Dim result As String = String.Empty
        Try
            Dim DomainEntry As DirectoryEntry = GetDirectoryEntry("LDAP://" & DomainName)
            Dim GroupSearcher As New DirectorySearcher(DomainEntry)
            GroupSearcher.Filter = "(objectCategory=group)"
            Dim groups As SearchResultCollection = GroupSearcher.FindAll
            For i As Integer = 0 To groups.Count - 1
                Dim de As DirectoryEntry = groups(i).GetDirectoryEntry
                ' Computed attributes are not loaded by default, so the token must be requested by
                ' name before InvokeGet can read it.
                de.RefreshCache(New String() {"primaryGroupToken"})
                Dim GroupId As Integer = CType(de.InvokeGet("primaryGroupToken"), Integer)
                If GroupId = Id Then
                    result = CType(de.InvokeGet("distinguishedName"), String)
                    de.Close()
                    Exit For
                End If
                de.Close()
            Next
            groups.Dispose()
            GroupSearcher.Dispose()
            DomainEntry.Close()
        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Moves the object under the new parent container and keeps its relative name. Both arguments
    ''' may be bare distinguished names or full LDAP paths.
    ''' </summary>
    Public Shared Sub Move(MoveFrom As String, MoveTo As String)
        Dim NewParent As DirectoryEntry
        Dim ToRemove As New DirectoryEntry
        If Not MoveFrom.Contains("LDAP://") Then
            ToRemove.Path = "LDAP://" & MoveFrom
        Else
            ToRemove.Path = MoveFrom
        End If

        NewParent = New DirectoryEntry
        If Not MoveTo.Contains("LDAP://") Then
            NewParent.Path = "LDAP://" & MoveTo
        Else
            NewParent.Path = MoveTo
        End If
        ToRemove.MoveTo(NewParent)
        ToRemove.Close()
        NewParent.Close()
    End Sub
    ''' <summary>
    ''' The ADSI group Add method takes the member's full LDAP path, which is why both names get the
    ''' prefix.
    ''' </summary>
    Public Shared Sub MemberOfAdd(ObjectName As String, MemberOf As String)
        If Not ObjectName.Contains("LDAP://") Then
            ObjectName = "LDAP://" & ObjectName
        End If
        If Not MemberOf.Contains("LDAP://") Then
            MemberOf = "LDAP://" & MemberOf
        End If
        Dim de As New DirectoryEntry
        de.Path = MemberOf
        de.Invoke("Add", New Object() {ObjectName})
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Mirrors MemberOfAdd, calling the group's Remove method with the member's full LDAP path.
    ''' </summary>
    Public Shared Sub MemberOfDelete(ObjectName As String, MemberOf As String)
        If Not ObjectName.Contains("LDAP://") Then
            ObjectName = "LDAP://" & ObjectName
        End If
        If Not MemberOf.Contains("LDAP://") Then
            MemberOf = "LDAP://" & MemberOf
        End If
        Dim de As New DirectoryEntry
        de.Path = MemberOf
        de.Invoke("Remove", New Object() {ObjectName})
        de.CommitChanges()
        de.Close()
    End Sub
    ''' <summary>
    ''' Returns the names of the domain controllers in the named domain. The name is compared
    ''' case-insensitively, first with the current domain and then with each domain in its forest.
    ''' </summary>
    Public Shared Function GetDomainControllers(DomainName As String) As List(Of ControllerListItem)
        Dim lstComputers As New List(Of ControllerListItem)


        Dim DC As System.DirectoryServices.ActiveDirectory.DomainController
        Dim DCS As System.DirectoryServices.ActiveDirectory.DomainControllerCollection
        Dim objCurrentDomain As System.DirectoryServices.ActiveDirectory.Domain = System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain()
        If DomainName.ToLower = objCurrentDomain.Name.ToLower Then
            DCS = objCurrentDomain.FindAllDomainControllers()
        Else
            For Each objNewDomain In System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain().Forest.Domains
                If DomainName.ToLower = objNewDomain.Name.ToLower Then
                    DCS = objNewDomain.FindAllDomainControllers()
                    Exit For
                End If
            Next
        End If
        For Each DC In DCS
            Dim controllerListItem As New ControllerListItem
            controllerListItem.Name = DC.Name
            lstComputers.Add(controllerListItem)
        Next
        Return lstComputers
    End Function
    ''' <summary>
    ''' Sets the object's groups to exactly the MemberOf list. Current groups start marked as
    ''' deleted; a wanted group that is already present is unmarked, and any other is added as new.
    ''' Each marked entry then becomes one add or remove call. A null list changes nothing, while an
    ''' empty list removes every current group. For example, current {A,B} and wanted {B,C} give
    ''' remove A, keep B, add C.
    ''' </summary>
    Public Shared Sub SaveMemberOf(DomainName As String, Path As String, MemberOf As List(Of String))

        Dim omemberOf As ObjectMemberOf = ADT(Of ObjectMemberOf).GetProperties(DomainName, Path)
        If Not IsNothing(MemberOf) Then
            Dim MemberOfMembers As New List(Of Members)
            ' Nothing from the loaded properties is treated as no current groups.
            If Not IsNothing(omemberOf.MemberOf) Then
                For i As Integer = 0 To omemberOf.MemberOf.Count - 1
                    Dim member As New Members
                    member.IsNew = False
                    member.IsDeleted = True
                    member.Path = omemberOf.MemberOf(i)
                    MemberOfMembers.Add(member)
                Next
            End If
            For i As Integer = 0 To MemberOf.Count - 1
                Dim found As Boolean = False
                For j As Integer = 0 To MemberOfMembers.Count - 1
                    Dim member As Members = MemberOfMembers(j)
                    ' Paths are compared as exact strings, so the same group written in another
                    ' form counts as a different group.
                    If member.Path = MemberOf(i) Then
                        member.IsDeleted = False
                        ' Members is a Structure, so the changed copy has to be written back into
                        ' the list or the cleared flag is lost.
                        MemberOfMembers(j) = member
                        found = True
                        Exit For
                    End If
                Next
                If found = False Then
                    Dim member As New Members
                    member.IsNew = True
                    member.IsDeleted = False
                    member.Path = MemberOf(i)
                    MemberOfMembers.Add(member)
                End If
            Next
            For i As Integer = 0 To MemberOfMembers.Count - 1
                Dim member As Members = MemberOfMembers(i)
                If member.IsNew Then
                    MemberOfAdd(Path, member.Path)
                End If
                If member.IsDeleted Then
                    MemberOfDelete(Path, member.Path)
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' One group's pending change for SaveMemberOf: IsNew means add, IsDeleted means remove, and
    ''' both False means keep.
    ''' </summary>
    Private Structure Members
        Dim Path As String
        Dim IsNew As Boolean
        Dim IsDeleted As Boolean
    End Structure

End Class
