' Stand-in for System.DirectoryServices.DirectoryEntry and its collections (the ADSI client of a domain
' controller): only the members the program calls, working on the LDIF directory of DirectoryStore.vb.
Namespace Global.System.DirectoryServices

    ''' <summary>The error a directory operation gives, e.g. for an object that is not there.</summary>
    Public Class DirectoryServicesCOMException
        Inherits Runtime.InteropServices.COMException

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>One directory object reached by its ADsPath, with a property cache written by CommitChanges.</summary>
    Public Class DirectoryEntry
        Implements IDisposable
        Private _path As String
        Private _dn As String
        Private _new As DirObject
        Private _props As PropertyCollection
        Friend ReadOnly Changed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(path As String)
            _path = path
        End Sub

        Friend Sub New(newObject As DirObject)
            _new = newObject
            _dn = newObject.Dn
        End Sub

        ''' <summary>The object this entry stands for (looked up anew, as the file may have been read again).</summary>
        Friend Function Bind() As DirObject
            If _new IsNot Nothing Then Return _new
            Dim st = DirStore.Current
            Dim o = If(_dn Is Nothing, st.Resolve(_path), st.Find(_dn))
            If o Is Nothing Then Throw DirStore.NoSuchObject()
            _dn = o.Dn
            Return o
        End Function

        ''' <summary>LDAP:// plus the DN once the object is found; else the path as set.</summary>
        Public Property Path As String
            Get
                If _dn Is Nothing Then
                    Try
                        Bind()
                    Catch ex As DirectoryServicesCOMException
                        Return If(_path, "")
                    End Try
                End If
                Return "LDAP://" & _dn
            End Get
            Set(value As String)
                _path = value
                _dn = Nothing
                _new = Nothing
                _props = Nothing
                Changed.Clear()
            End Set
        End Property

        Public ReadOnly Property Name As String
            Get
                Return DnName.Parts(Bind().Dn)(0)
            End Get
        End Property

        Public ReadOnly Property Guid As Guid
            Get
                Dim b = TryCast(Bind().First("objectGUID"), Byte())
                Return If(b Is Nothing, Guid.Empty, New Guid(b))
            End Get
        End Property

        Public ReadOnly Property Parent As DirectoryEntry
            Get
                Return New DirectoryEntry("LDAP://" & DnName.Parent(Bind().Dn))
            End Get
        End Property

        Public ReadOnly Property Children As DirectoryEntries
            Get
                Return New DirectoryEntries(Me)
            End Get
        End Property

        Public ReadOnly Property Properties As PropertyCollection
            Get
                If _props Is Nothing Then RefreshCache()
                Return _props
            End Get
        End Property

        Public Sub RefreshCache()
            Dim st = DirStore.Current, o = Bind()
            _props = New PropertyCollection(Me)
            For Each n In st.AllNames(o)
                _props.Load(n, st.Typed(o, n))
            Next
            Changed.Clear()
        End Sub

        Public Sub RefreshCache(propertyNames As String())
            If _props Is Nothing Then
                RefreshCache()
                Return
            End If
            Dim st = DirStore.Current, o = Bind()
            For Each n In propertyNames
                _props.Load(n, st.Typed(o, n))
                Changed.Remove(n)
            Next
        End Sub

        Public Function InvokeGet(propertyName As String) As Object
            Return Properties(propertyName).Value
        End Function

        Public Sub InvokeSet(propertyName As String, ParamArray args As Object())
            Properties(propertyName).Value = If(args.Length = 1, args(0), args)
        End Sub

        ''' <summary>The group methods Add and Remove (a member's ADsPath), done at once as ADSI does.</summary>
        Public Function Invoke(methodName As String, ParamArray args As Object()) As Object
            Dim st = DirStore.Current, o = Bind()
            ' Only Add and Remove on a group object are carried out, and both write the file at
            ' once; any other method, or any other class, throws NotSupportedException, whereas
            ' the real Invoke passes the call to whatever ADSI method the object has.
            If Not o.HasClass("group") OrElse Not {"add", "remove"}.Contains(methodName.ToLowerInvariant) Then
                Throw New NotSupportedException("The directory stand-in has no method " & methodName & " on " & o.Dn & ".")
            End If
            Dim member = st.Resolve(CStr(args(0)))
            Dim values = o.Values("member")
            Dim i = values.FindIndex(Function(v) DnName.Key(CStr(v)) = member.Key)
            If methodName.Equals("add", StringComparison.OrdinalIgnoreCase) Then
                If i >= 0 Then Throw New DirectoryServicesCOMException("The object already exists.")
                o.Add("member", member.Dn)
            Else
                If i < 0 Then Throw New DirectoryServicesCOMException("The specified account name is not a member of the group.")
                values.RemoveAt(i)
                If values.Count = 0 Then o.Attrs.Remove("member")
            End If
            st.Save()
            _props = Nothing
            Return Nothing
        End Function

        ''' <summary>Writes the changed properties (or the new object of Children.Add) to the directory.</summary>
        Public Sub CommitChanges()
            Dim st = DirStore.Current, o = Bind()
            If _props IsNot Nothing Then
                For Each n In Changed
                    If DirStore.Worked.Contains(n, StringComparer.OrdinalIgnoreCase) Then Continue For
                    Dim values = _props(n).Values.Select(Function(v) Syntax.ToStored(n, v)).ToList
                    If values.Count = 0 Then o.Attrs.Remove(n) Else o.Attrs(n) = values
                Next
            End If
            If _new IsNot Nothing Then
                st.Add(_new)
                _new = Nothing
            ElseIf Changed.Count > 0 Then
                st.Save()
            End If
            Changed.Clear()
            _props = Nothing
        End Sub

        Public Sub MoveTo(newParent As DirectoryEntry)
            _dn = DirStore.Current.Move(Bind(), newParent.Bind())
            _props = Nothing
        End Sub

        Public Sub Close()
            _props = Nothing
            Changed.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>The children of an entry.</summary>
    Public Class DirectoryEntries
        Private ReadOnly _parent As DirectoryEntry

        Friend Sub New(parent As DirectoryEntry)
            _parent = parent
        End Sub

        ''' <summary>A new child (name as CN=... or OU=...), stored by its CommitChanges.</summary>
        Public Function Add(name As String, schemaClassName As String) As DirectoryEntry
            Return New DirectoryEntry(DirStore.NewObject(name & "," & _parent.Bind().Dn, schemaClassName))
        End Function

        Public Function Find(name As String) As DirectoryEntry
            Return Find(name, Nothing)
        End Function

        Public Function Find(name As String, schemaClassName As String) As DirectoryEntry
            Dim o = DirStore.Current.Find(name & "," & _parent.Bind().Dn)
            If o Is Nothing OrElse (Not String.IsNullOrEmpty(schemaClassName) AndAlso Not o.HasClass(schemaClassName)) Then
                Throw DirStore.NoSuchObject()
            End If
            Return New DirectoryEntry("LDAP://" & o.Dn)
        End Function

        Public Sub Remove(entry As DirectoryEntry)
            DirStore.Current.Delete(entry.Bind())
        End Sub
    End Class

    ''' <summary>The property cache of an entry.</summary>
    Public Class PropertyCollection
        Private ReadOnly _owner As DirectoryEntry
        Private ReadOnly _items As New Dictionary(Of String, PropertyValueCollection)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(owner As DirectoryEntry)
            _owner = owner
        End Sub

        Friend Sub Load(name As String, values As List(Of Object))
            _items(name) = New PropertyValueCollection(_owner, name, values)
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As PropertyValueCollection
            Get
                If Not _items.ContainsKey(propertyName) Then Load(propertyName, New List(Of Object))
                Return _items(propertyName)
            End Get
        End Property

        Public Function Contains(propertyName As String) As Boolean
            Return _items.ContainsKey(propertyName) AndAlso _items(propertyName).Count > 0
        End Function
    End Class

    ''' <summary>The values of one property of an entry; changes are kept until CommitChanges.</summary>
    Public Class PropertyValueCollection
        Implements IEnumerable
        Private ReadOnly _owner As DirectoryEntry
        Friend ReadOnly Values As List(Of Object)
        Public ReadOnly Property PropertyName As String

        Friend Sub New(owner As DirectoryEntry, name As String, values As List(Of Object))
            _owner = owner
            PropertyName = name
            Me.Values = values
        End Sub

        Private Sub Changed()
            _owner.Changed.Add(PropertyName)
        End Sub

        Default Public Property Item(index As Integer) As Object
            Get
                Return Values(index)
            End Get
            Set(value As Object)
                Values(index) = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Values.Count
            End Get
        End Property

        ''' <summary>Nothing, the one value, or an Object() of all values; set: Nothing clears, an array sets each element.</summary>
        Public Property Value As Object
            Get
                Select Case Values.Count
                    Case 0 : Return Nothing
                    Case 1 : Return Values(0)
                    Case Else : Return Values.ToArray
                End Select
            End Get
            Set(value As Object)
                Values.Clear()
                If TypeOf value Is Array AndAlso Not TypeOf value Is Byte() Then
                    Values.AddRange(CType(value, IEnumerable).Cast(Of Object))
                ElseIf value IsNot Nothing Then
                    Values.Add(value)
                End If
                Changed()
            End Set
        End Property

        Public Function Add(value As Object) As Integer
            Values.Add(value)
            Changed()
            Return Values.Count - 1
        End Function

        Public Sub AddRange(value As Object())
            Values.AddRange(value)
            Changed()
        End Sub

        Public Sub Clear()
            Values.Clear()
            Changed()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Values.GetEnumerator
        End Function
    End Class

End Namespace
