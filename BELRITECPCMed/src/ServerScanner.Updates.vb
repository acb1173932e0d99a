Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Threading

''' <summary>Definition updates fetched over HTTP from the update server.</summary>
Partial Public Class ServerScanner
    Public Event DailyDownloadProgress(sender As Object, e As DownloadEventArgs)
    Public Event MainDownloadProgress(sender As Object, e As DownloadEventArgs)
    Public Event BytecodeDownloadProgress(sender As Object, e As DownloadEventArgs)
    Public Event WebSafeDownloadProgress(sender As Object, e As DownloadEventArgs)
    Public Event DownloadCompleted(sender As Object, e As EventArgs)

    ''' <summary>The folder the database files are served from (the UpdateServerUrl setting).</summary>
    Public Property UpdateServerUrl As String = ConfigurationManager.AppSettings("UpdateServerUrl")
    ''' <summary>Off: a download is installed without VerifyDownloadedDB.</summary>
    Public Property VerifyDefinitionsOnDownload As Boolean = True

    Private ReadOnly Property DownloadFolder As String
        Get
            Return Path.Combine(DefinitionsFolder, "download")
        End Get
    End Property

    Public Sub doDailyDBUpdate()
        UpdateDatabase(Database.Daily)
    End Sub

    Public Sub doMainDBUpdate()
        UpdateDatabase(Database.Main)
    End Sub

    Public Sub doBytecodeDBUpdate()
        UpdateDatabase(Database.Bytecode)
    End Sub

    Public Sub doWebSafeDBUpdate()
        UpdateDatabase(Database.WebSafe)
    End Sub

    ''' <summary>Downloads the database, retrying up to DownloadAttempts times (-1: until it succeeds), then installs and loads it.</summary>
    Private Sub UpdateDatabase(db As Database)
        Dim name = DatabaseFileName(db), attempt = 0
        Directory.CreateDirectory(DownloadFolder)
        Do
            attempt += 1
            Try
                Download(UpdateServerUrl.TrimEnd("/"c) & "/" & name, Path.Combine(DownloadFolder, name), db)
                Exit Do
            Catch ex As Exception
                Report(ex)
                If DownloadAttempts >= 0 AndAlso attempt >= DownloadAttempts Then
                    NewMessage("Update of " & name & " failed after " & attempt & " attempts")
                    Return
                End If
                Thread.Sleep(1000)
            End Try
        Loop
        If Not UpdateDBFile(name) Then Return
        Reboot()
        RaiseEvent DownloadCompleted(Me, EventArgs.Empty)
    End Sub

    Private Sub Download(url As String, target As String, db As Database)
        Using response = WebRequest.Create(url).GetResponse(), source = response.GetResponseStream(), output = File.Create(target)
            Dim buffer(8191) As Byte, n As Integer
            Dim e As New DownloadEventArgs With {.TotalFileSize = response.ContentLength}
            Do
                n = source.Read(buffer, 0, buffer.Length)
                If n = 0 Then Exit Do
                output.Write(buffer, 0, n)
                e.CurrentFileSize += n
                e.PercentDone = If(e.TotalFileSize > 0, CInt(e.CurrentFileSize * 100 \ e.TotalFileSize), 0)
                Select Case db
                    Case Database.Daily : RaiseEvent DailyDownloadProgress(Me, e)
                    Case Database.Main : RaiseEvent MainDownloadProgress(Me, e)
                    Case Database.Bytecode : RaiseEvent BytecodeDownloadProgress(Me, e)
                    Case Else : RaiseEvent WebSafeDownloadProgress(Me, e)
                End Select
            Loop
        End Using
    End Sub

    ''' <summary>True when the downloaded database file exists and every line of it reads.</summary>
    Public Function VerifyDownloadedDB(fileName As String) As Boolean
        Try
            ReadDefinitionFile(Path.Combine(DownloadFolder, fileName))
            Return True
        Catch ex As Exception
            NewMessage(fileName & " failed verification: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Puts a download (verified, if VerifyDefinitionsOnDownload) in place of the database file; the caller reloads.</summary>
    Public Function UpdateDBFile(fileName As String) As Boolean
        If VerifyDefinitionsOnDownload AndAlso Not VerifyDownloadedDB(fileName) Then Return False
        File.Copy(Path.Combine(DownloadFolder, fileName), Path.Combine(DefinitionsFolder, fileName), True)
        File.Delete(Path.Combine(DownloadFolder, fileName))
        NewMessage(fileName & " updated")
        Return True
    End Function
End Class
