' Five report classes for user accounts implement IReport in the same way: fixed metadata from
' resources, a template file name, no parameters, and a Results method that queries a domain and
' records state. ResultDescription and Status later read that state. The classes differ only in
' their resource strings and .rdlc template, and each Results runs the same directory query.
' Results must be called before ResultDescription or Status return anything but their initial
' values. Both fields are per instance, so a caller has to read them from the same object it ran.
Imports System.Collections
Imports SysAdmin.ActiveDirectory
Imports SysAdmin.Extended

Public Class UsersCreationReport
    Implements IReport

#Region "Variables privées"
    ''' <summary>
    ''' Stays Nothing until Results runs. Afterwards it holds the description text, a space and the
    ''' domain name.
    ''' </summary>
    Private _ResultDescription As String
    ''' <summary>
    ''' Starts as ReportUnknownStatus and becomes ReportGenerated only once the directory query in
    ''' Results returns without throwing. If the query throws, the previous value stays.
    ''' </summary>
    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.ReportUnknownStatus
#End Region

    Public ReadOnly Property Description As String _
        Implements IReport.Description
        Get
            ' Localized text from the Reports resources. It also prefixes the result description
            ' built in Results.
            Return My.Resources.Reports.UsersCreationReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String _
        Implements IReport.Name
        Get
            Return My.Resources.Reports.UsersCreationReportName
        End Get
    End Property

    Public ReadOnly Property Template As String _
        Implements IReport.Template
        Get
            ' Only a file name, with no folder; finding the file is left to whoever renders the
            ' report.
            Return "UsersCreationReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As SysAdmin.Extended.Reports.ReportTypes _
        Implements IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Users
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing rather than an empty list, so callers must check for Nothing before
    ''' enumerating parameters.
    ''' </summary>
    Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) _
        Implements IReport.Params
        Return Nothing
    End Function

    Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList _
        Implements IReport.Results
        ' A new instance is created on every call, so IsValid is read again each time Results
        ' runs.
        Dim trial As New SysAdmin.Extended.Extension

        Dim al As New List(Of UserItem)
        ' The LDAP filter matches entries whose objectClass is user and whose objectCategory is
        ' person, which keeps computer accounts out even though their class also includes user.
        al = ADT(Of UserItem).List(DomainName, "(&(objectClass=user)(objectCategory=person))", "CN", "user")

        ' Built before the size check, so the text is the same for the full or the shortened list.
        ' For example, domain corp.example gives the description followed by " corp.example".
        _ResultDescription = Description & " " & DomainName
        ' Set before the size check, so a shortened list still reports ReportGenerated.
        _Status = SysAdmin.Extended.Reports.ReportStatuses.ReportGenerated

        ' When IsValid is False, only the first five entries come back: 120 users give 5, and 3
        ' users give all 3. Otherwise the whole list is returned as is.
        If trial.IsValid = False Then
            Return (From user In al Select user).Take(5).ToList
        Else
            Return al
        End If
    End Function

    Public Function ResultDescription() As String _
        Implements IReport.ResultDescription
        ' Nothing before the first Results call on this instance.
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses _
        Implements IReport.Status
        ' Reflects only the latest Results call on this instance.
        Return _Status
    End Function
End Class

''' <summary>
''' Same metadata pattern and Results body as UsersCreationReport; only the resource names and the
''' template differ, so both return the same user list.
''' </summary>
Public Class UsersHomeFoldersReport
    Implements IReport

#Region "Variables privées"
    Private _ResultDescription As String
    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.ReportUnknownStatus
