' Holds one computer's inventory row. LastVerify and Status raise PropertyChanged with their own
' names on each set. ComputerName and IsChecked do not.
Imports System.ComponentModel

Public Class InventoryListItem
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private _LastVerify As String
    Private _Status As String

    ''' <summary>
    ''' Changing ComputerName raises no PropertyChanged event.
    ''' </summary>
    Property ComputerName As String
    Property LastVerify As String
        Get
            Return _LastVerify
        End Get
        Set(value As String)
            _LastVerify = value
            ' Raised even when the value is unchanged. The name must match the property exactly
            ' for listeners to match it.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("LastVerify"))
        End Set
    End Property
    Property Status As String
        Get
            Return _Status
        End Get
        Set(value As String)
            _Status = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Status"))
        End Set
    End Property
    ''' <summary>
    ''' Items start checked unless set otherwise.
    ''' </summary>
    Property IsChecked As Boolean = True
End Class
