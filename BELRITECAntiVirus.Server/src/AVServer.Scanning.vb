Imports BELRITECPCMed

Partial Public Class AVServer
    ''' <summary>The detections of the scan running now.</summary>
    Private Shared ReadOnly Found As New List(Of String)

    ''' <summary>
    ''' The shared constructor creates the one Scanner that every instance uses, and assigning it
    ''' attaches the shared FileInfected handler.
    ''' </summary>
    Shared Sub New()
        Scanner = New ServerScanner()
    End Sub

    ''' <summary>
    ''' The lock spans clear, scan and copy, so concurrent scans cannot mix their detections. The
    ''' handler takes the same lock, which the scanning thread can re-enter when the event fires
    ''' during ScanFile.
    ''' </summary>
    Public Function Scan(path As String) As String() Implements IAntiVirusScanner.Scan
        SyncLock Found
            Found.Clear()
            Scanner.ScanFile(path)
            Return Found.ToArray()
        End SyncLock
    End Function

    Private Shared Sub Scanner_FileInfected(filePath As String, fileName As String, detected As Date, threatName As String) Handles Scanner.FileInfected
        SyncLock Found
            Found.Add(filePath & ": " & threatName)
        End SyncLock
    End Sub

    Public Sub StartServer() Implements IAntiVirusServerScanner.StartServer
        Scanner.StartEngine()
    End Sub

    Public Sub StopServer() Implements IAntiVirusServerScanner.StopServer
        Scanner.StopEngine()
    End Sub

    Public ReadOnly Property IsStopped As Boolean Implements IAntiVirusServerScanner.IsStopped
        Get
            Return Scanner.isEngineStopped
        End Get
    End Property
End Class
