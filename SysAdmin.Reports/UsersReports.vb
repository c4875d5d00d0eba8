' Five user reports, each implementing IReport in the same way and differing only in the LDAP
' filter and the resource strings for its name and description. A caller can read Name,
' Description, Template and Type to offer a report, then call Results with a domain name. Results
' queries the domain through ADT(Of UserItem).List, records a result description and status on the
' instance, and returns the UserItem rows; every report names the same UsersReport.rdlc template.
' ResultDescription and Status are therefore meaningful only after Results has run on the same
' instance.
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended
Imports SysAdmin.Extended.Reports

Public Class AllUsersReport
    Implements IReport

    ''' <summary>
    ''' Only Results writes these two fields, so a new instance reports Status none and
    ''' ResultDescription Nothing until Results completes.
    ''' </summary>
    Private _ResultDescription As String
    Private _Status As ReportStatuses = ReportStatuses.none


    ''' <summary>
    ''' Returns the rows as a non-generic IList of UserItem. If ADT(Of UserItem).List throws, the
    ''' two assignments below are skipped, so Status keeps its previous value, which is none on a
    ''' fresh instance.
    ''' </summary>
    Public Function Results(ByVal DomainName As String, ByVal Param As List(Of ReportParams)) As System.Collections.IList Implements Extended.IReport.Results
        ' The filter requires both objectClass=user and objectCategory=person; computer accounts
        ' also have objectClass user, so the objectCategory test keeps them out.
        Dim l As New List(Of UserItem)

        ' Create Report method
        l = ADT(Of UserItem).List(DomainName, "(&(objectClass=user)(objectCategory=person))", "CN", "user")

        ' The stored description is the resource text, a space and the domain: with domain "CORP"
        ' it becomes "<description> CORP". Success is set only after the query has returned.
        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Success
        Return l
    End Function


    ''' <summary>
    ''' Name and Description come from the Reports resource file, so their text can differ by UI
    ''' culture.
    ''' </summary>
    Public ReadOnly Property Description As String Implements Extended.IReport.Description
        Get
            Return My.Resources.Reports.AllUsersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Extended.IReport.Name
        Get
            Return My.Resources.Reports.AllUsersReportName
        End Get
    End Property

    ''' <summary>
    ''' All five reports in this file share this template, and each Results returns UserItem rows
    ''' for it.
    ''' </summary>
    Public ReadOnly Property Template As String Implements Extended.IReport.Template
        Get
            Return "UsersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As Extended.Reports.ReportTypes Implements Extended.IReport.Type
        Get
            Return ReportTypes.AD
        End Get
    End Property

    ''' <summary>
    ''' No parameters are offered; Nothing is returned rather than an empty list, so callers must
    ''' test for Nothing before enumerating.
    ''' </summary>
    Public Function Params() As System.Collections.Generic.List(Of Extended.ReportParams) Implements Extended.IReport.Params
        Return Nothing
    End Function

    ''' <summary>
    ''' ResultDescription and Status describe the most recent Results call on this instance, not the
    ''' report definition.
    ''' </summary>
    Public Function ResultDescription() As String Implements Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As Extended.Reports.ReportStatuses Implements Extended.IReport.Status
        Return _Status
    End Function
End Class

Public Class DisabledUsersReport
    Implements IReport

    Private _ResultDescription As String
    Private _Status As ReportStatuses = ReportStatuses.none


    Public Function Results(ByVal DomainName As String, ByVal Param As List(Of ReportParams)) As System.Collections.IList Implements Extended.IReport.Results
        ' The filter uses the LDAP bitwise-AND matching rule 1.2.840.113556.1.4.803, which matches
        ' when userAccountControl AND 2 equals 2; 2 is the ACCOUNTDISABLE bit. For example 514
        ' (512 + 2) matches, while 512 gives 512 AND 2 = 0 and does not.
        Dim l As New List(Of UserItem)

        ' Create Report method
        l = ADT(Of UserItem).List(DomainName, "(&(objectCategory=User)(userAccountControl:1.2.840.113556.1.4.803:=2))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        ' Status becomes Success even when no user matches; an empty list still counts as a
        ' successful run.
        _Status = ReportStatuses.Success
        Return l
    End Function


    Public ReadOnly Property Description As String Implements Extended.IReport.Description
        Get
            Return My.Resources.Reports.DisabledUsersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Extended.IReport.Name
        Get
            Return My.Resources.Reports.DisabledUsersReportName
        End Get
    End Property

    Public ReadOnly Property Template As String Implements Extended.IReport.Template
        Get
            Return "UsersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As Extended.Reports.ReportTypes Implements Extended.IReport.Type
        Get
            Return ReportTypes.AD
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of Extended.ReportParams) Implements Extended.IReport.Params
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As Extended.Reports.ReportStatuses Implements Extended.IReport.Status
        Return _Status
    End Function
End Class

Public Class LockedUsersReport
    Implements IReport

    Private _ResultDescription As String
    Private _Status As ReportStatuses = ReportStatuses.none


    Public Function Results(ByVal DomainName As String, ByVal Param As List(Of ReportParams)) As System.Collections.IList Implements Extended.IReport.Results
        ' Selects users whose lockoutTime is 1 or more, meaning any nonzero lockout timestamp; an
        ' account with lockoutTime 0 or no lockoutTime value does not match.
        Dim l As New List(Of UserItem)

        ' Create Report method
        l = ADT(Of UserItem).List(DomainName, "(&(objectCategory=User)(lockoutTime>=1))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Success
        Return l
    End Function


    Public ReadOnly Property Description As String Implements Extended.IReport.Description
        Get
            Return My.Resources.Reports.LockedUsersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Extended.IReport.Name
        Get
            Return My.Resources.Reports.LockedUsersReportName
        End Get
    End Property

    Public ReadOnly Property Template As String Implements Extended.IReport.Template
        Get
            Return "UsersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As Extended.Reports.ReportTypes Implements Extended.IReport.Type
        Get
            Return ReportTypes.AD
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of Extended.ReportParams) Implements Extended.IReport.Params
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As Extended.Reports.ReportStatuses Implements Extended.IReport.Status
        Return _Status
    End Function
End Class


Public Class PasswordNeverExpireUsersReport
    Implements IReport

    Private _ResultDescription As String
    Private _Status As ReportStatuses = ReportStatuses.none


    Public Function Results(ByVal DomainName As String, ByVal Param As List(Of ReportParams)) As System.Collections.IList Implements Extended.IReport.Results
        ' Same bitwise-AND rule as the disabled-users filter, here with bit 65536
        ' (DONT_EXPIRE_PASSWORD): 66048 = 65536 + 512 matches, while 512 does not.
        Dim l As New List(Of UserItem)

        ' Create Report method
        l = ADT(Of UserItem).List(DomainName, "(&(objectCategory=User)(userAccountControl:1.2.840.113556.1.4.803:=65536))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Success
        Return l
    End Function


    Public ReadOnly Property Description As String Implements Extended.IReport.Description
        Get
            Return My.Resources.Reports.PasswordNeverExpireUsersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Extended.IReport.Name
        Get
            Return My.Resources.Reports.PasswordNeverExpireUsersReportName
        End Get
    End Property

    Public ReadOnly Property Template As String Implements Extended.IReport.Template
        Get
            Return "UsersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As Extended.Reports.ReportTypes Implements Extended.IReport.Type
        Get
            Return ReportTypes.AD
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of Extended.ReportParams) Implements Extended.IReport.Params
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As Extended.Reports.ReportStatuses Implements Extended.IReport.Status
        Return _Status
    End Function
End Class

Public Class ChangePasswordNextLogonUsersReport
    Implements IReport

    Private _ResultDescription As String
    Private _Status As ReportStatuses = ReportStatuses.none


    Public Function Results(ByVal DomainName As String, ByVal Param As List(Of ReportParams)) As System.Collections.IList Implements Extended.IReport.Results
        ' pwdLastSet=0 is how the directory marks a password that must be changed at next logon,
        ' so an exact equality test is enough; any real last-set timestamp is nonzero and is
        ' excluded.
        Dim l As New List(Of UserItem)

        ' Create Report method
        l = ADT(Of UserItem).List(DomainName, "(&(objectCategory=User)(pwdLastSet=0))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = ReportStatuses.Success
        Return l
    End Function


    Public ReadOnly Property Description As String Implements Extended.IReport.Description
        Get
            Return My.Resources.Reports.ChangePasswordNextLogonUsersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String Implements Extended.IReport.Name
        Get
            Return My.Resources.Reports.ChangePasswordNextLogonUsersReportName
        End Get
    End Property

    Public ReadOnly Property Template As String Implements Extended.IReport.Template
        Get
            Return "UsersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As Extended.Reports.ReportTypes Implements Extended.IReport.Type
        Get
            Return ReportTypes.AD
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of Extended.ReportParams) Implements Extended.IReport.Params
        Return Nothing
    End Function

    Public Function ResultDescription() As String Implements Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As Extended.Reports.ReportStatuses Implements Extended.IReport.Status
        Return _Status
    End Function
End Class
