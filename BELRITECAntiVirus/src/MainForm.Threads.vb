' The window's controls are touched on its own thread only.
Partial Class MainForm

    ''' <summary>
    ''' From another thread, hands the work on to the window's thread and returns True; the caller
    ''' then returns, and the work runs again there.
    ''' </summary>
    Private Function OnWindowThread(ByVal work As MethodInvoker) As Boolean
        ' Mono answers InvokeRequired False for the form itself while it loads; its tab control
        ' answers right.
        If Not TabControl1.InvokeRequired Then Return False
        TabControl1.BeginInvoke(work)
        Return True
    End Function

End Class
