Imports System.IO
Imports BELRITECPCMed

''' <summary>Creates the scan server as a plain object (COM+ is not here) and scans a folder through IAntiVirusScanner.</summary>
Module Program
    Sub Main()
        Dim folder = Path.Combine(Path.GetTempPath(), "AVServerExample")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "eicar.com"), "X5O!P%@AP[4\PZX54(P^)7CC)7}$EICAR-STANDARD-ANTIVIRUS-TEST-FILE!$H+H*")
        File.WriteAllText(Path.Combine(folder, "clean.txt"), "hello")
        Dim scanner As IAntiVirusScanner = New BELRITEC.AntiVirus.AVServer()
        Dim found = scanner.Scan(folder)
        Console.WriteLine(found.Length & " detection(s)")
        For Each d In found
            Console.WriteLine(d)
        Next
    End Sub
End Module