#End Region

    Public ReadOnly Property Description As String _
        Implements IReport.Description
        Get
            Return My.Resources.Reports.UsersHomeFoldersReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String _
        Implements IReport.Name
        Get
            Return My.Resources.Reports.UsersHomeFoldersReportName
        End Get
    End Property

    Public ReadOnly Property Template As String _
        Implements IReport.Template
        Get
            Return "UsersHomeFoldersReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As SysAdmin.Extended.Reports.ReportTypes _
        Implements IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Users
        End Get
    End Property

    Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) _
        Implements IReport.Params
        Return Nothing
    End Function

    Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList _
        Implements IReport.Results
        Dim trial As New SysAdmin.Extended.Extension

        Dim al As New List(Of UserItem)
        ' The same person-user query returns whole UserItem objects; home-folder fields are not
        ' projected out here.
        al = ADT(Of UserItem).List(DomainName, "(&(objectClass=user)(objectCategory=person))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = SysAdmin.Extended.Reports.ReportStatuses.ReportGenerated

        ' The same five-item cap applies when IsValid is False.
        If trial.IsValid = False Then
            Return (From user In al Select user).Take(5).ToList
        Else
            Return al
        End If
    End Function

    Public Function ResultDescription() As String _
        Implements IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses _
        Implements IReport.Status
        Return _Status
    End Function
End Class

''' <summary>
''' Identical to the other user reports except for its resource strings and template name.
''' </summary>
Public Class UsersLogonScriptsReport
    Implements IReport

#Region "Variables privées"
    Private _ResultDescription As String
    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.ReportUnknownStatus
#End Region

    Public ReadOnly Property Description As String _
        Implements IReport.Description
        Get
            Return My.Resources.Reports.UsersLogonScriptsReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String _
        Implements IReport.Name
        Get
            Return My.Resources.Reports.UsersLogonScriptsReportName
        End Get
    End Property

    Public ReadOnly Property Template As String _
        Implements IReport.Template
        Get
            Return "UsersLogonScriptsReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As SysAdmin.Extended.Reports.ReportTypes _
        Implements IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Users
        End Get
    End Property

    Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) _
        Implements IReport.Params
        Return Nothing
    End Function

    Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList _
        Implements IReport.Results
        Dim trial As New SysAdmin.Extended.Extension

        Dim al As New List(Of UserItem)
        ' Every matching user is returned, including those whose LogonScript is empty.
        al = ADT(Of UserItem).List(DomainName, "(&(objectClass=user)(objectCategory=person))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = SysAdmin.Extended.Reports.ReportStatuses.ReportGenerated

        If trial.IsValid = False Then
            Return (From user In al Select user).Take(5).ToList
        Else
            Return al
        End If
    End Function

    Public Function ResultDescription() As String _
        Implements IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses _
        Implements IReport.Status
        Return _Status
    End Function
End Class

''' <summary>
''' Built on the same pattern, with its own resources and template.
''' </summary>
Public Class UsersProfilePathsReport
    Implements IReport

#Region "Variables privées"
    Private _ResultDescription As String
    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.ReportUnknownStatus
#End Region

    Public ReadOnly Property Description As String _
        Implements IReport.Description
        Get
            Return My.Resources.Reports.UsersProfilePathsReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String _
        Implements IReport.Name
        Get
            Return My.Resources.Reports.UsersProfilePathsReportName
        End Get
    End Property

    Public ReadOnly Property Template As String _
        Implements IReport.Template
        Get
            Return "UsersProfilePathsReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As SysAdmin.Extended.Reports.ReportTypes _
        Implements IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Users
        End Get
    End Property

    Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) _
        Implements IReport.Params
        Return Nothing
    End Function

    Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList _
        Implements IReport.Results
        Dim trial As New SysAdmin.Extended.Extension

        Dim al As New List(Of UserItem)
        ' Users with an empty ProfilePath appear in the list as well; no filtering happens on that
        ' field.
        al = ADT(Of UserItem).List(DomainName, "(&(objectClass=user)(objectCategory=person))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = SysAdmin.Extended.Reports.ReportStatuses.ReportGenerated

        If trial.IsValid = False Then
            Return (From user In al Select user).Take(5).ToList
        Else
            Return al
        End If
    End Function

    Public Function ResultDescription() As String _
        Implements IReport.ResultDescription
        Return _ResultDescription
    End Function

    ''' <summary>
    ''' A Function declared without an access modifier in a class is Public in Visual Basic, so this
    ''' still matches the interface member.
    ''' </summary>
    Function Status() As SysAdmin.Extended.Reports.ReportStatuses _
        Implements IReport.Status
        Return _Status
    End Function
End Class

''' <summary>
''' The last of the user reports, built on the same pattern as the others.
''' </summary>
Public Class UsersPropertiesReport
    Implements IReport

#Region "Variables privées"
    Private _ResultDescription As String
    Private _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.ReportUnknownStatus
#End Region

    Public ReadOnly Property Description As String _
        Implements IReport.Description
        Get
            Return My.Resources.Reports.UsersPropertiesReportDescription
        End Get
    End Property

    Public ReadOnly Property Name As String _
        Implements IReport.Name
        Get
            Return My.Resources.Reports.UsersPropertiesReportName
        End Get
    End Property

    Public ReadOnly Property Template As String _
        Implements IReport.Template
        Get
            Return "UsersPropertiesReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type As SysAdmin.Extended.Reports.ReportTypes _
        Implements IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Users
        End Get
    End Property

    Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) _
        Implements IReport.Params
        Return Nothing
    End Function

    Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList _
        Implements IReport.Results
        Dim trial As New SysAdmin.Extended.Extension

        Dim al As New List(Of UserItem)
        ' Returns the same UserItem list as the other four user reports, carrying every tagged
        ' attribute of each user.
        al = ADT(Of UserItem).List(DomainName, "(&(objectClass=user)(objectCategory=person))", "CN", "user")

        _ResultDescription = Description & " " & DomainName
        _Status = SysAdmin.Extended.Reports.ReportStatuses.ReportGenerated

        ' The five-item cap applies here as well when IsValid is False.
        If trial.IsValid = False Then
            Return (From user In al Select user).Take(5).ToList
        Else
            Return al
        End If
    End Function

    Public Function ResultDescription() As String _
        Implements IReport.ResultDescription
        Return _ResultDescription
    End Function

    ''' <summary>
    ''' Like the Status function in UsersProfilePathsReport, this one defaults to Public without a
    ''' modifier.
    ''' </summary>
    Function Status() As SysAdmin.Extended.Reports.ReportStatuses _
        Implements IReport.Status
        Return _Status
    End Function
End Class
