''' <summary>The engine under the name the program's main window creates it by.</summary>
Public Class ScanEngine
    Inherits ServerScanner
End Class

''' <summary>The definition databases; each value is its file's number (Main is 0.dat).</summary>
Public Enum Database
    [False] = -1
    Main
    Daily
    Bytecode
    WebSafe
End Enum

''' <summary>Protection levels, lowest first.</summary>
Public Enum ScanState
    Standard
    [Protected]
    Maximum
End Enum

Public Enum OnDemandScanModeType
    Quick
    ' One mode under the two names the program uses for it.
    QuickScan = Quick
    CustomScan = 2
    CompleteScan
    [Protected]
    Maximum
End Enum

''' <summary>Each mode's value is its pause in milliseconds between two files.</summary>
Public Enum ScanMode
    QUICK_MODE = 0
    NORMAL_MODE = 5
    THOROUGH_MODE = 10
    CAREFUL_MODE = 20
    PASSIVE_MODE = 50
End Enum

Public Enum ScanType
    File
    Folder
End Enum

Public Enum FileQueueUpdateEvent
    Added
    Removed
End Enum

Public Class ScanPath
    Public ReadOnly Path As String, Type As ScanType

    Public Sub New(path As String, type As ScanType)
        Me.Path = path
        Me.Type = type
    End Sub
End Class

Public Class DownloadEventArgs
    Inherits EventArgs
    Public PercentDone As Integer, CurrentFileSize As Long, TotalFileSize As Long
End Class

''' <summary>One definitions file: its signatures ("md5:size" to threat name) and header.</summary>
Friend Class DefinitionFile
    Public ReadOnly Signatures As New Dictionary(Of String, String)
    Public Version As Long
    Public Released As Date
End Class
