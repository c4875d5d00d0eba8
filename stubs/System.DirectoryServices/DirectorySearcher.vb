' Stand-in for System.DirectoryServices.DirectorySearcher and its results (an LDAP search of a domain
' controller): filter, scope, sort and size limit over the LDIF directory of DirectoryStore.vb.
Imports System.Collections.ObjectModel

Namespace Global.System.DirectoryServices

    Public Enum SearchScope
        Base = 0
        OneLevel = 1
        Subtree = 2
    End Enum

    Public Enum SortDirection
        Ascending = 0
        Descending = 1
    End Enum

    Public Class SortOption
        Public Property PropertyName As String
        Public Property Direction As SortDirection

        Public Sub New()
        End Sub

        Public Sub New(propertyName As String, direction As SortDirection)
            Me.PropertyName = propertyName
            Me.Direction = direction
        End Sub
    End Class

    Public Class DirectorySearcher
        Implements IDisposable
        Public Property SearchRoot As DirectoryEntry
        Public Property Filter As String = "(objectClass=*)"
        Public Property SearchScope As SearchScope = SearchScope.Subtree
        Public Property Sort As New SortOption
        Public Property SizeLimit As Integer
        ''' <summary>
        ''' PageSize is stored but never read: FindAll always returns the whole result list in one
        ''' go, whereas the real searcher uses it to request the results from the server in pages.
        ''' </summary>
        Public Property PageSize As Integer

        Public Sub New(searchRoot As DirectoryEntry)
            Me.SearchRoot = searchRoot
        End Sub

        ''' <summary>The objects under the search root (within its domain) that the filter matches.</summary>
        Public Function FindAll() As SearchResultCollection
            Dim st = DirStore.Current
            Dim root = If(SearchRoot, New DirectoryEntry).Bind()
            Dim f = LdapFilter.Parse(Filter)
            Dim domain = DnName.Key(DnName.DomainOf(root.Dn))
            Dim found = st.Objects.Where(Function(o) InScope(o, root) AndAlso DnName.Key(DnName.DomainOf(o.Dn)) = domain AndAlso f.Matches(st, o)).ToList
            If Not String.IsNullOrEmpty(Sort.PropertyName) Then
                found = found.OrderBy(Function(o) st.Typed(o, Sort.PropertyName).FirstOrDefault, New ValueComparer).ToList
                If Sort.Direction = SortDirection.Descending Then found.Reverse()
            End If
            If SizeLimit > 0 AndAlso found.Count > SizeLimit Then found = found.Take(SizeLimit).ToList
            Return New SearchResultCollection(found.Select(Function(o) New SearchResult(st, o)).ToList)
        End Function

        ''' <summary>A searcher here holds nothing to release.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function InScope(o As DirObject, root As DirObject) As Boolean
            Select Case SearchScope
                Case SearchScope.Base : Return o.Key = root.Key
                Case SearchScope.OneLevel : Return DnName.Key(DnName.Parent(o.Dn)) = root.Key
                Case Else : Return o.Key = root.Key OrElse o.Key.EndsWith("," & root.Key)
            End Select
        End Function

        ''' <summary>Sorts numbers and dates by value, text without case, objects lacking the property last.</summary>
        Private Class ValueComparer
            Implements IComparer(Of Object)

            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, 1, 0) - If(y Is Nothing, 1, 0)
                If x.GetType Is y.GetType AndAlso TypeOf x Is IComparable AndAlso Not TypeOf x Is String Then Return CType(x, IComparable).CompareTo(y)
                Return String.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCultureIgnoreCase)
            End Function
        End Class
    End Class

    Public Class SearchResultCollection
        Inherits ReadOnlyCollection(Of SearchResult)
        Implements IDisposable

        Friend Sub New(results As IList(Of SearchResult))
            MyBase.New(results)
        End Sub

        ''' <summary>The results here are plain objects with nothing to release.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>One object found: its properties (stored and worked out) at the time of the search.</summary>
    Public Class SearchResult
        Private ReadOnly _dn As String
        Public ReadOnly Property Properties As New ResultPropertyCollection

        Friend Sub New(st As DirStore, o As DirObject)
            _dn = o.Dn
            ' Only stored attributes and the worked-out ones listed in DirStore.Worked are added,
            ' so a result has no adspath entry, which the real SearchResult.Properties always
            ' contains.
            For Each n In st.AllNames(o)
                Properties.Add(n, New ResultPropertyValueCollection(st.Typed(o, n)))
            Next
        End Sub

        Public Function GetDirectoryEntry() As DirectoryEntry
            Return New DirectoryEntry("LDAP://" & _dn)
        End Function
    End Class

    Public Class ResultPropertyCollection
        Private ReadOnly _items As New Dictionary(Of String, ResultPropertyValueCollection)(StringComparer.OrdinalIgnoreCase)

        Friend Sub Add(name As String, values As ResultPropertyValueCollection)
            _items(name) = values
        End Sub

        Default Public ReadOnly Property Item(name As String) As ResultPropertyValueCollection
            Get
                Return If(_items.ContainsKey(name), _items(name), New ResultPropertyValueCollection(New List(Of Object)))
            End Get
        End Property

        Public Function Contains(propertyName As String) As Boolean
            Return _items.ContainsKey(propertyName)
        End Function
    End Class

    Public Class ResultPropertyValueCollection
        Inherits ReadOnlyCollection(Of Object)

        Friend Sub New(values As IList(Of Object))
            MyBase.New(values)
        End Sub
    End Class

End Namespace
