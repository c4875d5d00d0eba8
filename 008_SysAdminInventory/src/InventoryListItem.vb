Public Class InventoryListItem
    Property ComputerName As String
    Property LastVerify As String
    Property Status As String
    ''' <summary>
    ''' Items start checked unless set otherwise.
    ''' </summary>
    Property IsChecked As Boolean = True
End Class
