''' <summary>Reads another process's memory; on this system through /proc/&lt;pid&gt;/mem.</summary>
Friend Class ProcessMemoryReader
    Private _memory As IO.FileStream

    Public Property ReadProcess As Process

    Public Sub OpenProcess()
        _memory = New IO.FileStream("/proc/" & ReadProcess.Id & "/mem", IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite, 1)
    End Sub

    ''' <summary>Reads up to size bytes at address; bytesRead tells how many came back.</summary>
    Public Function ReadProcessMemory(ByVal address As IntPtr, ByVal size As Integer, ByRef bytesRead As Integer) As Byte()
        Dim buffer(size - 1) As Byte
        _memory.Seek(address.ToInt64(), IO.SeekOrigin.Begin)
        bytesRead = _memory.Read(buffer, 0, size)
        Array.Resize(buffer, bytesRead)
        Return buffer
    End Function
End Class
