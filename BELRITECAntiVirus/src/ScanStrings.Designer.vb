'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class ScanStrings

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend Shared ReadOnly Property ScanResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(EncodedStrings.DecodeString(-393543525), GetType(ScanStrings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    Friend Shared Property ScanCulture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property ScanText01() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508103), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText02() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393510054), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText03() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508136), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText04() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508234), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText05() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393543493), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText06() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508569), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText07() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508531), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText08() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508480), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText09() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508180), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText10() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508495), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText11() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508443), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText12() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508462), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText13() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508116), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText14() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508107), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText15() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508497), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText16() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508516), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText17() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393543509), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText18() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508588), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText19() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508604), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText20() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393508170), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanText21() As String
        Get
            Return ScanResourceManager.GetString(EncodedStrings.DecodeString(-393509581), resourceCulture)
        End Get
    End Property
End Class
