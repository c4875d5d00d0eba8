' Stand-in for System.Management's query types (ManagementClass, QualifierDataCollection,
' ManagementObjectSearcher, SelectQuery, ManagementObjectCollection, ManagementObject, PropertyData):
' the instances of a Win32 class on a remote Windows computer, read from the computer's data file.
' Dispose, which releases WMI handles on Windows, has nothing to release here.
Public Class ManagementClass
    Implements IDisposable
    Private ReadOnly _Scope As ManagementScope
    Private ReadOnly _ClassName As String
    Public Property Options As ObjectGetOptions

    Public Sub New(scope As ManagementScope, path As ManagementPath, options As ObjectGetOptions)
        _Scope = scope
        _ClassName = path.Path
        Me.Options = options
    End Sub

    ' Reading the qualifiers fetches the class, which fails for an unreachable computer or an unknown class.
    ' No caller reads a qualifier, so the data holds none and the collection is empty.
    Public ReadOnly Property Qualifiers As QualifierDataCollection
        Get
            WmiData.ClassOf(_Scope.Computer(), _ClassName)
            Return New QualifierDataCollection()
        End Get
    End Property

    Public Function GetInstances() As ManagementObjectCollection
        Return New ManagementObjectCollection(WmiData.Instances(_Scope.Computer(), _ClassName, Nothing))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class QualifierDataCollection
End Class

' WQL as the callers write it: Select * From <class>, or Select <property>, <property> From <class>.
Public Class SelectQuery
    Friend ReadOnly ClassName As String
    Friend ReadOnly PropertyNames As String()

    Public Sub New(queryString As String)
        Dim m = Regex.Match(queryString, "^\s*select\s+(.+?)\s+from\s+(\w+)\s*$", RegexOptions.IgnoreCase)
        If Not m.Success Then Throw New ManagementException("Invalid query")
        ClassName = m.Groups(2).Value
        If m.Groups(1).Value.Trim() <> "*" Then
            PropertyNames = m.Groups(1).Value.Split(","c).Select(Function(n) n.Trim()).ToArray()
        End If
    End Sub
End Class

Public Class ManagementObjectSearcher
    Implements IDisposable
    Private ReadOnly _Scope As ManagementScope
    Private ReadOnly _Query As SelectQuery

    Public Sub New(scope As ManagementScope, query As SelectQuery)
        _Scope = scope
        _Query = query
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Return New ManagementObjectCollection(WmiData.Instances(_Scope.Computer(), _Query.ClassName, _Query.PropertyNames))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable, IDisposable

    Private ReadOnly _Items As List(Of ManagementObject)

    Friend Sub New(items As List(Of ManagementObject))
        _Items = items
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _Items.GetEnumerator()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObject
    Implements IDisposable
    Public ReadOnly Property Properties As New List(Of PropertyData)

    ' As in WMI, property names are not case-sensitive and an unknown name throws.
    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            Dim p = Properties.Find(Function(d) String.Equals(d.Name, propertyName, StringComparison.OrdinalIgnoreCase))
            If p Is Nothing Then Throw New ManagementException("Not found")
            Return p.Value
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class PropertyData
    Public ReadOnly Property Name As String
    Public ReadOnly Property Value As Object

    Friend Sub New(name As String, value As Object)
        Me.Name = name
        Me.Value = value
    End Sub
End Class
