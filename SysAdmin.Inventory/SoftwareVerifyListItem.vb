''' <summary>
''' Holds five string values for one row: computer name, name, version, publisher and action. Each
''' is a read/write property over its own private field with no checks, so any value, Nothing
''' included, is stored and returned unchanged.
''' </summary>
Public Class SoftwareVerifyListItem

    ''' <summary>
    ''' Setting a property raises no change event, so a bound view shows a new value only when it
    ''' rereads the item.
    ''' </summary>
    Public Property ComputerName() As String
        Get
            Return _ComputerName
        End Get
        Set(ByVal value As String)
            _ComputerName = value
        End Set
    End Property
    Private _ComputerName As String

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Private _Name As String

    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal value As String)
            _Version = value
        End Set
    End Property
    Private _Version As String

    Public Property Publisher() As String
        Get
            Return _Publisher
        End Get
        Set(ByVal value As String)
            _Publisher = value
        End Set
    End Property
    Private _Publisher As String

    Public Property Action() As String
        Get
            Return _Action
        End Get
        Set(ByVal value As String)
            _Action = value
        End Set
    End Property
    Private _Action As String

End Class
