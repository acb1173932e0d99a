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
        StartUpdate(Database.Daily)
    End Sub

    Public Sub doMainDBUpdate()
        StartUpdate(Database.Main)
    End Sub

    Public Sub doBytecodeDBUpdate()
        StartUpdate(Database.Bytecode)
    End Sub

    Public Sub doWebSafeDBUpdate()
        StartUpdate(Database.WebSafe)
    End Sub

    Private ReadOnly _updateLock As New Object

    ''' <summary>Updates the database on a thread of its own, one update after another; the progress and completed events tell how it goes.</summary>
    Private Sub StartUpdate(db As Database)
        Dim t As New Thread(Sub()
                                SyncLock _updateLock
                                    UpdateDatabase(db)
                                End SyncLock
                            End Sub) With {.IsBackground = True}
        t.Start()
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
        Raise(Sub() RaiseEvent DownloadCompleted(Me, EventArgs.Empty))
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
                ' Each step gets args of its own: a posted handler reads them later.
                Dim stepArgs As New DownloadEventArgs With {.TotalFileSize = e.TotalFileSize, .CurrentFileSize = e.CurrentFileSize, .PercentDone = e.PercentDone}
                Select Case db
                    Case Database.Daily : Raise(Sub() RaiseEvent DailyDownloadProgress(Me, stepArgs))
                    Case Database.Main : Raise(Sub() RaiseEvent MainDownloadProgress(Me, stepArgs))
                    Case Database.Bytecode : Raise(Sub() RaiseEvent BytecodeDownloadProgress(Me, stepArgs))
                    Case Else : Raise(Sub() RaiseEvent WebSafeDownloadProgress(Me, stepArgs))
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
