Public Interface IParameterControl
    Sub View(DomainName As String)
    Function Value() As Object
End Interface
