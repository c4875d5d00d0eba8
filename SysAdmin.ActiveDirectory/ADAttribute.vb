''' <summary>
''' Custom attribute holding one read-only name, supplied once through its constructor.
''' </summary>
Public Class ADAttribute
    Inherits System.Attribute
    Public Sub New(ByVal name As String)
        Me._Name = name
    End Sub
    Private _Name As String
    Public ReadOnly Property Name() As String
        Get
            Return Me._Name
        End Get

    End Property
End Class
