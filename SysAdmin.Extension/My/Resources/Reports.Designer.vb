Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Reports
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SysAdmin.Extension.Reports", GetType(Reports).Assembly)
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
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property ComputerNameLabel() As String
            Get
                Return ResourceManager.GetString("ComputerNameLabel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComputersCreationReportDescription() As String
            Get
                Return ResourceManager.GetString("ComputersCreationReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComputersCreationReportName() As String
            Get
                Return ResourceManager.GetString("ComputersCreationReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComputersLastLogonReportDescription() As String
            Get
                Return ResourceManager.GetString("ComputersLastLogonReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComputersLastLogonReportName() As String
            Get
                Return ResourceManager.GetString("ComputersLastLogonReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComputersManagersReportDescription() As String
            Get
                Return ResourceManager.GetString("ComputersManagersReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComputersManagersReportName() As String
            Get
                Return ResourceManager.GetString("ComputersManagersReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property GroupsCreationReportDescription() As String
            Get
                Return ResourceManager.GetString("GroupsCreationReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property GroupsCreationReportName() As String
            Get
                Return ResourceManager.GetString("GroupsCreationReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HardwareComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("HardwareComputersReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HardwareComputersReportName() As String
            Get
                Return ResourceManager.GetString("HardwareComputersReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HardwareSummaryReportDescription() As String
            Get
                Return ResourceManager.GetString("HardwareSummaryReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HardwareSummaryReportName() As String
            Get
                Return ResourceManager.GetString("HardwareSummaryReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HardwareVerifyReportDescription() As String
            Get
                Return ResourceManager.GetString("HardwareVerifyReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property HardwareVerifyReportName() As String
            Get
                Return ResourceManager.GetString("HardwareVerifyReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property OperatingSystemsReportDescription() As String
            Get
                Return ResourceManager.GetString("OperatingSystemsReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property OperatingSystemsReportName() As String
            Get
                Return ResourceManager.GetString("OperatingSystemsReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property OthersNonEmailReportDescription() As String
            Get
                Return ResourceManager.GetString("OthersNonEmailReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property OthersNonEmailReportName() As String
            Get
                Return ResourceManager.GetString("OthersNonEmailReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property OthersPrintersReportDescription() As String
            Get
                Return ResourceManager.GetString("OthersPrintersReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property OthersPrintersReportName() As String
            Get
                Return ResourceManager.GetString("OthersPrintersReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SoftwareComputersReportDescription() As String
            Get
                Return ResourceManager.GetString("SoftwareComputersReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SoftwareComputersReportName() As String
            Get
                Return ResourceManager.GetString("SoftwareComputersReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SoftwareSummaryReportDescription() As String
            Get
                Return ResourceManager.GetString("SoftwareSummaryReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SoftwareSummaryReportName() As String
            Get
                Return ResourceManager.GetString("SoftwareSummaryReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SoftwareVerifyReportDescription() As String
            Get
                Return ResourceManager.GetString("SoftwareVerifyReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property SoftwareVerifyReportName() As String
            Get
                Return ResourceManager.GetString("SoftwareVerifyReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersCreationReportDescription() As String
            Get
                Return ResourceManager.GetString("UsersCreationReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersCreationReportName() As String
            Get
                Return ResourceManager.GetString("UsersCreationReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersHomeFoldersReportDescription() As String
            Get
                Return ResourceManager.GetString("UsersHomeFoldersReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersHomeFoldersReportName() As String
            Get
                Return ResourceManager.GetString("UsersHomeFoldersReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersLogonScriptsReportDescription() As String
            Get
                Return ResourceManager.GetString("UsersLogonScriptsReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersLogonScriptsReportName() As String
            Get
                Return ResourceManager.GetString("UsersLogonScriptsReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersProfilePathsReportDescription() As String
            Get
                Return ResourceManager.GetString("UsersProfilePathsReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersProfilePathsReportName() As String
            Get
                Return ResourceManager.GetString("UsersProfilePathsReportName", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersPropertiesReportDescription() As String
            Get
                Return ResourceManager.GetString("UsersPropertiesReportDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsersPropertiesReportName() As String
            Get
                Return ResourceManager.GetString("UsersPropertiesReportName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
