''' <summary>The user's run-at-startup entries in the registry.</summary>
Friend NotInheritable Class StartupRegistry
    ''' <summary>Writes the value under the key; without a value, deletes it.</summary>
    Public Shared Sub SetEntry(ByVal key As String, ByVal name As String, Optional ByVal kind As String = Nothing, Optional ByVal value As String = Nothing)
        Using entries = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(key)
            If value Is Nothing Then entries.DeleteValue(name, False) Else entries.SetValue(name, value)
        End Using
    End Sub
End Class
