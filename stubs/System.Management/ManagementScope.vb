' Stand-in for System.Management's connection types (ManagementScope, ConnectionOptions, ManagementPath,
' ObjectGetOptions): WMI on a remote Windows computer. A scope \\<computer>\root\cimv2 is served from the
' computer's data file (see WmiData); a computer without a file is unreachable, as a host that is off.
Public Class ManagementScope
    Friend ReadOnly Path As ManagementPath
    Private ReadOnly _Options As ConnectionOptions

    Public Sub New(path As String)
        Me.New(New ManagementPath(path), New ConnectionOptions())
    End Sub

    Public Sub New(path As ManagementPath, options As ConnectionOptions)
        Me.Path = path
        _Options = options
    End Sub

    Public Sub Connect()
        Computer()
    End Sub

    Public Function Clone() As ManagementScope
        Return New ManagementScope(New ManagementPath(Path.Path), _Options)
    End Function

    ' The computer's data, read anew on each call as WMI answers live.
    Friend Function Computer() As XElement
        Return WmiData.Open(Path.Path)
    End Function
End Class

Public Class ConnectionOptions
End Class

Public Class ManagementPath
    Friend ReadOnly Path As String

    Public Sub New(path As String)
        Me.Path = path
    End Sub
End Class

Public Class ObjectGetOptions
    Public Property UseAmendedQualifiers As Boolean

    Public Sub New(context As Object, timeout As TimeSpan, useAmendedQualifiers As Boolean)
        Me.UseAmendedQualifiers = useAmendedQualifiers
    End Sub
End Class

Public Class ManagementException
    Inherits SystemException

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
