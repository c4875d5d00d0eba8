''' <summary>
''' Name/value pair whose Value accepts any object but is stored and returned as a string through
''' CStr.
''' </summary>
Public Class HardwareListItem

    Public Property Name As String


    Private _Value As String

    Public Property Value As Object
        Get
            Return _Value
        End Get
        Set(value As Object)
            _Value = CStr(value)
        End Set
    End Property

End Class
