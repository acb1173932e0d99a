''' <summary>What a client of the scan server scans through.</summary>
Public Interface IAntiVirusScanner
    ''' <summary>Scans a file or folder; returns its detections as "path: threat name".</summary>
    Function Scan(path As String) As String()
End Interface

''' <summary>The scan server's own state.</summary>
Public Interface IAntiVirusServerScanner
    Sub StartServer()
    Sub StopServer()
    ReadOnly Property IsStopped As Boolean
End Interface
