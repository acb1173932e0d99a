''' <summary>
''' The program's sounds. Each is a blank placeholder: a wave of no samples.
''' </summary>
Friend NotInheritable Class SoundResources
    ''' <summary>
    ''' Each call wraps a new array in a new MemoryStream, so every caller gets its own stream at
    ''' position 0 and may read or dispose it without touching another's.
    ''' </summary>
    Private Shared Function Blank() As IO.Stream
        Return New IO.MemoryStream(New Byte() {82, 73, 70, 70, 36, 0, 0, 0, 87, 65, 86, 69, 102, 109, 116, 32, 16, 0, 0, 0, 1, 0, 1, 0, 64, 31, 0, 0, 64, 31, 0, 0, 1, 0, 8, 0, 100, 97, 116, 97, 0, 0, 0, 0})
    End Function

    ''' <summary>
    ''' Every sound below returns the same Blank content, so swapping one for another changes
    ''' nothing a listener hears.
    ''' </summary>
    Public Shared Function HiBackgroundLoop() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function SurvivorVersion2() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function MurdergassBySombre() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function RiverFlowsInYou() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function SubSonar() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function SubDive() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function Bugle() As IO.Stream
        Return Blank()
    End Function

    Public Shared Function Buzzer() As IO.Stream
        Return Blank()
    End Function
End Class
