Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class InventoryResource

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SysAdmin.Inventory.InventoryResource", GetType(InventoryResource).Assembly)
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

        Public Shared ReadOnly Property AllNavigate() As String
            Get
                Return ResourceManager.GetString("AllNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CloseButton() As String
            Get
                Return ResourceManager.GetString("CloseButton", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DomainsNotFoundMessage() As String
            Get
                Return ResourceManager.GetString("DomainsNotFoundMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HardwareNavigate() As String
            Get
                Return ResourceManager.GetString("HardwareNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InstallDateLabel() As String
            Get
                Return ResourceManager.GetString("InstallDateLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InstalledHardwareLabel() As String
            Get
                Return ResourceManager.GetString("InstalledHardwareLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InstalledSoftwareLabel() As String
            Get
                Return ResourceManager.GetString("InstalledSoftwareLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LastVerifyLabel() As String
            Get
                Return ResourceManager.GetString("LastVerifyLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LoadingMessage() As String
            Get
                Return ResourceManager.GetString("LoadingMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NameLabel() As String
            Get
                Return ResourceManager.GetString("NameLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OfflineLabel() As String
            Get
                Return ResourceManager.GetString("OfflineLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverviewNavigate() As String
            Get
                Return ResourceManager.GetString("OverviewNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PublisherLabel() As String
            Get
                Return ResourceManager.GetString("PublisherLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReloadToolTip() As String
            Get
                Return ResourceManager.GetString("ReloadToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanButton() As String
            Get
                Return ResourceManager.GetString("ScanButton", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanCompletedLabel() As String
            Get
                Return ResourceManager.GetString("ScanCompletedLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanDescriptionLabel() As String
            Get
                Return ResourceManager.GetString("ScanDescriptionLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanLabel() As String
            Get
                Return ResourceManager.GetString("ScanLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanningComputerLabel() As String
            Get
                Return ResourceManager.GetString("ScanningComputerLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanningHardwareLabel() As String
            Get
                Return ResourceManager.GetString("ScanningHardwareLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanningLabel() As String
            Get
                Return ResourceManager.GetString("ScanningLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanningSoftwareLabel() As String
            Get
                Return ResourceManager.GetString("ScanningSoftwareLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScanToolTip() As String
            Get
                Return ResourceManager.GetString("ScanToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectAllToolTip() As String
            Get
                Return ResourceManager.GetString("SelectAllToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectReverseToolTip() As String
            Get
                Return ResourceManager.GetString("SelectReverseToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SkippedLabel() As String
            Get
                Return ResourceManager.GetString("SkippedLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SoftwareNavigate() As String
            Get
                Return ResourceManager.GetString("SoftwareNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property StatusLabel() As String
            Get
                Return ResourceManager.GetString("StatusLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TrialMessage() As String
            Get
                Return ResourceManager.GetString("TrialMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnauthorizedAccessExceptionLabel() As String
            Get
                Return ResourceManager.GetString("UnauthorizedAccessExceptionLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnSelectAllToolTip() As String
            Get
                Return ResourceManager.GetString("UnSelectAllToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyDeleted() As String
            Get
                Return ResourceManager.GetString("VerifyDeleted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyHardwareNotFound() As String
            Get
                Return ResourceManager.GetString("VerifyHardwareNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyHardwareToolTip() As String
            Get
                Return ResourceManager.GetString("VerifyHardwareToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyHardwareType() As String
            Get
                Return ResourceManager.GetString("VerifyHardwareType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyHardwareValue() As String
            Get
                Return ResourceManager.GetString("VerifyHardwareValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyingHardwareMessage() As String
            Get
                Return ResourceManager.GetString("VerifyingHardwareMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyingSoftwareMessage() As String
            Get
                Return ResourceManager.GetString("VerifyingSoftwareMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifyInstalled() As String
            Get
                Return ResourceManager.GetString("VerifyInstalled", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifySoftwareNotFound() As String
            Get
                Return ResourceManager.GetString("VerifySoftwareNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerifySoftwareToolTip() As String
            Get
                Return ResourceManager.GetString("VerifySoftwareToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VersionLabel() As String
            Get
                Return ResourceManager.GetString("VersionLabel", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
