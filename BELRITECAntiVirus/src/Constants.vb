''' <summary>Captions put before a scan's item, queue count and duration.</summary>
Friend NotInheritable Class ItemLabelConstants
    Public Const Scanning As String = "Scanning: "
    Public Const FilesToScan As String = "Files to scan: "
    Public Const Stopped As String = "Stopped after: "
End Class

''' <summary>The log source the scan core's entries name.</summary>
Friend NotInheritable Class EventLogConstants
    Public Const Application As String = "Application"
End Class

''' <summary>The log category of the scan core's entries.</summary>
Friend NotInheritable Class ControlIDConstants
    Public Const AntivirusCoreSource As String = "Antivirus core"
End Class
