' Sets up the main window when the program starts. RunStartupSequence reads the license status,
' online state and install type from the shared AppContext. From those values it shows, hides,
' enables or disables controls, stops the updater, loads the quarantine list, writes labels and
' starts the status timer. Updates that go through BeginInvoke use delegate fields of the form and
' are queued to the window's thread. The small setter subs take the argument shapes used in those
' calls. ApplyThemeColors recolors the form and picks up help, home and support addresses from
' file-based resources, using the Shared reader functions at the end.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Resources
Imports System.Threading
Imports Microsoft.Win32
Imports BELRITECPCMed

Partial Friend NotInheritable Class MainForm
    Inherits Form

#Region "Constants"

#End Region

#Region "Private Subs"

    ''' <summary>
    ''' Each inner step has its own Try, so its failure is logged and the steps after it still run;
    ''' a failure outside an inner Try jumps to the outer Catch and skips the rest.
    ''' CurrentLicenseStatus is called again at every check rather than cached. Status 0 gets the
    ''' restricted layout, and higher numbers unlock panels by threshold.
    ''' </summary>
    Private Sub RunStartupSequence()
        Try
            ' Marks the start of startup in the trace log. A tracing failure is only logged and
            ' does not stop startup.
            Global.LicenseValidator.TraceLog.Write("Starting Main_From_Load")
        Catch ex As Exception
            AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
        End Try

        Try
            ' SessionEnding is a static SystemEvents event, so from here on it holds a reference
            ' to this form.
            AddHandler SystemEvents.SessionEnding, AddressOf OnSessionEnding
            ' Without an internet connection only the poller is stopped; the downloader is handled
            ' by the next check.
            If (Not Helper.InternetConnectionExists()) Then
                Me.AppUpdater.Poller.Stop()
            End If
            ' VB's Or and And do not short-circuit, so all three AppContext calls run. Example:
            ' offline with status 2 gives (True Or x) And True, so the updater is stopped and
            ' disposed. Status 0 always lands in the Else branch and enables ThirdLinkLabel, even
            ' offline.
            If (Not AppContext.GetCurrent().GetClientIsOnline() _
                Or AppContext.GetCurrent().GetIsClientInstall()) _
                And Not AppContext.GetCurrent().CurrentLicenseStatus() = 0 Then
                ' The downloader is stopped and its retry counts zeroed before the whole updater
                ' is disposed.
                Me.AppUpdater.Downloader.Stop()
                Me.AppUpdater.Downloader.UpdateRetryAttempts = 0
                Me.AppUpdater.Downloader.DownloadRetryAttempts = 0
                Me.AppUpdater.Dispose()
            Else
                Me.ThirdLinkLabel.Enabled = True
            End If
            Try
                ' Status 0 swaps the control center for the startup panel and shows the register
                ' link.
                If AppContext.GetCurrent().CurrentLicenseStatus() = 0 Then
                    Me.ThirdLinkLabel.Visible = False
                    Me.FifthLinkLabel.Visible = False
                    Me.StartupPanel.Visible = True
                    Me.ControlCenterPanel.Visible = False
                    Me.RegisterLinkLabel.Visible = True
                End If
            Catch appEx As Exception
                AppContext.GetCurrent().WriteEntry(appEx, "", EventLogEntryType.Information, "")
            End Try
            Try
                ' If this read fails, UseComputerName keeps whatever value it had and nothing is
                ' logged.
                Me.UseComputerName = AppContext.GetCurrent().GetUseComputerName()
            Catch AppEx As Exception

            End Try

            Try
                Try
                    ' The window starts minimized and hidden, and the tray text is refreshed right
                    ' after. The Diagnostics tab is removed from the tab control on every start.
                    _lastScanTime = DateTime.Now
                    Me.WindowState = FormWindowState.Minimized
                    Me.Visible = False
                    UpdateTrayText()
                    Me.MainTabControl.TabPages.Remove(Me.tpDiagnostics)
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex.Message, "", EventLogEntryType.Information, "")
                End Try
                Try
                    ' Client installs also lose the fourth tab page.
                    If AppContext.GetCurrent().IsClientInstall() Then
                        Me.MainTabControl.TabPages.Remove(Me.FourthTabPage)
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex.Message, "", EventLogEntryType.Information, "")
                End Try
                Try
                    ' If the stored registration code passes CheckClientID, the registration
                    ' inputs are locked. Otherwise AuthorTextBox and RestoreButton are shown,
                    ' though RestoreButton's visibility is set again by the license check further
                    ' down.
                    If AppContext.GetCurrent().CheckClientID(AppSettings.GetInstance().RegCode) Then
                        Me.PathTextBox.Enabled = False
                        Me.DescriptionTextBox.Enabled = False
                        Me.RegisterButton.Enabled = False
                    Else
                        Me.AuthorTextBox.Visible = True
                        Me.RestoreButton.Visible = True
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex.Message, "", EventLogEntryType.Information, "")
                End Try

                ' The process list refresh is started before the form is hidden.
                RefreshProcessListAsync()
                Me.Hide()
                ' OnFormShown is queued on a pool thread and hands its work back to the window's
                ' thread, where it runs after this method.
                ThreadPool.QueueUserWorkItem(AddressOf OnFormShown)

                ' BeginInvoke posts the title update to the window's message queue, so it runs
                ' after this method returns rather than inline.
                Me.TitleVersionLabel.BeginInvoke(Me._titleWithVersionCallback)
                Try
                    ' The quarantine list is reloaded from a data file in the engine's quarantine
                    ' folder only when that file exists. This is the one failure in the method
                    ' logged with Error severity.
                    If File.Exists(Me.Engine.QuarantineFolder & getlv(-1588582506)) Then
                        _appHelper.loadListViewData(Me.QuarantineListView, Me.Engine.QuarantineFolder & getlv(-1588582506))
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex.Message, "", EventLogEntryType.Error, "")
                End Try

                ' The logged count is taken after the load attempt, so it is zero when the file
                ' was missing or failed to load.
                AppContext.GetCurrent().WriteEntry("Quarantine Listview Count ", Me.QuarantineListView.Items.Count)
                Me.InfoLabelThree.Text = "Protecting you against " & AppContext.GetCurrent().GetVariableValue("BlocksFound")
                Me.InfoLabelThree.Text = AppContext.GetCurrent().GetStrings().GetString("UI_Messages_string7") & ": " & AppContext.GetCurrent().GetVariableValue("BlocksFound")
                Me.titleLabel.BeginInvoke(Me._formTitleCallback, New Object() {AppContext.GetCurrent().GetStrings().GetString("MainUI_Label0") & ": " & AppContext.GetCurrent().GetVariableValue("BlocksFound")})
                Me.quarantineLabel.BeginInvoke(Me._activityLabelCallback, New Object() {AppContext.GetCurrent().GetStrings().GetString("Quarantine Listview Count ") & ": " & AppContext.GetCurrent().GetVariableValue("Quarantine Listview Count ")})
                ' The license time labels are filled only when the LicenseTimeSpan variable is
                ' set.
                If Not IsNothing(AppContext.GetCurrent().GetVariableValue("LicenseTimeSpan")) Then
                    Me.DetailLabelTwo.Text = AppContext.GetCurrent().GetStrings().GetString("UI_Messages_string9") & ": " & AppContext.GetCurrent().GetVariableValue("LicenseTimeSpan")
                    If AppContext.GetCurrent().GetVariableValue("OfflineLicenseExpires") IsNot Nothing Then
                        ' OfflineLicenseExpires is read as minutes; for example 90 becomes a
                        ' TimeSpan of 1 hour 30 minutes before being turned into words. A
                        ' non-numeric value makes CInt throw, which the outer Catch logs, and the
                        ' rest of this block is skipped.
                        Dim offlineTimeLeft As TimeSpan = New TimeSpan(0, CInt(AppContext.GetCurrent().GetVariableValue("OfflineLicenseExpires")), 0)
                        Me.OfflineExpiresLabel.Text = AppContext.GetCurrent().GetStrings().GetString("UI_Messages_string14") & ": " & Helper.TimeSpanInWords(offlineTimeLeft)
                    End If
                    Me.GetLabel9.Text = AppContext.GetCurrent().GetStrings().GetString("UI_Messages_string3") & ": " & AppContext.GetCurrent().GetVariableValue("DaysRemaining")
                End If
                ' Any nonzero status shows Restore and hides Launch, and status 0 does the
                ' reverse. This overrides the RestoreButton setting made by the client ID check.
                If AppContext.GetCurrent().CurrentLicenseStatus() <> 0 Then
                    Me.RestoreButton.Visible = True
                    Me.LaunchButton.Visible = False
                Else
                    Me.LaunchButton.Visible = True
                    Me.RestoreButton.Visible = False
                End If

                ' Statuses 3 to 6 share the same handling. A status outside 0 to 6 matches no
                ' case, so the window text and these buttons keep their designer state.
                Select Case AppContext.GetCurrent().CurrentLicenseStatus()
                    Case 1
                        Me.Text = Application.ProductName & " - "
                        Me.PreviousButton.Enabled = False
                    Case 0
                        Me.Text = Application.ProductName & " - "
                        Me.GetMenuItem33.Visible = True
                        Me.ApplyButton.Enabled = False
                        Me.CloseButton.Enabled = False
                        Me.OkButton.Enabled = False
                        Me.PreviousButton.Enabled = False
                        Me.ViewButton.Enabled = False
                    Case 2
                        Me.Text = Application.ProductName & " - "
                        Me.SixthLinkLabel.Visible = True
                        Me.BrowseButton.Visible = True
                    Case 3
                        Me.Text = Application.ProductName & " - "
                        If AppContext.GetCurrent().GetClientIsOnline() Then Me.GetLinkLabel62.Visible = True
                        Me.BrowseButton.Visible = True
                    Case 4
                        Me.Text = Application.ProductName & " - "
                        If AppContext.GetCurrent().GetClientIsOnline() Then Me.GetLinkLabel62.Visible = True
                        Me.BrowseButton.Visible = True
                    Case 5
                        Me.Text = Application.ProductName & " - "
                        If AppContext.GetCurrent().GetClientIsOnline() Then Me.GetLinkLabel62.Visible = True
                        Me.BrowseButton.Visible = True
                    Case 6
                        Me.Text = Application.ProductName & " - "
                        If AppContext.GetCurrent().GetClientIsOnline() Then Me.GetLinkLabel62.Visible = True
                        Me.BrowseButton.Visible = True
                End Select

                ' The version menu text is built from the window text just set by the Select, plus
                ' the version from AppContext rather than from the assembly.
                Me.VersionMenuItem.Text = Me.Text & " v" & AppContext.GetCurrent().Info.Version.ToString()
                Me.TrayStatusTextBox.Enabled = False

                ' The panels unlock by threshold. Status 2 passes only the greater-than-1 check
                ' and shows just the drive scan controls. Status 4 passes all three checks and
                ' makes GetLinkLabel62 visible whether or not the client is online.
                If AppContext.GetCurrent().CurrentLicenseStatus() > 2 Then
                    Me.ScanPanel.Visible = True
                    Me.ScanProgressLabel.Visible = True
                    Me.ScanDrivesTitleLabel.Visible = True
                    Me.ScanDrivesTitleLabel.Text = CStr(Me.Engine.ScanJuice)
                End If
                If AppContext.GetCurrent().CurrentLicenseStatus() > 1 Then
                    Me.DriveScanPanel.Visible = True
                    Me.DriveOptionsPanel.Visible = True
                    Me.DrivePercentLabel.Visible = True
                    Me.DrivePercentLabel.Text = CStr(Me.Engine.DriveScanJuice)
                End If
                If AppContext.GetCurrent().CurrentLicenseStatus() > 3 Then
                    Me.GetLinkLabel62.Visible = True
                End If

                Try
                    ' A missing 0.dat in the application folder shows the database notice and
                    ' starts a main database update.
                    If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "0.dat") Then
                        Me.DbAvailableLabel.Visible = True
                        Me.Engine.doMainDBUpdate()
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex.ToString(), "", EventLogEntryType.Information, "")
                End Try

                ' Runs after the license Select, so on client installs BrowseButton can be visible
                ' yet disabled.
                If AppContext.GetCurrent().GetIsClientInstall() Then
                    Me.StartStopScanButton.Enabled = False
                    Me.DeleteButton.Enabled = False
                    Me.SoldToLabel.Visible = True
                    Me.BrowseButton.Enabled = False
                End If

                ShowHostAddresses()

            Catch ex As Exception
                AppContext.GetCurrent().WriteEntry(ex.ToString(), "", EventLogEntryType.Information, "")
            End Try
            Try
                ' Prefixing with an empty string turns a Nothing result into an empty label text.
                Me.ComputerNameLabel.Text = "" & AppContext.GetCurrent().GetComputerName()
            Catch ex As Exception
                AppContext.GetCurrent().WriteEntry(ex.ToString(), "", EventLogEntryType.Information, "")
            End Try
            Try
                ' Both branches post the same status text and message. They differ only in the
                ' shield visibility passed to the callback. The message time uses the "G" pattern
                ' of the es-MX culture, regardless of the user's own culture.
                If Me.Engine.IsOnline Then
                    Me.ProtectionStatusLabel.BeginInvoke(Me.StatusCallback, "")
                    Me.Engine.NewMessage("" & Now.ToString("G", CultureInfo.CreateSpecificCulture("es-MX")))
                    Me.ShieldPictureBox.BeginInvoke(Me._shieldVisibleCallback, True)
                Else
                    Me.ProtectionStatusLabel.BeginInvoke(Me.StatusCallback, "")
                    Me.Engine.NewMessage("" & Now.ToString("G", CultureInfo.CreateSpecificCulture("es-MX")))
                    Me.ShieldPictureBox.BeginInvoke(Me._shieldVisibleCallback, False)
                End If
            Catch ex As Exception
                AppContext.GetCurrent().WriteEntry(ex.ToString(), "", EventLogEntryType.Information, "")
            End Try

            Try
                ' The busy and info indicators start hidden. The proxy label and picture are
                ' hidden only when the engine's proxy is not running.
                Me.UpdateBusyPictureBox.Visible = False
                Me.UpdateBusyLabel.Visible = False
                Me.DownloadBusyPictureBox.Visible = False
                Me.InfoPictureBox.Visible = False
                Me.WarningPictureBox.Visible = False
                Me.DownloadBusyLabel.Visible = False
                Me.CountLabel.Visible = False
                Me.PathLabel.Visible = False

                If Not Me.Engine.isProxyRunning Then
                    Me.ProxyLabel.Visible = False
                    Me.ProxyPictureBox.Visible = False
                End If
            Catch ex As Exception
                AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
            End Try

            Try
                ' The status timer is started only after the controls above have been prepared.
                Me.StatusTimer.Enabled = True
            Catch ex As Exception
                AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
            End Try

            ' Theme colors are applied near the end, so they override any colors set earlier in
            ' startup.
            ApplyThemeColors()
            Me.FolderLabel.Visible = False
            Me.HeaderLabel.Visible = False
        Catch ex As Exception
            AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
        End Try

        Try
            ' Reparenting the alert label onto the progress bar makes its location relative to the
            ' bar, so the text sits over the bar at 115, 2.
            Me.lblScanStatusAlert.Parent = Me.ScanProgressBar
            Me.lblScanStatusAlert.ForeColor = Color.Black
            Me.lblScanStatusAlert.Location = New System.Drawing.Point(115, 2)
        Catch ex As Exception
            AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
        End Try

        Try
            ' Exceptions from this proxy check are swallowed without logging.
            If Me.Engine.isProxyRunning Then
                Me.ProxyStatusLabel.Visible = True
            Else
                Me.ProxyStatusLabel.Visible = False
            End If
        Catch aex As Exception
        End Try
        Try
            ' Closes the trace that the start marker opened.
            Global.LicenseValidator.TraceLog.Write("")
        Catch ex As Exception
            AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
        End Try

    End Sub

    ''' <summary>
    ''' Setter that the shield BeginInvoke call can target so the visibility change happens on the
    ''' window's thread.
    ''' </summary>
    Private Sub SetShieldVisible(ByVal shieldVisible As Boolean)
        Me.ShieldPictureBox.Visible = shieldVisible
    End Sub

    Private Sub ShowHostAddresses()
        Try
            ' Builds one text block with the host name line followed by one line per resolved
            ' address. The host name is looked up twice.
            Dim hostText As String = "Hostname= " & Dns.GetHostName() & vbNewLine
            Dim hostAddresses() As IPAddress = Dns.GetHostAddresses(Dns.GetHostName())
            For Each hostAddress As IPAddress In hostAddresses
                hostText = hostText & hostAddress.ToString() & vbNewLine
            Next
            ' The label text is set through BeginInvoke, and any resolution failure is logged with
            ' its message only.
            Me.HostInfoLabel.BeginInvoke(Me._hostInfoTextCallback, hostText)
        Catch ex As Exception
            AppContext.GetCurrent().WriteEntry(ex.Message, "", EventLogEntryType.Information, "")
        End Try
    End Sub

    ''' <summary>
    ''' Setter for the host info label, matching the single string argument passed with BeginInvoke.
    ''' </summary>
    Private Sub SetHostInfoText(ByVal strHostName As String)
        Me.HostInfoLabel.Text = strHostName
    End Sub

    Private Sub SetTitleWithVersion()
        ' Uses the executing assembly's version number, which can differ from the AppContext
        ' version shown in the menu item.
        Me.TitleVersionLabel.Text = Me._baseTitle & ": " & Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Sub

    ''' <summary>
    ''' Theming applies only when Stylish.resources exists in the calling assembly's folder. Colors
    ''' and URLs are each applied only when their value passes its check, so missing entries leave
    ''' the designer defaults in place.
    ''' </summary>
    Public Sub ApplyThemeColors()
        Try
            If File.Exists(Path.GetDirectoryName(Assembly.GetCallingAssembly().Location) & Path.DirectorySeparatorChar & "Stylish.resources") Then
                Global.LicenseValidator.TraceLog.Write("Starting setTrayIcon")
                Me.BrandPictureBox.Visible = True
                ' The logo is loaded on the window's thread through the queued callback, after the
                ' picture box is made visible.
                Me.BrandPictureBox.BeginInvoke(Me._loadLogoCallback)
                Dim brandColor As Color = ReadBackColor()
                ' Comparing with Nothing compares against the default Color value, so an empty
                ' color and a transparent one both leave the current back colors in place.
                If brandColor <> Nothing AndAlso brandColor <> Color.Transparent Then
                    Me.BrandPictureBox.BackColor = brandColor
                    Me.GetLinkLabel76.BackColor = brandColor
                    Me.GetLinkLabel75.BackColor = brandColor
                    Me.GetLinkLabel77.BackColor = brandColor
                    Me.ThirdLinkLabel.BackColor = brandColor
                    Me.FifthLinkLabel.BackColor = brandColor
                    Me.SixthLinkLabel.BackColor = brandColor
                    Me.SecondLinkLabel.BackColor = brandColor
                    Me.SeventhLinkLabel.BackColor = brandColor
                    Me.FirstLinkLabel.BackColor = brandColor
                    Me.ThemePanel.BackColor = brandColor
                    Me.FourthLinkLabel.BackColor = brandColor
                    Me.ResultLabelOne.BackColor = brandColor
                    Me.GlowLabel.BackColor = brandColor
                    Me.LogoPictureBox.BackColor = brandColor
                    Me.TitleLabel.BackColor = brandColor
                    Me.GetLinkLabel62.BackColor = brandColor
                End If
                ' The same check applies to the link color, which also sets the fore color of the
                ' two labels that have no LinkColor property.
                Dim LinkColor As Color = ReadLinkColor()
                If LinkColor <> Nothing AndAlso LinkColor <> Color.Transparent Then
                    Me.GetLinkLabel76.LinkColor = LinkColor
                    Me.GetLinkLabel75.LinkColor = LinkColor
                    Me.GetLinkLabel77.LinkColor = LinkColor
                    Me.ThirdLinkLabel.LinkColor = LinkColor
                    Me.FifthLinkLabel.LinkColor = LinkColor
                    Me.SixthLinkLabel.LinkColor = LinkColor
                    Me.SecondLinkLabel.LinkColor = LinkColor
                    Me.SeventhLinkLabel.LinkColor = LinkColor
                    Me.FirstLinkLabel.LinkColor = LinkColor
                    Me.FourthLinkLabel.LinkColor = LinkColor

                    Me.ResultLabelOne.ForeColor = LinkColor
                    Me.TitleLabel.ForeColor = LinkColor
                    Me.GetLinkLabel62.LinkColor = LinkColor
                End If
                Try
                    ' If the reader returns Nothing, the Uri constructor throws before the
                    ' emptiness test, and the Catch logs it. A URI without a host is rejected by
                    ' the check. In both cases HelpUrl keeps its previous value. The home and
                    ' support blocks below follow the same rule.
                    Dim websiteUrl As String = ReadWebsiteUrl()
                    Dim websiteUri As Uri = New Uri(websiteUrl)
                    If Not String.IsNullOrEmpty(websiteUrl) AndAlso websiteUri.Host <> "" Then
                        Me.HelpUrl = websiteUrl
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
                End Try
                Try
                    Dim homeUrl As String = ReadHomeUrl()
                    Dim homeUri As Uri = New Uri(homeUrl)
                    If Not String.IsNullOrEmpty(homeUrl) AndAlso homeUri.Host <> "" Then
                        Me._homeUrl = homeUrl
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
                End Try
                Try
                    Dim supportUrl As String = ReadSupportUrl()
                    Dim supportUri As Uri = New Uri(supportUrl)
                    If Not String.IsNullOrEmpty(supportUrl) AndAlso supportUri.Host <> "" Then
                        Me._supportUrl = supportUrl
                    End If
                Catch ex As Exception
                    AppContext.GetCurrent().WriteEntry(ex, "", EventLogEntryType.Information, "")
                End Try
                Global.LicenseValidator.TraceLog.Write("")
                ' Returning here is what keeps the brand picture visible. BrandPictureBox is
                ' hidden only when the resource file is absent.
                Return
            End If
            Me.BrandPictureBox.Visible = False
        Catch ex As Exception
            ' Any failure outside the URL blocks, including in the color readers, ends theming
            ' with a message box instead of a log entry.
            MsgBox("", MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Meant to run on the window's thread because it assigns the picture box image directly.
    ''' </summary>
    Private Sub LoadLogoImage()
        Me.BrandPictureBox.Image = LoadBitmapResource()
    End Sub

    ''' <summary>
    ''' Opens a file-based resource set in this assembly's folder and casts the fetched object to
    ''' Bitmap. An object of another type makes CType throw, and Nothing passes through as Nothing.
    ''' </summary>
    Private Shared Function LoadBitmapResource() As Bitmap
        Dim resources As ResourceManager = ResourceManager.CreateFileBasedResourceManager(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) & Path.DirectorySeparatorChar & "", "", Nothing)
        Return CType(resources.GetObject(""), Bitmap)
    End Function

    ''' <summary>
    ''' The three URL readers share one pattern: a file-based ResourceManager over the assembly
    ''' folder, one GetObject, CStr and StringHelper.Decode. They are Shared, so they can be called
    ''' without a form instance.
    ''' </summary>
    Public Shared Function ReadHomeUrl() As String
        Dim resources As ResourceManager = ResourceManager.CreateFileBasedResourceManager(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) & Path.DirectorySeparatorChar & "", "", Nothing)
        Dim url As String = StringHelper.Decode(CStr(resources.GetObject("")))
        Return url
    End Function

    ''' <summary>
    ''' Same lookup and decoding as ReadHomeUrl, and ApplyThemeColors uses the result for the
    ''' support address.
    ''' </summary>
    Public Shared Function ReadSupportUrl() As String
        Dim resources As ResourceManager = ResourceManager.CreateFileBasedResourceManager(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) & Path.DirectorySeparatorChar & "", "", Nothing)
        Dim url As String = StringHelper.Decode(CStr(resources.GetObject("")))
        Return url
    End Function

    ''' <summary>
    ''' Same lookup and decoding as ReadHomeUrl, and ApplyThemeColors uses the result as the help
    ''' URL.
    ''' </summary>
    Public Shared Function ReadWebsiteUrl() As String
        Dim resources As ResourceManager = ResourceManager.CreateFileBasedResourceManager(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) & Path.DirectorySeparatorChar & "", "", Nothing)
        Dim url As String = StringHelper.Decode(CStr(resources.GetObject("")))
        Return url
    End Function

#End Region

End Class
