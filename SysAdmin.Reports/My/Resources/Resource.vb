' Lazily creates one ResourceManager over the "SysAdmin.Reports.Resource" resources embedded in
' this assembly and exposes each localized string as a shared read-only property. Every string
' property looks its key up through ResourceManager and passes the shared Culture value, so one
' assignment to Culture changes the language of all later lookups in the process. When Culture is
' Nothing, the manager resolves strings against the calling thread's CurrentUICulture and falls
' back through parent cultures to the neutral resources. GetString returns Nothing when no culture
' in that chain holds the key.
Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Resource

        ''' <summary>
        ''' Built on the first read of ResourceManager and then reused by every property for the
        ''' life of the process.
        ''' </summary>
        Private Shared resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Nothing until Culture is set; while it is Nothing, each GetString call uses the current
        ''' thread's UI culture.
        ''' </summary>
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        ''' Friend constructor, so code outside this assembly cannot create instances; all members
        ''' are shared.
        ''' </summary>
        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' The check is not locked, so concurrent first reads can each build a manager, and
                ' the last assignment is the one kept.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match the embedded resource name exactly; if it does not,
                    ' the first GetString call throws MissingManifestResourceException instead of
                    ' returning text.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SysAdmin.Reports.Resource", GetType(Resource).Assembly)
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
                ' Returns only the explicit override, not the culture that is actually in effect
                ' when it is Nothing.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' Assigning Nothing restores lookups to each thread's CurrentUICulture.
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property ActualSizeToolTip() As String
            Get
                Return ResourceManager.GetString("ActualSizeToolTip", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Each property reads its own key when called and does not cache the text, so a later
        ''' change to Culture is picked up immediately.
        ''' </summary>
        Public Shared ReadOnly Property AllNavigate() As String
            Get
                Return ResourceManager.GetString("AllNavigate", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ReportsControl compares the lowercased navigate strings against one another to choose a
        ''' report type, so translations of the five category names must differ even ignoring case.
        ''' </summary>
        Public Shared ReadOnly Property ComputersNavigate() As String
            Get
                Return ResourceManager.GetString("ComputersNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ContactsNavigate() As String
            Get
                Return ResourceManager.GetString("ContactsNavigate", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ReportsControl shows this text as an error notification when the domain list is empty.
        ''' </summary>
        Public Shared ReadOnly Property DomainsNotFoundMessage() As String
            Get
                Return ResourceManager.GetString("DomainsNotFoundMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ErrorMessage() As String
            Get
                Return ResourceManager.GetString("ErrorMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property GenerateReportToolTip() As String
            Get
                Return ResourceManager.GetString("GenerateReportToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property GroupsNavigate() As String
            Get
                Return ResourceManager.GetString("GroupsNavigate", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' ReportsControl adds this category and OthersNavigate only when the extension reports
        ''' itself installed.
        ''' </summary>
        Public Shared ReadOnly Property InventoryNavigate() As String
            Get
                Return ResourceManager.GetString("InventoryNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OthersNavigate() As String
            Get
                Return ResourceManager.GetString("OthersNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PageWidthToolTip() As String
            Get
                Return ResourceManager.GetString("PageWidthToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PreparationReportPleaseWaitMessage() As String
            Get
                Return ResourceManager.GetString("PreparationReportPleaseWaitMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintersNavigate() As String
            Get
                Return ResourceManager.GetString("PrintersNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintReportToolTip() As String
            Get
                Return ResourceManager.GetString("PrintReportToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportDoesntContainParametersLabel() As String
            Get
                Return ResourceManager.GetString("ReportDoesntContainParametersLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TrialMessage() As String
            Get
                Return ResourceManager.GetString("TrialMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UsersNavigate() As String
            Get
                Return ResourceManager.GetString("UsersNavigate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WholePageToolTip() As String
            Get
                Return ResourceManager.GetString("WholePageToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ZoomInToolTip() As String
            Get
                Return ResourceManager.GetString("ZoomInToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ZoomOutToolTip() As String
            Get
                Return ResourceManager.GetString("ZoomOutToolTip", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
