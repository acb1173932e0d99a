Imports System.Configuration
Imports System.Data.SqlServerCe

Namespace My

    ''' <summary>
    ''' The part's settings. The log database is LogDB.sdf in the DataDirectory, which is the
    ''' program's folder unless the host sets one.
    ''' </summary>
    Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        Public Shared ReadOnly [Default] As New MySettings

        ''' <summary>
        ''' Each read first applies the part's schema, LogDB.sql, which creates only the tables a
        ''' new database file lacks.
        ''' </summary>
        <ApplicationScopedSetting(), DefaultSettingValue("Data Source=|DataDirectory|LogDB.sdf")> _
        Public ReadOnly Property LogDBConnectionString() As String
            Get
                Dim connection As New SqlCeConnection With {.ConnectionString = CStr(Me("LogDBConnectionString"))}
                Dim schema As New SqlCeCommand With {.Connection = connection, .CommandText = New IO.StreamReader(GetType(MySettings).Assembly.GetManifestResourceStream("LogDB.sql")).ReadToEnd()}
                connection.Open()
                schema.ExecuteNonQuery()
                connection.Close()
                Return CStr(Me("LogDBConnectionString"))
            End Get
        End Property

    End Class

End Namespace
