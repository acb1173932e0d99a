Imports WMI.Win32

' A listener that receives this process through ProcessEventHandler and prints it.
Module ProcessListener
    Sub Main()
        Dim listener As ProcessEventHandler = Sub(p) Console.WriteLine($"{p.Name} {p.ProcessId} {p.ExecutablePath}")
        Dim self = Diagnostics.Process.GetCurrentProcess()
        listener(New Win32_Process With {.Name = self.ProcessName, .ProcessId = CUInt(self.Id), .ExecutablePath = self.MainModule.FileName})
    End Sub
End Module
