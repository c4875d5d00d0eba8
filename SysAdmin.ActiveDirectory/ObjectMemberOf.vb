''' <summary>
''' Holds an object's identifier, name, description, distinguished name and group names, each
''' property backed by a private field and marked with an ADAttribute naming a directory attribute.
''' MemberOf is the only list-valued property, and the constructor initializes it empty.
''' </summary>
Public Class ObjectMemberOf

    Private _Guid As String
    <ADAttribute("Guid")> _
    Public Property Guid() As String
        Get
            Return Me._Guid
        End Get
        Set(ByVal value As String)
            Me._Guid = value
        End Set
    End Property

    Private _Name As String
    ''' <summary>
    ''' Unlike the other properties, the attribute name CN differs from the property name.
    ''' </summary>
    <ADAttribute("CN")> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            Me._Name = value
        End Set
    End Property

    Private _Description As String
    <ADAttribute("description")> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            Me._Description = value
        End Set
    End Property


    Private _DistinguishedName As String
    <ADAttribute("distinguishedName")> _
    Public Property DistinguishedName() As String
        Get
            Return Me._DistinguishedName
        End Get
        Set(ByVal value As String)
            Me._DistinguishedName = value
        End Set
    End Property

    Private _MemberOf As List(Of String)
    <ADAttribute("memberOf")> _
    Public Property MemberOf() As List(Of String)
        Get
            Return Me._MemberOf
        End Get
        Set(ByVal value As List(Of String))
            Me._MemberOf = value
        End Set
    End Property

    ''' <summary>
    ''' Initializes a new instance with an empty list of groups
    ''' </summary>
    Public Sub New()
        ' Reading MemberOf on a new instance then gives an empty list, not Nothing; the setter can
        ' still assign Nothing.
        _MemberOf = New List(Of String)
    End Sub
End Class
