' Reacts to scan-engine events and user actions. It lists a selected process's modules with file
' hashes and shows a hex dump of that process's first memory bytes. It records clean, infected and
' failed scan results, file changes and queue changes in list views and status labels, and it
' drives pause and resume, drive monitoring, quarantine, language and update actions through
' Engine. Engine events reach the handlers through Handles clauses; only the infected-file handler
' moves itself onto the UI thread with Invoke. State shared between handlers includes the
' label-prefix fields, AppStartTime for getDuration, ScanStopTime, and ModuleListings, which lets
' a newer module listing stop an older one. Counters that outlive the session go through
' My.Application.GetStat and SetStat.
#Region "Imports"

Imports BELRITECPCMed

Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Deployment.Application
Imports System.ComponentModel

#End Region

Partial Friend Class MainForm
	Inherits System.Windows.Forms.Form
	
#Region "Fields"
	
	''' <summary>
	''' Holds the thread most recently started to play the buzzer; each detection replaces it with a
	''' new thread.
	''' </summary>
	Private BuzzerThread As System.Threading.Thread
	
	''' <summary>
	''' Set by ExitApplication just before Application.Exit.
	''' </summary>
	Private ExitReason As String
	''' <summary>
	''' Set when the form instance is created, so getDuration measures time since then, not since a
	''' scan began.
	''' </summary>
	Private AppStartTime As DateTime = Now
	''' <summary>
	''' Assigned only when a memory scan completes; it feeds the last-scan labels and stats.
	''' </summary>
	Private ScanStopTime As DateTime
	
	''' <summary>
	''' Label prefixes joined as prefix &amp; " : " &amp; value; while one is Nothing, VB
	''' concatenation treats it as empty, so the label starts with " : ".
	''' </summary>
	Private FilesScannedLabelText As String
	Private ItemCountLabelText As String
	Private ScanDurationLabelText As String
	Private PauseScanMenuItemText As String
	Private ElapsedTimeLabelText As String
	''' <summary>
	''' Applied to btnStartScan when a memory scan completes, replacing the literal text set just
	''' before it.
	''' </summary>
	Private ScanButtonText As String = "Scan memory"
	Private PauseScanButtonText As String = "Pause scan"
	Private TotalFilesScannedLabelText As String
	Private MemoryScanCountLabelText As String
	Private LastScanTimeLabelText As String
	' Counts the module listings started, so that a listing overtaken by a newer one stops.
	Private ModuleListings As Integer
	
#End Region
	
