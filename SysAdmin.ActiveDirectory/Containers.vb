' Lists the containers, builtin domains and organizational units directly beneath a path as
' ContainersListItem objects, using the default entry when no path is given. List runs
' ListOfCategory once per object category, then merges the results and sorts them by name. An
' exception during a category search stops that search and returns the items gathered so far.
Imports System.DirectoryServices
Imports SysAdmin.ActiveDirectory.AD
Public Class Containers

#Region "List"

    Public Function List() As List(Of ContainersListItem)
        Return List(Nothing)
    End Function
    ''' <summary>
    ''' The merged list is sorted again by Name because each search only sorts within its own
    ''' category.
    ''' </summary>
    Public Function List(ByVal Path As String) As List(Of ContainersListItem)
        Dim c As List(Of ContainersListItem) = ListOfCategory(Path, "container")
        c.AddRange(ListOfCategory(Path, "builtinDomain"))
        c.AddRange(ListOfCategory(Path, "organizationalUnit"))
        c.Sort(Function(n1, n2) n1.Name.CompareTo(n2.Name))
        Return c
    End Function
    Private Function ListOfCategory(ByVal objectCategory As String) As List(Of ContainersListItem)
        Return ListOfCategory(Nothing, objectCategory)
    End Function
    ''' <summary>
    ''' Searches one level only, so nested children are left out. Type records the category string
    ''' as passed, and the name is read from OU for organizational units and from CN otherwise.
    ''' </summary>
    Private Function ListOfCategory(ByVal Path As String, ByVal objectCategory As String) As List(Of ContainersListItem)
        Dim l As New List(Of ContainersListItem)
        Try
            Dim d As DirectoryEntry
            If IsNothing(Path) Then
                d = GetDirectoryEntry()
            Else
                d = GetDirectoryEntry(Path)
            End If
            Dim s As New DirectorySearcher(d)
            s.Filter = "(objectCategory=" & objectCategory & ")"
            s.SearchScope = SearchScope.OneLevel
            Dim Sort As String = "CN"
            s.Sort = New SortOption(Sort, SortDirection.Ascending)
            Dim results As SearchResultCollection = s.FindAll()
            For Each result As SearchResult In results
                Dim i As New ContainersListItem
                i.Guid = result.GetDirectoryEntry.Guid.ToString
                i.Path = result.GetDirectoryEntry.Path.ToString
                i.Type = objectCategory
                If objectCategory.ToLower = "organizationalunit" Then
                    i.Name = GetProperty(result, "OU")
                Else
                    i.Name = GetProperty(result, "CN")
                End If
                l.Add(i)
            Next
            results.Dispose()
            s.Dispose()
            d.Close()
        Catch ex As Exception
            'default to empty container list
        End Try
        Return l
    End Function

#End Region

End Class

''' <summary>
''' Guid, Name and Path carry ADAttribute tags for ADT mapping; Type has none and is set directly by
''' ListOfCategory.
''' </summary>
Public Class ContainersListItem
    <ADAttribute("Guid")> Public Property Guid As String
    <ADAttribute("CN")> Public Property Name As String
    Public Property Type As String
    <ADAttribute("Path")> Public Property Path As String
End Class
