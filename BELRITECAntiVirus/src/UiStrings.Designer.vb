Option Strict On
Option Explicit On

Imports System

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend NotInheritable Class UiStrings
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    Friend Sub New()
    End Sub
    
    Friend Shared Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BELRITEC.Resources", GetType(UiStrings).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function
    
    Friend Shared Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function
    
    Friend Shared Sub SetResourceCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub
    
    Friend Shared Function LocalizedText01() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText02() As String
        Return GetResourceManager().GetString("ActiveThreats", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText03() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText04() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText05() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText06() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText07() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText08() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText09() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText10() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText11() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText12() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText13() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText14() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText15() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText16() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText17() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText18() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText19() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText20() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
    
    Friend Shared Function LocalizedText21() As String
        Return GetResourceManager().GetString("", resourceCulture)
    End Function
End Class
