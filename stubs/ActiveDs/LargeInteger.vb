' Stand-in for the Active DS COM type library (activeds.tlb): only the LargeInteger interface,
' the 64-bit value a directory gives for attributes such as pwdLastSet, as Converting.FromLargeInteger reads it.
Public Interface LargeInteger
    Property HighPart As Integer
    Property LowPart As Integer
End Interface
