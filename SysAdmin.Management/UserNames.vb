''' <summary>
''' Builds a new user's names from the first and last name by the management settings.
''' </summary>
Public Class UserNames

    Public Shared Function DisplayName(ByVal FirstName As String, ByVal LastName As String) As String
        Return Build(Settings.ManagementUsersDisplayNameFormat, FirstName, LastName)
    End Function

    ''' <summary>
    ''' The logon name: the pattern without spaces, in the case the format names.
    ''' </summary>
    Public Shared Function LoginName(ByVal FirstName As String, ByVal LastName As String) As String
        Dim name As String = Build(Settings.ManagementUsersLoginPattern, FirstName, LastName).Replace(" ", "")
        Select Case Settings.ManagementUsersLoginFormat.ToLower
            Case "lower" : Return name.ToLower
            Case "upper" : Return name.ToUpper
        End Select
        Return name
    End Function

    ''' <summary>
    ''' {0} first name, {1} last name, {2} and {3} their first letters. A pattern that is not a valid
    ''' format gives an empty name, so nothing is created from it.
    ''' </summary>
    Private Shared Function Build(ByVal Pattern As String, ByVal FirstName As String, ByVal LastName As String) As String
        Dim f As String = If(FirstName, "").Trim
        Dim l As String = If(LastName, "").Trim
        Try
            Return String.Format(Pattern, f, l, Left(f, 1), Left(l, 1)).Trim
        Catch ex As FormatException
            Return String.Empty
        End Try
    End Function

End Class