#Region "Functions and Subs"
	
	
	#Region "List Running Processe Modules"
	
	
	'list Running Processe Modules
	Public Sub ListProcessModules(ProcessName as String)
		
		ModuleListings += 1
		' Captures this call's number; the check inside the loop compares it with the field to
		' spot a newer listing.
		Dim listing As Integer = ModuleListings
		' Cleared before any lookup, so a failed lookup leaves an empty list rather than the
		' previous process's modules.
		lvwModulesList.Items.Clear()
		Dim myProcessModuleCollection As ProcessModuleCollection
		Try
			' Several processes can share a name; only the first one returned is listed.
			Dim myProcessArray As Process() = Process.GetProcessesByName(ProcessName)
			' If no process has this name, element 0 does not exist; the throw is logged and
			' the list stays cleared. Access failures on Modules end the same way.
			myProcessModuleCollection = myProcessArray(0).Modules
			For Each myProcessModule As ProcessModule In myProcessModuleCollection
				' The module name row is always added, but its other columns are filled only when
				' the module's file exists on disk.
				Dim item As ListViewItem = lvwModulesList.Items.Add(myProcessModule.ModuleName.ToString)
				If File.Exists(myProcessModule.FileName.ToString) Then
					' & "" turns a Nothing version string into an empty one before it is added.
					item.SubItems.Add(myProcessModule.FileVersionInfo.FileVersion & "")
					item.SubItems.Add(myProcessModule.ModuleMemorySize.ToString)
					
					item.SubItems.Add(myProcessModule.FileName.ToString)
					Dim fileinfo As FileInfo = New FileInfo(myProcessModule.FileName.ToString)
					item.SubItems.Add(fileinfo.LastWriteTime.ToShortDateString())
					item.SubItems.Add(myProcessModule.FileVersionInfo.FileDescription & "")
					item.SubItems.Add(myProcessModule.FileVersionInfo.ProductName & "")
					item.SubItems.Add(myProcessModule.FileVersionInfo.ProductVersion & "")
					
					Dim helper As New Helper
					' Each hash reads the whole module file again, so every listed module is read
					' three times.
					item.SubItems.Add(helper.GetMD5Hash(FileIO.FileSystem.ReadAllBytes(fileinfo.FullName)))
					item.SubItems.Add(helper.GetSHA1Hash(FileIO.FileSystem.ReadAllBytes(fileinfo.FullName)))
					item.SubItems.Add(helper.GetSHA512Hash(FileIO.FileSystem.ReadAllBytes(fileinfo.FullName)))
					
					item.SubItems.Add(myProcessModule.EntryPointAddress.ToString)
					
					item.SubItems.Add(CStr(myProcessModule.ModuleMemorySize))
				End If
				' Lets the window repaint during a long module list. It also lets other UI
				' events run, including another selection that calls this method again: the
				' newer listing is then left on its own.
				My.Application.DoEvents()
				If listing <> ModuleListings Then Exit Sub
			Next
		Catch myexc As Exception
			' Any failure ends the listing at the current module; rows already added stay.
			My.Application.WriteLogEntry(myexc.Message, "Error", System.Diagnostics.EventLogEntryType.Error, "2061")
		End Try
		
		' A width of -1 sizes each column to its longest item. A listing overtaken by a newer one
		' returns early and skips this step, leaving it to the newer listing.
		For Each column As ColumnHeader In lvwModulesList.Columns				
			column.Width = -1

		Next
		
		
	End Sub
	
	

	''' <summary>
	''' Acts only when an item of ProcessListView is selected and uses the first one. The module
	''' list is built first; its DoEvents calls can let the selection change before the hex dump
	''' reads it again.
	''' </summary>
	Private Sub ProcessListView_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
		
		If ProcessListView.SelectedItems.Count > 0 Then
			
			ListProcessModules(ProcessListView.SelectedItems.Item(0).Text)
			
			Try
			Dim bytesRead as Integer			
			
			Dim ProcessMemReader as new ProcessMemoryReader
			
			' The item's Tag must hold a Process; any other value makes CType throw, and the
			' message lands in the hex viewer.
			ProcessMemReader.ReadProcess = CType(ProcessListView.SelectedItems.Item(0).tag,Process)
			
			ProcessMemReader.OpenProcess()
			
			' Asks for 1024 bytes starting at the main module's base address; bytesRead receives
			' the count from the reader.
			Dim data As Byte() = ProcessMemReader.ReadProcessMemory(ProcessMemReader.ReadProcess.MainModule.BaseAddress, 1024, BytesRead)
			
			Dim hexData as New StringBuilder
			
			for each b as byte in data
				
				' "X2" gives two hex digits per byte, lowered here, with no separators: byte 10
				' becomes "0a", and 1024 bytes become 2048 characters.
				hexData.Append(b.ToString("X2").ToLower)
				
			Next
			
			txtHexViewer.Text = hexData.ToString
			Catch ex As Exception
				' A process that has ended, or has no memory of its own, shows why.
				txtHexViewer.Text = ex.Message
			End Try
			
		End If
		
	End Sub
	
	
	#End Region
	
	#Region "Monitor File Change Event Handlers"
	
	
	''' <summary>
	''' Has no Handles clause and adds one row per change: full path, then change type. The count
	''' label shows Engine's queue length, not this list's length. Errors are swallowed and Err is
	''' reset.
	''' </summary>
	Private Sub mon_Changed(ByRef sender As Object, ByRef e As System.IO.FileSystemEventArgs)
		
		Try
			
			Dim lvwItem As ListViewItem = lvwFileChangeList.Items.Add(e.FullPath)
			
			lvwItem.SubItems.Add(e.ChangeType.ToString)
			
			lblItemCount.Text = "Item Count : " & Engine.FileScanQue.Count.ToString
			
		Catch ex As Exception
			Err.Clear()
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Row columns are new full path, change type, old name and old full path; unlike mon_Changed,
	''' no count label is touched.
	''' </summary>
	Private Sub mon_Renamed(ByRef sender As Object, ByRef e As System.IO.RenamedEventArgs) Handles Engine.Renamed
		
		Try
			Dim lvwItem As ListViewItem = lvwFileChangeList.Items.Add(e.FullPath)
			
			lvwItem.SubItems.Add(e.ChangeType.ToString)
			
			lvwItem.SubItems.Add(e.OldName)
			lvwItem.SubItems.Add(e.OldFullPath)
		Catch ex As Exception
			Err.Clear()
		End Try
		
	End Sub
	
	
	''' <summary>
	''' The result has no lower limit in this code: ScanJuiceMin 10 with the slider at 10 gives -10.
	''' </summary>
	Private Sub ScanJuice_ValueChanged(sender As Object, e As EventArgs)
		
		
		' Each slider step lowers Engine.ScanJuice by 2 from ScanJuiceMin, e.g. min 100 and
		' slider 10 gives 80.
		Engine.ScanJuice=Engine.ScanJuiceMin - (ScanJuice.Value * 2)
		
	End Sub
	
	
	#End Region
	
	#Region "ScanFile Functions"
	
	
	Private Overloads Sub ScanFile(filePath As String, fileName As String, detected As DateTime, threatName as String) Handles Engine.FileInfected
		' FileInfected may be raised off the UI thread. Invoke reruns this method with the same
		' arguments on the UI thread and waits for it, and Return keeps the body from running
		' twice.
		If InvokeRequired Then Invoke(New MethodInvoker(Sub() ScanFile(filePath, fileName, detected, threatName))) : Return
		
		' Any exception ends the handler silently, so the steps after the failing one, including
		' the buzzer, are skipped.
		Try
			
			' Turns a relative path into an absolute one using the current directory; an invalid
			' path throws here and no row is added.
			filePath = System.IO.Path.GetFullPath(filePath)
			
			TrayIcon.ShowBalloonTip(10, "Threat Alert!", fileName & " found in " & filePath , ToolTipIcon.Warning )
			
			Dim detectedItem As ListViewItem =  lvwDetectionList.Items.Add(fileName)
			
			detectedItem.SubItems.Add(filePath)
			' ToLocalTime treats an Unspecified Kind as UTC, while ToUniversalTime treats it as
			' local, so the two columns depend on detected.Kind.
			detectedItem.SubItems.Add(CStr(detected.ToLocalTime()))
			detectedItem.SubItems.Add(CStr(detected.ToUniversalTime()))
			detectedItem.SubItems.Add(threatName)
			
			lblFilesScanned.Text = FilesScannedLabelText & " : " & Engine.FilesScanned
			lblItemCount.Text = ItemCountLabelText & " : " & Engine.FileScanQue.Count.ToString & Space(20) & "Scan State - : " & Engine.ScanState
			lblScanDuration.Text = ScanDurationLabelText & " : " & BELRITECPCMed.Helper.TimeSpanInWords(getDuration())
			
			lblScanStatusAlert.ForeColor = Color.Red
			lblScanStatusAlert.Text = PauseScanMenuItemText & " : " & filePath
			
										
			' Elapsed time and file count appear only while Engine reports a scan in progress.
			If Engine.doingScan Then
				lblScanEndTime.Text = ElapsedTimeLabelText & " : " & BELRITECPCMed.Helper.TimeSpanInWords(Now - ScanStartTime)
				lblScanFileCount.Text = PauseScanMenuItemText & " : " & Engine.ScanFileCount
			End If
			
			' Each detection adds one to the stored total of files scanned.
			My.Application.SetStat("CountTotalFilesScanned", My.Application.GetStat("CountTotalFilesScanned") + 1)
			
			' The next assignment replaces this text at once, so the label shows the
			' TotalFilesScannedLabelText prefix.
			lblStatsFilesScanned.Text = "Files Scanned : " & My.Application.GetStat("CountTotalFilesScanned")
			
			lblStatsFilesScanned.Text = TotalFilesScannedLabelText & " : " & My.Application.GetStat("CountTotalFilesScanned")

			lvwDetectionList.Visible = True
			
			' A new foreground thread is started per detection, so the process does not end until
			' the sound routine returns.
			BuzzerThread = New Thread(AddressOf playBuzzerSound)
			
			BuzzerThread.Start()
			
		Catch ex as Exception
			
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Handles Engine.FileClean without Invoke, so it updates controls on the thread that raises
	''' the event. Any error pops up a message box, one per failing file.
	''' </summary>
	Private Overloads Sub ScanFile(filePath As String) Handles Engine.FileClean
		
		Try
			filePath = System.IO.Path.GetFullPath(filePath)
			
			lblFilesScanned.Text = FilesScannedLabelText & " : " & Engine.FilesScanned
			lblItemCount.Text = ItemCountLabelText & " : " & Engine.FileScanQue.Count.ToString & Space(20) & "Scan State - : " & Engine.ScanState
			
			
			' Clean files get a single column, the full path, while failed files also get a
			' description column.
			lvwScannedFilesList.Items.Add(filePath)
			
			
			lblScanDuration.Text = ScanDurationLabelText & " : " & BELRITECPCMed.Helper.TimeSpanInWords(getDuration())
			
			
			lblScanStatusAlert.ForeColor = Color.Green
			lblScanStatusAlert.Text = PauseScanMenuItemText & " : " & filePath
			
			If Engine.doingScan Then
				lblScanEndTime.Text = ElapsedTimeLabelText & " : " & BELRITECPCMed.Helper.TimeSpanInWords(Now - ScanStartTime)
				lblScanFileCount.Text = PauseScanMenuItemText & " : " & Engine.ScanFileCount
			End If
			
			updatePerformance()
			
			
			' Lets the window repaint and other UI events run between clean-file events.
			Application.DoEvents()
			
		Catch ex as Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	
	
	''' <summary>
	''' Has no Handles clause and is called directly for files that could not be scanned; the
	''' description goes into the second column.
	''' </summary>
	Private Overloads Sub ScanFile(filePath As String, fileDescription As String)
		
		Try
			filePath = System.IO.Path.GetFullPath(filePath)

			lblFilesScanned.Text = FilesScannedLabelText & " : " & Engine.FilesScanned
			lblItemCount.Text = ItemCountLabelText & " : " & Engine.FileScanQue.Count.ToString & Space(20) & "Scan State - : " & Engine.ScanState
			
			Dim scannedItem As ListViewItem =  lvwScannedFilesList.Items.Add(filePath)
			
			scannedItem.SubItems.Add(fileDescription)
			
							
			' Unlike the other overloads, this shows the raw TimeSpan, e.g. "00:05:12.3456789",
			' rather than words.
			lblScanDuration.Text = ScanDurationLabelText & " : " & getDuration().ToString
			
			
			lblScanStatusAlert.ForeColor = Color.Blue
			' Overwritten by the next assignment, so the label shows the prefix and the path in
			' blue.
			lblScanStatusAlert.Text = "Failed to scan file : " & filePath
			lblScanStatusAlert.Text = PauseScanMenuItemText & " : " & filePath
			
			Application.DoEvents()
			
		Catch ex as Exception
			' The log entry carries the path so the failed file can be identified.
			My.Application.WriteLogEntry(filePath & " : " & ex.Message, "Error", System.Diagnostics.EventLogEntryType.Error, "2061")
		End Try
	End Sub
	
	
	#End Region
	
	#Region "Tray Icon Menu And Icon Event Handlers"
	
	
	''' <summary>
	''' Hides the form while the tray icon stays, and swaps the menu items so only Show is offered.
	''' </summary>
	Private Sub MenuItemHide_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click

		menuItemHide.Visible = False
		
		menuItemShow.Visible = True
		
		Me.Hide
		
		TrayIcon.ShowBalloonTip(10, "Message", Application.ProductName.ToString & " is still running in the background." , ToolTipIcon.Info )
		
	End Sub
	
	''' <summary>
	''' Also restores a minimized window, since Show alone leaves its state unchanged.
	''' </summary>
	Private Sub MenuItemShow_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click

		menuItemHide.Visible = True
		
		menuItemShow.Visible = False
		
		me.Show
		
		If me.WindowState = FormWindowState.Minimized Then
			
			me.WindowState = FormWindowState.Normal
			
		End If

	End Sub
	
	Private Sub MenuItemExit_Click(sender As Object, e As EventArgs) Handles StopSignToolStripMenuItem.Click

		ExitApplication()
		
	End Sub
	
	''' <summary>
	''' Preselects the current quarantine folder. The dialog result is not checked, so on cancel
	''' SelectedPath still holds the preselected folder and is written back unchanged.
	''' </summary>
	Private Sub MenuItemSetVaultPath_Click(sender As Object, e As EventArgs)
		
		If Engine.QuarantineFolder.Length > 0 Then
			
			FolderDialog.SelectedPath =Engine.QuarantineFolder
			
		End If
		
		FolderDialog.ShowDialog()
		
		If FolderDialog.SelectedPath <> Nothing AndAlso FolderDialog.SelectedPath.Length > 0 Then
			
			Engine.QuarantineFolder = FolderDialog.SelectedPath
			
			lblVaultDir.Text = Engine.QuarantineFolder
		End If
		
	End Sub
	
	Private Sub BtnScanMemory_Click(sender As Object, e As EventArgs)

		Engine.StartMemoryScan()
		
	End Sub
	
	Private Sub btnPauseUpdate_Click(sender As Object, e As EventArgs)
		
		PauseTheScan()
		
	End Sub
	
	''' <summary>
	''' Shared by btnPauseUpdate and btnPauseScan, so pausing from either one also hides btnUpdate
	''' and shows the paused label.
	''' </summary>
	Private Sub PauseTheScan()
		
		
		Engine.PauseFileProcessing()
		
		
		btnResumeUpdate.Enabled = True
		
		btnPauseUpdate.Enabled = false
		
		btnUpdate.Visible = false
		
		lblUpdatePaused.Visible = true
		
	End Sub
	
	Private Sub btnResumeUpdate_Click(sender As Object, e As EventArgs)
		
		ResumeTheScan()
		
	End Sub
	
	''' <summary>
	''' Mirrors PauseTheScan by resuming Engine and restoring the same four controls.
	''' </summary>
	Private Sub ResumeTheScan()
		
		Engine.ResumeFileProcessing()
		
		btnResumeUpdate.Enabled = false
		
		btnPauseUpdate.Enabled = True
		
		btnUpdate.Visible = true
		
		lblUpdatePaused.Visible = false
		
	End Sub
	
	
	Public Sub GetScanFileQueueCount()
		
	End Sub
	
	
	
	''' <summary>
	''' lblFilesScanned gets two texts in a row; the prefixed one is what shows. Exceptions go to
	''' Engine.Exceptions, which ListExceptionsBtn_Click lists.
	''' </summary>
	Private Sub FileQueueUpdate(filename As String, crudType As FileQueueUpdateEvent) Handles Engine.FileQueueUpdate
		Try
			lblFilesScanned.Text = "File Queue Count - " & Engine.FilesScanned
			
			lblFilesScanned.Text = FilesScannedLabelText & " : " & Engine.FilesScanned
			
			lblQueueCount.Text = "Item Count : " & Engine.FileScanQue.Count.ToString
			
			lblItemCount.Text = ItemCountLabelText & " : " & Engine.FileScanQue.Count.ToString
			
			
			Dim queueItem As ListViewItem =  lvwScanFileQueue.Items.Add(fileName)
			
			' CInt gives the enum's underlying number, so this column shows e.g. "1", not a name.
			queueItem.SubItems.Add(CStr(CInt(crudType)))
			
			Application.DoEvents()
		Catch ex As Exception
			Engine.Exceptions.Add(ex)
		End Try
	End Sub
	
	Private Sub btnPauseScan_Click(sender As Object, e As EventArgs)
		
		PauseTheScan()
		
	End Sub
	
	Private Sub btnResumeScan_Click(sender As Object, e As EventArgs)
		
		ResumeTheScan()
		
	End Sub
	
	''' <summary>
	''' The two monitor buttons are kept in opposite enabled states, so only the action that makes
	''' sense next can be clicked.
	''' </summary>
	Private Sub btnStopMonitor_Click(sender As Object, e As EventArgs)
		
		Engine.StopDriveMonitoring()
		
		btnStartMonitor.Enabled = True
		
		btnStopMonitor.Enabled = False
		
	End Sub
	
	Private Sub btnStartMonitor_Click(sender As Object, e As EventArgs)
		
		Engine.StartDriveMonitoring()
		
		btnStartMonitor.Enabled = False
		
		btnStopMonitor.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Runs on each keystroke, pushing the filter to Engine and saving settings every time.
	''' </summary>
	Private Sub ExcludeFileFilter_TextChanged(sender As Object, e As EventArgs)
		
		Engine.ExcludeFileFilter = ExcludeFileFilter.Text
		
		My.Settings.ExcludeFileFilter = Engine.ExcludeFileFilter
		
		My.Settings.Save()
		
	End Sub
	
	Private Sub PauseAScan(sender As Object, e As EventArgs) Handles Button1.Click, Button4.Click, ToolStripMenuItem6.Click



		' sender is late-bound; the button's Tag text selects the action, and any other Tag does
		' nothing. This handler does not change the Tag itself.
		Dim state As Object  = sender.Tag

		If (state = "Pause Scan") Then

			Engine.PauseScan()

		ElseIf (state = "Resume Scan") Then

			Engine.ResumeScan()
			
		End If

	End Sub
	
	Private Sub btnScanFile_Click(sender As Object, e As EventArgs) Handles GoToIdentifyButton.Click, AddConstraintToolStripMenuItem.Click

		' Cleared first, so an earlier choice is not scanned again; a cancelled dialog scans nothing.
		dlgOpenFile.FileName = string.Empty

		If dlgOpenFile.ShowDialog() <> DialogResult.OK Then Return

		' Passes the chosen path to Engine; results come back through the FileInfected and
		' FileClean handlers.
		Engine.ScanFile(dlgOpenFile.FileName)

	End Sub
	
	''' <summary>
	''' Rebuilds the queue view from Engine's current queue, path only, without the change-type
	''' column that FileQueueUpdate adds.
	''' </summary>
	Private Sub btnListScanFileQue_Click(sender As Object, e As EventArgs) Handles Button15.Click
		
		lvwScanFileQueue.Items.Clear()
		
		For Each scanfile As String In Engine.FileScanQue
			
			lvwScanFileQueue.Items.Add(scanfile)
			
		Next
		
	End Sub
	
	Private Sub ListExceptionsBtn_Click(sender As Object, e As EventArgs) Handles Button38.Click
		
		lvwErrors.Items.Clear()

		' Only messages are shown; stack traces and inner exceptions are not.
		For Each collectedException As Exception In Engine.Exceptions.ToArray()
			
			lvwErrors.Items.Add(collectedException.Message)
			
		Next
		
	End Sub
	
	#End Region
	
	#Region "Time and Date Stuff"
	
	
	''' <summary>
	''' Measured from AppStartTime: a form created at 10:00 gives 7 minutes 30 seconds at 10:07:30.
	''' </summary>
	Public Function getDuration() As TimeSpan
		
		Return Now - AppStartTime
		
	End Function
	
	#End Region
	
	#Region "Exit Methods And Event Hadlers"
	
	
	Public  Sub ExitApplication()
		
		ExitReason = "Exiting by user command"

		Application.Exit
		
	End Sub
	
	Private Sub ExitApp(sender As object, e As EventArgs)
		
		ExitApplication
		
	End Sub
	
	
	#End Region
	
	#Region "StartMemoryScan"
	
	''' <summary>
	''' Records the stop time, adds one to the memory-scan count, resets the scan and pause buttons,
	''' saves detections if any exist, then stores the last-scan stats and labels.
	''' </summary>
	Private Sub onMemoryScanCompleted(filesScanCount As ULong) Handles Engine.MemoryScanCompleted
		
		Try
			
			ScanStopTime = Now
			
			My.Application.SetStat("CountTotalMem", My.Application.GetStat("CountTotalMem") + 1)
			
			lblScanMemCount.Text = MemoryScanCountLabelText & " : " & My.Application.GetStat("CountTotalMem").ToString
			
			btnPauseScan.Enabled = False
			
			
			' The Text is set twice and ScanButtonText wins, by default "Scan memory".
			btnStartScan.Tag = "Cancel Scan"
			
			btnStartScan.Text = "Scan Memory"
			
			btnStartScan.Text = ScanButtonText
			
			btnPauseScan.Tag = "Pause Scan"
			
			btnPauseScan.Text = "Pause Scan"
			
			btnPauseScan.Text = PauseScanButtonText
			
			btnPauseScan.Enabled = False
			
			If lvwDetectionList.Items.Count > 0 Then

				' A background thread, unlike the buzzer, so it does not hold the process open on
				' exit.
				Dim SaveDetectionsThread As New Thread(AddressOf SaveDetectedListView)
				SaveDetectionsThread.IsBackground = True
				
				SaveDetectionsThread.Start()
			End If
			
			My.Application.SetStat("totalScanStopTime", ScanStopTime)
			
			' DateDiff in minutes counts minute boundaries crossed: 10:00:59 to 10:01:01 gives 1.
			' The stored value is replaced each scan, not summed.
			My.Application.SetStat("CountTotalScanTime", DateDiff(DateInterval.Minute, ScanStartTime, ScanStopTime))
			
			' Replaced each scan with the latest count.
			My.Application.SetStat("CountTotalMemScanned", filesScanCount)
			
			lblLastScanTime.Text = LastScanTimeLabelText & ": " & ScanStopTime.ToString
			
			' TimeSpan.ToString gives hh:mm:ss plus fractional seconds, e.g. "00:03:07.1250000".
			lblLastScanDuration.Text = ScanDurationLabelText & " : " & (ScanStopTime - ScanStartTime).ToString
			
			lblLastScanFilesScanned.Text = PauseScanMenuItemText & " : " & filesScanCount
			
			Engine.UpdateProgress(ProgressBar1.Value + 1)

		Catch ex as Exception
			
			My.Application.WriteLogEntry(ex.Message, "Error", System.Diagnostics.EventLogEntryType.Error, "2061")

		End Try
		
		' Outside the Try, so the window repaints even when the updates above fail.
		Application.DoEvents()
		
	End Sub
	
	
	#End Region
	
	#Region "Application Language"
	
	
	
	Private Sub cboLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LanguageComboBox.SelectedIndexChanged
		
		
		' Index 0 passes an empty name, which CultureInfo maps to the invariant culture; indexes
		' beyond 2 change nothing.
		Select Case cboLanguage.SelectedIndex
				
			Case 0
				
				setLanguage(String.Empty)
				
			Case 1
				
				setLanguage("fa")
				
			Case 2
				
				setLanguage("ar")
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Reapplies each control's resource values by control name for the given culture. Only
	''' controls directly on the form and directly on TabControl1's pages are reached; deeper nested
	''' controls keep their text.
	''' </summary>
	Private Sub setLanguage(lang as string)

		For Each ctrl As Control In Me.Controls

			Dim resources As ComponentModel.ComponentResourceManager
			
			resources = New ComponentModel.ComponentResourceManager(GetType(MainForm))
			
			resources.ApplyResources(ctrl, ctrl.Name, new System.Globalization.CultureInfo(lang))
			
		Next
		
		For Each page as tabpage in TabControl1.TabPages
			
			For Each ctrl As Control In page.Controls
				
				Dim resources As ComponentModel.ComponentResourceManager
				
				resources = New ComponentModel.ComponentResourceManager(GetType(MainForm))
				
				resources.ApplyResources(ctrl, ctrl.Name, new System.Globalization.CultureInfo(lang))
				
			Next
			
		Next
		
	End Sub
	
	#End Region
	
	#Region "Check for updates"
	
	Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
		
		
		' For a network deployment CheckForUpdates does the work; otherwise it returns at once and
		' autoUpdater checks instead, so exactly one path runs.
		CheckForUpdates()
		
		If Not ApplicationDeployment.IsNetworkDeployed Then
			
			autoUpdater.CheckForUpdates()
		End If
		
	End Sub
	
	''' <summary>
	''' Does nothing unless the application is network-deployed. A failed check shows a message and
	''' returns before updateInfo is read.
	''' </summary>
	Private Sub CheckForUpdates()
		
		Dim updateInfo As UpdateCheckInfo = Nothing
		
		If ApplicationDeployment.IsNetworkDeployed Then
			
			Dim deployment As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
			
			Try
				updateInfo = deployment.CheckForDetailedUpdate()
			Catch downloadEx As DeploymentDownloadException
				MessageBox.Show("Could not check for a new version right now. " & downloadEx.Message)
				Return
			Catch invalidEx As InvalidOperationException
				MessageBox.Show("Updates cannot be checked for this installation. " & invalidEx.Message)
				Return
			End Try
			
			If updateInfo.UpdateAvailable Then
				
				Dim doUpdate As Boolean = True
				
				' A required update installs without asking; otherwise the user must press OK.
				If Not updateInfo.IsUpdateRequired Then
					Dim answer As System.Windows.Forms.DialogResult = MessageBox.Show("A newer version is available. Install it now?", "New Version", MessageBoxButtons.OKCancel)
					If System.Windows.Forms.DialogResult.OK <> answer Then
						doUpdate = False
					End If
				End If
				
				If doUpdate Then
					Try
						deployment.Update()
						MessageBox.Show("The new version has been installed. The application will now restart.")
						' The engine is shut down before the restart so the new instance starts
						' fresh.
						Engine.ShutDown()
						Application.Restart()
					Catch downloadEx As DeploymentDownloadException
						MessageBox.Show("The new version could not be installed. Please try again later.")
					End Try
				End If
				
			End If
			
		End If
		
	End Sub
	
	Private Sub CheckForUpdates_Click(sender As Object, e As EventArgs)
		
		CheckForUpdates()
		
	End Sub
	
	#End Region
	
	#Region "Quarantine Checked Changed"
	
	Private Sub quarantineCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
		
		' Compares the whole OS version string with the literal. When they differ the choice goes
		' to the stat store; otherwise it goes to user settings, saved at once. Either way the
		' engine flag follows the checkbox.
		If System.Environment.OSVersion.ToString <> "Windows 95" Then
			
			My.Application.SetStat("QuarantineInfectedFile", quarantineCheckbox.Checked)
			
		Else
			
			My.Settings.QuarantineInfectedFile = quarantineCheckbox.Checked
			
			My.Settings.Save()
			
		End If
		
		Engine.QuarantineInfection = quarantineCheckbox.Checked
		
	End Sub
	
	
	#End Region
	
	#Region "Download Update progesss"
	
	Private Sub DownloadUpdateProgress(sender As Object, e As DownloadEventArgs)
		
		' PercentDone must fall within the bar's Minimum and Maximum, or the Value setter throws.
		EngineUpdateProgressBar.Value = e.PercentDone
		
		Application.DoEvents()
		
	End Sub
	
	
	#End Region
	
	#Region "Update DB"
	
	
	''' <summary>
	''' Only writes its name to the console.
	''' </summary>
	Private Sub Checkupdebutton_RightClick(ByVal sender As Object, ByVal e As EventArgs)
		
		Console.WriteLine("Checkupdebutton_RightClick")
		
	End Sub

	''' <summary>
	''' A single click runs only the daily update and a double click runs only the main one;
	''' btnUpdateDB_Click runs both.
	''' </summary>
	Private Sub Checkupdebutton_Click(ByVal sender As Object, ByVal e As EventArgs)
		
		Engine.doDailyDBUpdate()
		
	End Sub
	
	Private Sub Checkupdebutton_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
		
		Engine.doMainDBUpdate()
		
	End Sub
	
	''' <summary>
	''' The daily update runs before the main one.
	''' </summary>
	Private Sub btnUpdateDB_Click(sender As Object, e As EventArgs)
		
		Engine.doDailyDBUpdate()
		
		Engine.doMainDBUpdate()
		
	End Sub
	
	#End Region
	
	#Region "Longpath name"
	
	Public Function GetLongPathName(ByVal strShort As String) As String
		' Returns the absolute path that FileInfo computes for the given string, resolved against
		' the current directory when relative.
		Return My.Computer.FileSystem.GetFileInfo(strShort).FullName
	End Function
	
	#End Region
	
#End Region
	
End Class
