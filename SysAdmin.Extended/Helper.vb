Public Class Helper

    ''' <summary>
    ''' The value of the parameter of that name, as text; Nothing when no parameter has the name.
    ''' </summary>
    Public Shared Function GetValueFromParam(ByVal Name As String, ByVal Params As List(Of ReportParams)) As String
        For Each p In Params
            If p.Name = Name Then Return CStr(p.Value)
        Next
        Return Nothing
    End Function

End Class
