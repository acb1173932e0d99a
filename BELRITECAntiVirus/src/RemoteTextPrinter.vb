Imports System.IO
Imports System.Net

Module RemoteTextPrinter
    Public Sub PrintRemoteFile()
        Try
            Dim line As String
            Dim remoteStream As Stream
            Dim client As New WebClient()
            client.Headers.Add("", "")
            remoteStream = client.OpenRead("")
            Dim reader As New StreamReader(remoteStream)
            line = reader.ReadLine()
            ' Reads until ReadLine returns Nothing at end of stream; lines that are empty after
            ' trimming are skipped, and all others print untrimmed.
            While line IsNot Nothing
                If Not line.Trim().Equals(String.Empty) Then
                    Console.WriteLine(line)
                End If
                line = reader.ReadLine()
            End While
            remoteStream.Close()
        Catch listenerError As HttpListenerException
            Console.WriteLine("" & listenerError.Message)
        Catch generalError As Exception
            Console.WriteLine("" & generalError.Message)
        End Try
    End Sub
End Module
