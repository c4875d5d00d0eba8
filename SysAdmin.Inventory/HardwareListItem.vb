''' <summary>
''' Named hardware entry whose Value accepts any object but stores it as a string converted with
''' CStr.
''' </summary>
Public Class HardwareListItem
    Public Property Name As String

    Private _Value As String
    Public Property Value As Object
        Get
            Return _Value
        End Get
        Set(ByVal value As Object)
            _Value = CStr(value)
        End Set
    End Property
End Class
