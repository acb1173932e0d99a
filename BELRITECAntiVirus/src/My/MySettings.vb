Imports System.Configuration

Namespace My
    ''' <summary>
    ''' The one settings store. The files also name it AppSettings (a project import of this class)
    ''' and reach it through the accessors below.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        ' Every setting is kept per user, so that Save keeps them all.
        Public Sub New()
            For Each setting As SettingsProperty In Properties
                setting.Attributes.Remove(GetType(ApplicationScopedSettingAttribute))
                setting.Attributes(GetType(UserScopedSettingAttribute)) = New UserScopedSettingAttribute()
            Next
        End Sub

        Public Shared Function Current() As MySettings
            Return [Default]
        End Function

        Public Shared Function Instance() As MySettings
            Return [Default]
        End Function

        Public Shared Function GetInstance() As MySettings
            Return [Default]
        End Function

        Public Shared Function GetCurrent() As MySettings
            Return [Default]
        End Function

        Public Shared Function Settings() As MySettings
            Return [Default]
        End Function

        Public Shared Function DefaultSettings() As MySettings
            Return [Default]
        End Function
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
