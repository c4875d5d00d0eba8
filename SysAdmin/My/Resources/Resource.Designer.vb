Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Resource

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SysAdmin.Resource", GetType(Resource).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to About.
        '''</summary>
        Public Shared ReadOnly Property AboutLabel() As String
            Get
                Return ResourceManager.GetString("AboutLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Format.
        '''</summary>
        Public Shared ReadOnly Property AccountNameFormatLabel() As String
            Get
                Return ResourceManager.GetString("AccountNameFormatLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Account name pattern.
        '''</summary>
        Public Shared ReadOnly Property AccountNamePatternLabel() As String
            Get
                Return ResourceManager.GetString("AccountNamePatternLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Public Shared ReadOnly Property CancelButton() As String
            Get
                Return ResourceManager.GetString("CancelButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Close.
        '''</summary>
        Public Shared ReadOnly Property CloseToolTip() As String
            Get
                Return ResourceManager.GetString("CloseToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Color.
        '''</summary>
        Public Shared ReadOnly Property ColorThemeLabel() As String
            Get
                Return ResourceManager.GetString("ColorThemeLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Computers.
        '''</summary>
        Public Shared ReadOnly Property ComputersLabel() As String
            Get
                Return ResourceManager.GetString("ComputersLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Dark.
        '''</summary>
        Public Shared ReadOnly Property DarkThemeRadioButton() As String
            Get
                Return ResourceManager.GetString("DarkThemeRadioButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Default password.
        '''</summary>
        Public Shared ReadOnly Property DefaultResetPasswordLabel() As String
            Get
                Return ResourceManager.GetString("DefaultResetPasswordLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Format.
        '''</summary>
        Public Shared ReadOnly Property DisplayNameFormatLabel() As String
            Get
                Return ResourceManager.GetString("DisplayNameFormatLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Display name pattern.
        '''</summary>
        Public Shared ReadOnly Property DisplayNamePatternLabel() As String
            Get
                Return ResourceManager.GetString("DisplayNamePatternLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Display.
        '''</summary>
        Public Shared ReadOnly Property DisplayTabItem() As String
            Get
                Return ResourceManager.GetString("DisplayTabItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to General.
        '''</summary>
        Public Shared ReadOnly Property GeneralTabItem() As String
            Get
                Return ResourceManager.GetString("GeneralTabItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Help.
        '''</summary>
        Public Shared ReadOnly Property HelpMainLabel() As String
            Get
                Return ResourceManager.GetString("HelpMainLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Home.
        '''</summary>
        Public Shared ReadOnly Property HomeNavigate() As String
            Get
                Return ResourceManager.GetString("HomeNavigate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Inventory.
        '''</summary>
        Public Shared ReadOnly Property InventoryNavigate() As String
            Get
                Return ResourceManager.GetString("InventoryNavigate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Inventory.
        '''</summary>
        Public Shared ReadOnly Property InventorySettingLabel() As String
            Get
                Return ResourceManager.GetString("InventorySettingLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Inventory.
        '''</summary>
        Public Shared ReadOnly Property InventoryTabItem() As String
            Get
                Return ResourceManager.GetString("InventoryTabItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Light.
        '''</summary>
        Public Shared ReadOnly Property LightThemeRadioButton() As String
            Get
                Return ResourceManager.GetString("LightThemeRadioButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Show lists by clicking Management tab item..
        '''</summary>
        Public Shared ReadOnly Property LoadListOnNavigateLabel() As String
            Get
                Return ResourceManager.GetString("LoadListOnNavigateLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Timer interval (seconds).
        '''</summary>
        Public Shared ReadOnly Property ManagementCacheTimerIntervalLabel() As String
            Get
                Return ResourceManager.GetString("ManagementCacheTimerIntervalLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Management.
        '''</summary>
        Public Shared ReadOnly Property ManagementNavigate() As String
            Get
                Return ResourceManager.GetString("ManagementNavigate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Management.
        '''</summary>
        Public Shared ReadOnly Property ManagementTabItem() As String
            Get
                Return ResourceManager.GetString("ManagementTabItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Maximize.
        '''</summary>
        Public Shared ReadOnly Property MaximizeToolTip() As String
            Get
                Return ResourceManager.GetString("MaximizeToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Minimize.
        '''</summary>
        Public Shared ReadOnly Property MinimizeToolTip() As String
            Get
                Return ResourceManager.GetString("MinimizeToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Notifications.
        '''</summary>
        Public Shared ReadOnly Property NotificationSettingLabel() As String
            Get
                Return ResourceManager.GetString("NotificationSettingLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Interval (seconds).
        '''</summary>
        Public Shared ReadOnly Property NotificationShowIntervalLabel() As String
            Get
                Return ResourceManager.GetString("NotificationShowIntervalLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Overview.
        '''</summary>
        Public Shared ReadOnly Property OverviewNavigate() As String
            Get
                Return ResourceManager.GetString("OverviewNavigate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Path.
        '''</summary>
        Public Shared ReadOnly Property PathLabel() As String
            Get
                Return ResourceManager.GetString("PathLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Perfomance Timer interval (seconds).
        '''</summary>
        Public Shared ReadOnly Property PerfomanceTimerIntervalLabel() As String
            Get
                Return ResourceManager.GetString("PerfomanceTimerIntervalLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Report.
        '''</summary>
        Public Shared ReadOnly Property ReportSettingLabel() As String
            Get
                Return ResourceManager.GetString("ReportSettingLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Reports.
        '''</summary>
        Public Shared ReadOnly Property ReportsNavigate() As String
            Get
                Return ResourceManager.GetString("ReportsNavigate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Reports.
        '''</summary>
        Public Shared ReadOnly Property ReportsTabItem() As String
            Get
                Return ResourceManager.GetString("ReportsTabItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Save.
        '''</summary>
        Public Shared ReadOnly Property SaveButton() As String
            Get
                Return ResourceManager.GetString("SaveButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Search size limit.
        '''</summary>
        Public Shared ReadOnly Property SearchSizeLimitLabel() As String
            Get
                Return ResourceManager.GetString("SearchSizeLimitLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Settings.
        '''</summary>
        Public Shared ReadOnly Property SettingsLabel() As String
            Get
                Return ResourceManager.GetString("SettingsLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Default.
        '''</summary>
        Public Shared ReadOnly Property SettingsMainLabel() As String
            Get
                Return ResourceManager.GetString("SettingsMainLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Show report date.
        '''</summary>
        Public Shared ReadOnly Property ShowReportDateLabel() As String
            Get
                Return ResourceManager.GetString("ShowReportDateLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Updates.
        '''</summary>
        Public Shared ReadOnly Property SoftwareUpdatesLabel() As String
            Get
                Return ResourceManager.GetString("SoftwareUpdatesLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Users.
        '''</summary>
        Public Shared ReadOnly Property UsersLabel() As String
            Get
                Return ResourceManager.GetString("UsersLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Version.
        '''</summary>
        Public Shared ReadOnly Property VersionLabel() As String
            Get
                Return ResourceManager.GetString("VersionLabel", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
