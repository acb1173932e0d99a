''' <summary>Tells the user which permission a task was refused.</summary>
Friend Class SecurityPermissionDialog
    Inherits Form

    Public Overloads Function ShowDialog(ByVal ex As Security.SecurityException, ByVal owner As IWin32Window) As DialogResult
        Text = "Security"
        Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .Text = ex.Message & vbCrLf & vbCrLf & CStr(ex.PermissionType?.FullName)})
        Return ShowDialog(owner)
    End Function
End Class

''' <summary>The scan engine's settings, open for change.</summary>
Friend Class OptionsDialog
    Inherits Form

    Public Sub New(ByVal engine As Object)
        Text = "Options"
        Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = engine})
    End Sub
End Class

''' <summary>The drives of this machine that the drive watcher can scan.</summary>
Friend Class DriveWatcherForm
    Inherits Form

    Public Sub New()
        Text = "Drive watcher"
        Dim list As New ListBox With {.Dock = DockStyle.Fill}
        For Each drive In IO.DriveInfo.GetDrives()
            list.Items.Add(drive.Name & "  " & drive.DriveType.ToString())
        Next
        Controls.Add(list)
    End Sub
End Class

''' <summary>The definitions' state.</summary>
Friend Class UpdatesForm
    Inherits Form

    Public Sub ShowSignatureCount(ByVal count As Integer)
        Text = "Updates"
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = "Signatures loaded: " & count})
        Show()
    End Sub
End Class

''' <summary>What the scan engine offers and how it is set.</summary>
Friend Class Features
    Inherits OptionsDialog

    Public Sub New(ByVal engine As Object)
        MyBase.New(engine)
        Text = "Features"
    End Sub
End Class
