Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Reports

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SysAdmin.Reports.Reports", GetType(Reports).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AllComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("AllComputersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllComputersReportName() As String
            Get
                Return ResourceManager.GetString("AllComputersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllGroupsReportDescription() As String
            Get
                Return ResourceManager.GetString("AllGroupsReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllGroupsReportName() As String
            Get
                Return ResourceManager.GetString("AllGroupsReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllUsersReportDescription() As String
            Get
                Return ResourceManager.GetString("AllUsersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllUsersReportName() As String
            Get
                Return ResourceManager.GetString("AllUsersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChangePasswordNextLogonUsersReportDescription() As String
            Get
                Return ResourceManager.GetString("ChangePasswordNextLogonUsersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChangePasswordNextLogonUsersReportName() As String
            Get
                Return ResourceManager.GetString("ChangePasswordNextLogonUsersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComputerNameLabel() As String
            Get
                Return ResourceManager.GetString("ComputerNameLabel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControllersComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("ControllersComputersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControllersComputersReportName() As String
            Get
                Return ResourceManager.GetString("ControllersComputersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisabledComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("DisabledComputersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisabledComputersReportName() As String
            Get
                Return ResourceManager.GetString("DisabledComputersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisabledUsersReportDescription() As String
            Get
                Return ResourceManager.GetString("DisabledUsersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisabledUsersReportName() As String
            Get
                Return ResourceManager.GetString("DisabledUsersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DomainSecurityGroupsReportDescription() As String
            Get
                Return ResourceManager.GetString("DomainSecurityGroupsReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DomainSecurityGroupsReportName() As String
            Get
                Return ResourceManager.GetString("DomainSecurityGroupsReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GlobalDistributionGroupsReportDescription() As String
            Get
                Return ResourceManager.GetString("GlobalDistributionGroupsReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GlobalDistributionGroupsReportName() As String
            Get
                Return ResourceManager.GetString("GlobalDistributionGroupsReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GlobalSecurityGroupsReportDescription() As String
            Get
                Return ResourceManager.GetString("GlobalSecurityGroupsReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GlobalSecurityGroupsReportName() As String
            Get
                Return ResourceManager.GetString("GlobalSecurityGroupsReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HardwareComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("HardwareComputersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HardwareComputersReportName() As String
            Get
                Return ResourceManager.GetString("HardwareComputersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HardwareSummaryReportDescription() As String
            Get
                Return ResourceManager.GetString("HardwareSummaryReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HardwareSummaryReportName() As String
            Get
                Return ResourceManager.GetString("HardwareSummaryReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LockedUsersReportDescription() As String
            Get
                Return ResourceManager.GetString("LockedUsersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LockedUsersReportName() As String
            Get
                Return ResourceManager.GetString("LockedUsersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasswordNeverExpireUsersReportDescription() As String
            Get
                Return ResourceManager.GetString("PasswordNeverExpireUsersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasswordNeverExpireUsersReportName() As String
            Get
                Return ResourceManager.GetString("PasswordNeverExpireUsersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServersComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("ServersComputersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServersComputersReportName() As String
            Get
                Return ResourceManager.GetString("ServersComputersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SoftwareComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("SoftwareComputersReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SoftwareComputersReportName() As String
            Get
                Return ResourceManager.GetString("SoftwareComputersReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SoftwareSummaryReportDescription() As String
            Get
                Return ResourceManager.GetString("SoftwareSummaryReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SoftwareSummaryReportName() As String
            Get
                Return ResourceManager.GetString("SoftwareSummaryReportName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UniversalSecurityGroupsReportDescription() As String
            Get
                Return ResourceManager.GetString("UniversalSecurityGroupsReportDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UniversalSecurityGroupsReportName() As String
            Get
                Return ResourceManager.GetString("UniversalSecurityGroupsReportName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
