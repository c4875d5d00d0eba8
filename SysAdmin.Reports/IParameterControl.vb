''' <summary>
''' Contract for a parameter input control that is viewed for a domain name and yields a value and
''' text.
''' </summary>
Public Interface IParameterControl
    Sub View(DomainName As String)
    Function Value() As Object
    Property Text As String
End Interface
