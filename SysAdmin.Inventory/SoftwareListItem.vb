Public Class SoftwareListItem
    Property Name As String
    Property Version As String
    Property Publisher As String
    ''' <summary>
    ''' Display text: List leaves it empty, and ListWMI fills it with a culture short date when WMI reports one.
    ''' </summary>
    Property InstallDate As String
End Class
