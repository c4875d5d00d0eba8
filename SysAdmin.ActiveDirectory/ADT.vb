' Fills instances of any type with a parameterless constructor from Active Directory by
' reflection. Each public property tagged with an ADAttribute names the directory attribute to
' read. The names Guid, Path, DomainName and Type are filled from the entry or from the caller
' instead of from attribute values. List and ListMails run subtree searches and build one object
' per result, GetProperties fills one object from a single entry path, and Count only tallies
' matches. Both search size and page size come from Settings.SearchSizeLimit.
Imports System.DirectoryServices
Imports SysAdmin.ActiveDirectory.AD

Public Class ADT(Of T As New)

    Public Shared Function List(ByVal Filter As String, ByVal PropertySort As String) As List(Of T)
        Return List(Nothing, Filter, PropertySort, "")
    End Function
    ''' <summary>
    ''' Results come back sorted ascending on PropertySort. DomainName and Type are copied as given
    ''' into the properties tagged DomainName and Type, and are not read from the directory.
    ''' </summary>
    Public Shared Function List(ByVal DomainName As String, ByVal Filter As String, ByVal PropertySort As String, ByVal Type As String) As List(Of T)
        Dim c As New List(Of T)
        Dim DomainPath As String = "LDAP://" & DomainName
        Try
            Dim entry As DirectoryEntry = GetDirectoryEntry(DomainPath)
            Dim searcher As New DirectorySearcher(entry)
            searcher.SizeLimit = Settings.SearchSizeLimit
            searcher.PageSize = Settings.SearchSizeLimit
            searcher.Filter = Filter
            searcher.SearchScope = SearchScope.Subtree
            searcher.Sort = New SortOption(PropertySort, SortDirection.Ascending)
            Dim results As SearchResultCollection = searcher.FindAll()
            For Each result As SearchResult In results
                ' One new T is made per search result and every public property is visited; the
                ' first ADAttribute found on a property supplies the name that decides how it is
                ' filled.
                Dim o = Activator.CreateInstance(Of T)
                Dim objType As Type = o.GetType()

                For Each pInfo As System.Reflection.PropertyInfo In objType.GetProperties()
                    Dim sAttributeName As String = String.Empty
                    For Each attr As Object In System.Attribute.GetCustomAttributes(pInfo)
                        ' The attribute is matched by its full type name and its Name is read
                        ' late-bound, so a property without the attribute keeps an empty name and
                        ' reaches Case Else.
                        If attr.GetType().ToString = "SysAdmin.ActiveDirectory.ADAttribute" Then
                            sAttributeName = attr.Name
                            Exit For
                        End If
                    Next
                    ' The comparison ignores case, so ADAttribute("Guid") and ADAttribute("GUID")
                    ' both take the Guid branch.
                    Select Case sAttributeName.ToLower
                        Case "guid"
                            pInfo.SetValue(o, result.GetDirectoryEntry.Guid.ToString, Nothing)
                        Case "path"
                            pInfo.SetValue(o, result.GetDirectoryEntry.Path.ToString, Nothing)
                        Case "domainname"
                            pInfo.SetValue(o, DomainName, Nothing)
                        Case "type"
                            pInfo.SetValue(o, Type, Nothing)
                        Case Else
                            Dim sValue = GetProperty(result, sAttributeName)
                            ' For a List(Of String) property, a lone String value is wrapped, so
                            ' "x" becomes a one-item list. Any other value is assigned as
                            ' returned, and Nothing leaves the property at its default.
                            If pInfo.PropertyType.ToString = "System.Collections.Generic.List`1[System.String]" Then
                                If Not IsNothing(sValue) Then
                                    If sValue.GetType().ToString() = "System.String" Then
                                        Dim s As New List(Of String)
                                        s.Add(sValue)
                                        pInfo.SetValue(o, s, Nothing)
                                    Else
                                        pInfo.SetValue(o, sValue, Nothing)
                                    End If
                                End If
                            Else
                                pInfo.SetValue(o, sValue, Nothing)
                            End If
                    End Select
                Next
                c.Add(o)
            Next
            results.Dispose()
            searcher.Dispose()
            entry.Close()
        Catch ex As Exception
            Throw
        End Try

        Return c
    End Function
    ''' <summary>
    ''' Builds one T from the entry at Path rather than from a search. DomainName is copied from the
    ''' caller, and with no Type case a Type-tagged property is read from the entry like any other
    ''' attribute.
    ''' </summary>
    Public Shared Function GetProperties(ByVal DomainName As String, ByVal Path As String) As T
        Dim o = Activator.CreateInstance(Of T)
        Dim objType As Type = o.GetType()
        Try
            For Each pInfo As System.Reflection.PropertyInfo In objType.GetProperties()
                Dim sAttributeName As String = String.Empty
                For Each attr As Object In System.Attribute.GetCustomAttributes(pInfo)
                    If attr.GetType().ToString = "SysAdmin.ActiveDirectory.ADAttribute" Then
                        sAttributeName = attr.Name
                        Exit For
                    End If
                Next
                ' Unlike List, properties without an ADAttribute are skipped and keep their
                ' defaults.
                If sAttributeName <> String.Empty Then
                    Select Case sAttributeName.ToLower
                        Case "guid"
                            ' Each branch opens the entry at Path again through GetDirectoryEntry
                            ' instead of reusing one instance.
                            pInfo.SetValue(o, GetDirectoryEntry(Path).Guid.ToString, Nothing)
                        Case "path"
                            pInfo.SetValue(o, GetDirectoryEntry(Path).Path.ToString, Nothing)
                        Case "domainname"
                            pInfo.SetValue(o, DomainName, Nothing)
                        Case Else
                            Dim sValue = GetProperty(GetDirectoryEntry(Path), sAttributeName)
                            If pInfo.PropertyType.ToString = "System.Collections.Generic.List`1[System.String]" Then
                                If Not IsNothing(sValue) Then
                                    If sValue.GetType().ToString() = "System.String" Then
                                        Dim s As New List(Of String)
                                        s.Add(sValue)
                                        pInfo.SetValue(o, s, Nothing)
                                    Else
                                        pInfo.SetValue(o, sValue, Nothing)
                                    End If
                                End If
                            Else
                                pInfo.SetValue(o, sValue, Nothing)
                            End If
                    End Select
                End If


            Next
        Catch ex As Exception
            Throw
        End Try
        Return o
    End Function
    ''' <summary>
    ''' Counts matches of Filter under the domain without building objects or sorting. SizeLimit
    ''' caps the returned results, so the count cannot exceed Settings.SearchSizeLimit when that
    ''' value is above zero.
    ''' </summary>
    Public Shared Function Count(ByVal DomainName As String, ByVal Filter As String) As Long
        Dim DomainPath As String = "LDAP://" & DomainName
        Dim _count As Long
        Try
            Dim entry As DirectoryEntry = GetDirectoryEntry(DomainPath)
            Dim searcher As New DirectorySearcher(entry)
            searcher.SizeLimit = Settings.SearchSizeLimit
            searcher.PageSize = Settings.SearchSizeLimit
            searcher.Filter = Filter
            searcher.SearchScope = SearchScope.Subtree
            Dim srcList As SearchResultCollection = searcher.FindAll()
            _count = srcList.Count
            srcList.Dispose()
            searcher.Dispose()
            entry.Close()
        Catch ex As Exception
            Throw
        End Try
        Return _count
    End Function
    ''' <summary>
    ''' Lists every user with a mailnickname value under the default entry, sorted by CN. Unlike
    ''' List, values are assigned without List(Of String) wrapping and there is no Type case.
    ''' </summary>
    Public Shared Function ListMails() As List(Of T)
        Dim c As New List(Of T)
        Try
            Dim entry As DirectoryEntry = GetDirectoryEntry()
            Dim searcher As New DirectorySearcher(entry)
            searcher.SizeLimit = Settings.SearchSizeLimit
            searcher.PageSize = Settings.SearchSizeLimit
            searcher.Filter = "(&(mailnickname=*)(objectClass=user))"
            searcher.SearchScope = SearchScope.Subtree
            searcher.Sort = New SortOption("CN", SortDirection.Ascending)
            Dim results As SearchResultCollection = searcher.FindAll()
            For Each result As SearchResult In results
                Dim o = Activator.CreateInstance(Of T)
                Dim objType As Type = o.GetType()

                For Each pInfo As System.Reflection.PropertyInfo In objType.GetProperties()
                    Dim sAttributeName As String = String.Empty
                    For Each attr As Object In System.Attribute.GetCustomAttributes(pInfo)
                        If attr.GetType().ToString = "SysAdmin.ActiveDirectory.ADAttribute" Then
                            sAttributeName = attr.Name
                            Exit For
                        End If
                    Next
                    Select Case sAttributeName.ToLower
                        Case "guid"
                            pInfo.SetValue(o, result.GetDirectoryEntry.Guid.ToString, Nothing)

                        Case "path"
                            pInfo.SetValue(o, result.GetDirectoryEntry.Path.ToString, Nothing)
                        Case "domainname"
                            ' Here DomainName receives the found entry's own Name, not a domain
                            ' supplied by the caller.
                            pInfo.SetValue(o, result.GetDirectoryEntry.Name.ToString, Nothing)
                        Case Else
                            pInfo.SetValue(o, GetProperty(result, sAttributeName), Nothing)
                    End Select
                Next
                c.Add(o)
            Next
            results.Dispose()
            searcher.Dispose()
            entry.Close()
        Catch ex As Exception
            Throw
        End Try
        Return c
    End Function
End Class
