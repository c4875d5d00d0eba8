Imports System.IO

''' <summary>
''' The SysAdmin.Extension part and its licence. Without a valid licence reports cut their rows to
''' five and screens show the trial message.
''' </summary>
Public Class Extension

    ''' <summary>
    ''' True when the SysAdmin.Extension part lies beside the program.
    ''' </summary>
    Public Function IsInstalled() As Boolean
        Return File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SysAdmin.Extension.dll"))
    End Function

    ''' <summary>
    ''' Asks the licence server whether this copy is licensed. No key has been registered.
    ''' </summary>
    Public Function IsValid() As Boolean
        Return New LicenceServer.Server().Check(Nothing)
    End Function

    ''' <summary>
    ''' Waits that long.
    ''' </summary>
    Public Sub Delay(ByVal time As TimeSpan)
        Threading.Thread.Sleep(time)
    End Sub

End Class
