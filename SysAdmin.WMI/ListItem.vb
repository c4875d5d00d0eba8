''' <summary>
''' Pairs a name with a value, and keeps the value only as a string.
''' </summary>
Public Class ListItem
    Private _Value As String

    Public Property Name As String

    Public Property Value As Object
        Get
            Return _Value
        End Get
        Set(value As Object)
            ' CStr converts here, so Get returns that string and not the object that was assigned.
            _Value = CStr(value)
        End Set
    End Property
End Class
