Option Explicit On
Imports System.IO
Imports System.IO.Compression
Module Mod_UpdateFiles
	Public UpdateList() As FileUpdate_Struct

	Public ReadOnly Version_Color_Error As Color = Color.OrangeRed
	Public ReadOnly Version_Color_Older As Color = Color.Orange
	Public ReadOnly Version_Color_Equal As Color = Color.LightGreen
	Public ReadOnly Version_Color_Newer As Color = Color.Yellow
	Public ReadOnly Version_Color_Beta As Color = Color.Pink

	Public Structure FileUpdate_Struct
		Dim FileName As String         ' filename of the file
		Dim FileVersion As String      ' current version on local server
		Dim AvailableVersion As String ' version available on DWS diagram / web server
		Dim BetaVersion As String      ' same as available but for beta version
		Dim VersionStatus As VersionStatusEnum ' version status to be displayed
		Dim Folder As String           ' folder of the file
		Dim FileURL As String          ' URL to download the file
		Dim ProcessName As String      ' Process name (without extension)
		Dim UpdateMethod As String     ' Update mehtod (Copy, Update, start), to be moved into constants or enum
		Dim UpdateHint As String       ' Message hint for the update
		Dim Action As String           ' wording displayed on the main screen
		Dim DisplayColor As Color      ' back color of the displayed program on Main Form
		Dim VendorName As String       ' Vendor name whose software
	End Structure

	Public Enum VersionStatusEnum
		VersionError = 0
		NotInstalled = 1
		BetaNotInstalled = 2
		Upgrade = 3
		UpToDate = 4
		Downgrade = 5
		Report = 6
		BetaUpgrade = 7
		BetaUpToDate = 8
		BetaDowngrade = 9
		BetaReport = 10
	End Enum

	' Git versions ok (from stable) are names like this : program_name_a.b.c 
	' Git beta (from master) have same name as it is master branch 
	Private Function MakeUnixFilename(input As String) As String
		Dim Work As String

		Work = input.ToLower
		Work = Work.Replace(".", "_")
		Return (Work)
	End Function

	' append program to file update (shown on MainForm)
	' note : UpdateList is zero based !
	Public Function AddProgram(FilePath As String, FileVersion As String, AvailableVersion As String, betaversion As String,
	                           VersionStatus As VersionStatusEnum, FileURL As String, UpdateMethod As String, VendorName As String) As Boolean
		Dim index As Integer
		Dim FileFolder As String = Path.GetDirectoryName(FilePath)
		Dim FileName As String = Path.GetFileName(FilePath)
		Dim ProcessName = Path.GetFileNameWithoutExtension(FilePath)   ' process name must be the file name (Winlink_express.exe => Winlink_express)

		' if first, init table
		If UpdateList Is Nothing Then
			ReDim UpdateList(0)
			index = 0
		Else
			index = UBound(UpdateList) : index += 1
			ReDim Preserve UpdateList(index)
		End If

		With UpdateList(index)
			.FileName = FileName
			.Folder = FileFolder
			.FileVersion = FileVersion
			.AvailableVersion = AvailableVersion
			.BetaVersion = betaversion   ' same thing : to be merged in version field
			.VersionStatus = VersionStatus
			.ProcessName = ProcessName      ' for the upgrade diag
			.UpdateMethod = UpdateMethod
			.VendorName = VendorName
			' depending on the Versionstatus, take action
			Select Case .VersionStatus
				Case VersionStatusEnum.NotInstalled                 ' program not installed => install
					.FileVersion = "-"
					.DisplayColor = Version_Color_Older            ' orange display, program not installed
					.Action = "Install"
				Case VersionStatusEnum.BetaNotInstalled             ' beta program not installed => install
					.FileVersion = "-"
					.DisplayColor = Version_Color_Older            ' orange display, program not installed
					.Action = "BetaInstall"
				Case VersionStatusEnum.BetaUpgrade                  ' upgrade a beta version
					.DisplayColor = Version_Color_Beta
					.Action = "Upgrade to Beta"
				Case VersionStatusEnum.VersionError                 ' cannot grab version => orange red
					.DisplayColor = Version_Color_Error
					.Action = "Error"
				Case VersionStatusEnum.Upgrade                      ' upgrade => orange
					.DisplayColor = Version_Color_Older
					.Action = "Upgrade"
				Case VersionStatusEnum.UpToDate                     ' up to date => green
					.DisplayColor = Version_Color_Equal
					.Action = "Up to date"
				Case VersionStatusEnum.Report                       ' version greater than available => yellow
					.DisplayColor = Version_Color_Newer
					.Action = "Report"
				Case VersionStatusEnum.Downgrade, VersionStatusEnum.BetaDowngrade   ' downgrade => pink (should be unusual, may work only during development...)
					.DisplayColor = Version_Color_Beta
					.Action = "Downgrade"
				Case VersionStatusEnum.BetaUpToDate                 ' beta version up to date. display pink, no upgrade
					.DisplayColor = Version_Color_Beta
					.Action = "Up to date Beta"
				Case Else                                           ' unknown
					.DisplayColor = Version_Color_Error            ' orange red for display because unknown
					.Action = "Unknown"
			End Select
			' build proper url to download
			If UpdateMethod.ToLower = "updatezip" Then                  ' files stored in zip, reconstruct proper path
				' filename is reconstructed to name_version.zip format (name and version from UpdateList)
				If .Action.ToLower = "downgrade" Or .Action.ToLower = "upgrade" Or .Action.ToLower = "install" Then
					.FileURL = FileURL + MakeUnixFilename(ProcessName + "_" + AvailableVersion) + ".zip"
				Else
					.FileURL = FileURL + MakeUnixFilename(ProcessName + "_" + betaversion) + ".zip"
				End If
			Else
				.FileURL = FileURL + FileName               ' just filename for url method
			End If
		End With
	End Function

	' take .install action for program provided as parameter
	' in strProgram : Program filename
	' ret value : true : success, false : process error
	Public Function UpdateProgram(strProgram As String) As Boolean

		Dim i As Integer = -1                            ' array index in UpdateList  table
		Dim strFile As String                            ' full path file for change
		Dim boolVersionChanged As Boolean = False        ' true if version has been changed
		Dim Caption As String = ""
		Dim info As String = ""
		Dim FullArchivePath As String
		Dim TempFolder As String = strDWS_Root + "\temp"   ' temporary folder to download the file to be updated
		Dim strFileName, strFolder As String             ' values taken from the UpdateList

		Dim VendorMessage As String = ""
		Dim boolUpdate As Boolean                        ' for function results
		Dim UnknownWording As String = ""

		' search program in the table
		For n As Integer = 0 To UBound(UpdateList)
			If UpdateList(n).FileName = strProgram Then      ' if program found
				i = n                                        ' set index
				Exit For                                     ' exit For
			End If
		Next

		' if found, .install it
		If i >= 0 Then
			With UpdateList(i)
				' Set local variables
				strFileName = .FileName                      ' just filename
				strFolder = .Folder                          ' folder where is installed the program
				strFile = strFolder & Path.DirectorySeparatorChar & strFileName     ' filename is fullpath ("C:\test\abcd.123")
				' determine .install method
				Select Case .VersionStatus
					Case VersionStatusEnum.VersionError     ' skip downgrade version when none is set
					Case VersionStatusEnum.NotInstalled, VersionStatusEnum.BetaNotInstalled, VersionStatusEnum.Upgrade, VersionStatusEnum.Downgrade, VersionStatusEnum.BetaUpgrade, VersionStatusEnum.BetaDowngrade
						' only process install if there is an install
						Select Case .Action.ToLower
							Case "upgrade", "downgrade", "upgrade to beta", "install", "betainstall"
								' caption for messages
								Caption = cThisApp.Title & ", " & m_Lang.Translate_Text("TEXT0090", "", "", "")
								' Which wording ?
								If .Action.ToLower = "install" Or .Action.ToLower = "betainstall" Then
									info = m_Lang.Translate_Text("TEXT0102", .ProcessName, "", "")        ' message : ask for install
								End If
								If .Action.ToLower = "downgrade" Then
									info = m_Lang.Translate_Text("TEXT0101", .ProcessName, "", "")        ' message : downgrade
								End If
								If .Action.ToLower = "upgrade" Or .Action.ToLower = "upgrade to beta" Then
									info = m_Lang.Translate_Text("TEXT0091", .ProcessName, "", "")        ' message : update
								End If

								' by method used : update / copy / start
								Select Case .UpdateMethod.ToLower
									Case "updatezip"            ' .zip update method. will download to temp folder then archive
										If MessageBox.Show(info, Caption, MessageBoxButtons.OKCancel) = DialogResult.OK Then
											Frm_Main.Cursor = Cursors.WaitCursor        ' set the mouse into sandglass
											' . kill the app
											If Mod_General.Scan_programs_running() Then
												Mod_General.Stop_programs(True)   ' shut down all programs
											End If
											' .install
											boolUpdate = True                           ' init to true, check done after file copy
											' full path to archive
											If (.Action.ToLower = "upgrade" Or .Action.ToLower = "downgrade" Or .Action.ToLower = "install" Or .Action.ToLower = "betainstall") Then
												FullArchivePath = TempFolder & Path.DirectorySeparatorChar & MakeUnixFilename(.ProcessName + "_" + .AvailableVersion) + ".zip"
											Else ' upgrade to beta
												FullArchivePath = TempFolder & Path.DirectorySeparatorChar & MakeUnixFilename(.ProcessName + "_" + .BetaVersion) + ".zip"
											End If
											If My.Computer.Network.IsAvailable Then
												Try
													' .download file in the temp folder
													If Not Directory.Exists(TempFolder) Then
														Directory.CreateDirectory(TempFolder)
													End If
													Dim WC As System.Net.WebClient = New System.Net.WebClient()
													WC.DownloadFile(.FileURL, FullArchivePath)
												Catch ex2 As System.Net.HttpListenerException
													boolUpdate = False
												Catch ex As Exception
													MessageBox.Show(m_Lang.Translate_Text("TEXT0092", "", "", "") & ex.Message & vbNewLine & .FileURL,
													                m_Lang.Translate_Text("TEXT0094", "", "", "") & cThisApp.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
													boolUpdate = False
												End Try
												If boolUpdate Then                                              ' if update install is success
													If File.Exists(FullArchivePath) Then
														' .kill the app
														Proc_stop(.ProcessName, True)
														' .install by archive extract in Folder
														If Not Mod_UpdateFiles.UnzipArchive(UnknownWording, FullArchivePath, .Folder, .ProcessName) Then
															MsgBox(UnknownWording, vbOKOnly + vbCritical, cThisApp.Title)
															boolUpdate = False
														End If
													Else
														boolUpdate = False
													End If
													boolVersionChanged = True
												End If
											Else
												MessageBox.Show(m_Lang.Translate_Text("TEXT0093", "", "", ""),
												                m_Lang.Translate_Text("TEXT0094", "", "", "") & cThisApp.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
												boolUpdate = False
												cThisApp.InternetAvailable = False ' no Internet
											End If
											Frm_Main.Cursor = Cursors.Default           ' restore the mouse
										End If
									Case "update"
										If MessageBox.Show(info, Caption, MessageBoxButtons.OKCancel) = DialogResult.OK Then
											Frm_Main.Cursor = Cursors.WaitCursor        ' set the mouse into sandglass
											If Mod_General.Scan_programs_running() Then
												Mod_General.Stop_programs(True)   ' shut down all programs
											End If
											' .install
											boolUpdate = True                           ' init to true, check done after file copy
											If My.Computer.Network.IsAvailable Then
												Try
													Dim WC As System.Net.WebClient = New System.Net.WebClient()
													FullArchivePath = strFile + ".tmp"                          ' path to temporary file (file *.tmp)
													WC.DownloadFile(.FileURL, FullArchivePath)
													If File.Exists(FullArchivePath) Then
														Proc_stop(.ProcessName, True)             ' stop the current process before replace file
														If File.Exists(strFile) Then
															File.Delete(strFile)                  ' delete the previous file
														End If
														File.Move(FullArchivePath, strFile)
													End If
													boolVersionChanged = True
												Catch ex2 As System.Net.HttpListenerException
													boolUpdate = False                        ' if cannot download file, no update , reset boolUpdate
												Catch ex As Exception
													MessageBox.Show(m_Lang.Translate_Text("TEXT0092", "", "", "") & ex.Message,
													                m_Lang.Translate_Text("TEXT0094", "", "", "") & cThisApp.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
													boolUpdate = False
												End Try
											Else
												MessageBox.Show(m_Lang.Translate_Text("TEXT0093", "", "", ""),
												                m_Lang.Translate_Text("TEXT0094", "", "", "") & cThisApp.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
												boolUpdate = False
												cThisApp.InternetAvailable = False ' no Internet
											End If
											Frm_Main.Cursor = Cursors.Default           ' restore the mouse
										End If
									Case "start"                               ' update method = Start. The program updates itself
										Select Case .VendorName
											Case "aprsis"
												VendorMessage = m_Lang.Translate_Text("TEXT0099", "", "", "")
											Case "winlink"
												VendorMessage = m_Lang.Translate_Text("TEXT0095", "", "", "")
										End Select
										' display VendorMessage. Program will take care of upgrade by themselves (winlink for example)
										MessageBox.Show(VendorMessage, m_Lang.Translate_Text("TEXT0090", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
									Case "recopy"                               ' recopy from $DWS$\&PCS to $DWS$\&DWC
										MessageBox.Show(m_Lang.Translate_Text("TEXT0096", "", "", ""), m_Lang.Translate_Text("TEXT0090", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
								End Select                                  ' end of update method
						End Select                  ' end of .action method ( execute depending on upgrade / downgrade / install)
					Case VersionStatusEnum.Report
						MessageBox.Show(m_Lang.Translate_Text("TEXT0097", cThisApp.SupportTeam, "", ""), m_Lang.Translate_Text("TEXT0090", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Case VersionStatusEnum.BetaUpToDate
						MessageBox.Show(m_Lang.Translate_Text("TEXT0098", "", "", ""), m_Lang.Translate_Text("TEXT0090", "", "", ""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				End Select                                        ' end of update type ( upgrade / downgrade / install)
			End With
			If boolVersionChanged Then                       ' update done ?
				' update programs state
				CheckItemsFromCheckFile()
				' update info on DWS Diagram.
				Mod_WebSendInfo.StartWebSendThread()
				' refresh && change menu strip accordingly
				Frm_Main.SetColorMenuStrip()
				' refresh Main.Form
				Mod_General.Fill_ProgramInfo_Tab()
			End If
		Else
			' program not found. Did not occur.
		End If
		Return boolUpdate
	End Function

	' Un-archive the Archive in extractpath (for interface)
	Public Function UnzipArchive(ByRef reason As String, zipPath As String, extractPath As String, programName As String) As Boolean
		Dim Folder As String
		Dim FullPath As String
		Dim boolReturn As Boolean = True
		reason = ""                                                  ' reset by default message is empty when no error on return

		' Check if the extract folder exists. If not create it
		If Not Directory.Exists(extractPath) Then My.Computer.FileSystem.CreateDirectory(extractPath)

		Dim Archive As ZipArchive
		Try
			Archive = ZipFile.OpenRead(zipPath)
		Catch ex As Exception
			reason = m_Lang.Translate_Text("Update Could not extract zipfile", zipPath, ex.Message, "")
			boolReturn = False
			Return (boolReturn)
		End Try
		For Each entry In Archive.Entries
			' check if entry is a folder
			If entry.Name = "" Then                               ' folders names so far don't appear in the .name property of a zipentry
				Folder = extractPath & Path.DirectorySeparatorChar & entry.FullName       ' Folder path from archive
				If Not IsInsideFolder(extractPath, Folder) Then
					reason = "Could not create folder " & Folder & vbNewLine & "reason : path is outside " & extractPath
					boolReturn = False
					Continue For
				End If
				Try
					My.Computer.FileSystem.CreateDirectory(Folder)    ' Try to create the folder if it does not exists
				Catch ex As Exception
					reason = "Could not create folder " & Folder & vbNewLine & "reason : " & ex.Message
					boolReturn = False
				End Try
			Else                                              ' if File
				'Check if file exists. If yes, delete it (if upgrade) to be sure file will be copied...
				FullPath = extractPath & Path.DirectorySeparatorChar & entry.FullName     ' File path from archive
				If Not IsInsideFolder(extractPath, FullPath) Then
					reason = "Could not extract to file " & FullPath & vbNewLine & "reason : path is outside " & extractPath
					boolReturn = False
					Continue For
				End If
				If File.Exists(FullPath) Then
					' no matter if older or newer, version is set by the archive zip name itself ! Overcopy if file exists
					Try
						File.Delete(FullPath)
					Catch ex As Exception
						reason = "Could not delete previous file  " & FullPath & vbNewLine & "reason : " & ex.Message
						boolReturn = False
						GoTo endloop                              ' can't go further...
					End Try
				End If
				' now the file does not exists or has been deleted, check if directory exists
				Folder = extractPath & Path.DirectorySeparatorChar & Path.GetDirectoryName(entry.FullName)
				If Not Directory.Exists(Folder) Then
					My.Computer.FileSystem.CreateDirectory(Folder)
				End If
				'Extract file to dir

				Dim FullExtractfilepath As String
				FullExtractfilepath = extractPath & Path.DirectorySeparatorChar & entry.FullName
				Try
					' Extract the file 
					entry.ExtractToFile(FullExtractfilepath)            ' extraction itself
					' older update for winlink uses .dll files when updating
					' and uses regsvr32 command in its updating script.
					' Newer versions of winlink use '.ini' file for configuration and don't need regsvr32 anymore

					' check current file extension.
					Dim ThisFile As New System.IO.FileInfo(FullExtractfilepath)     ' load ext as possible val is .DLL or .OCX
					If ThisFile.Extension.ToUpper() = ".OCX" Or ThisFile.Extension.ToUpper() = ".DLL" Then
						' no registration needed
					End If
					' aprs update has dll too but don't need register

				Catch ex As Exception
					reason = "Could not extract to file " & FullExtractfilepath & vbNewLine & "reason : " & ex.Message
					boolReturn = False
				End Try
			End If
		Next
endloop:
		Archive.Dispose()
		Return (boolReturn)                             ' return sucess or failure
	End Function

	' true when candidatePath resolves to basePath itself or a location below it
	Private Function IsInsideFolder(basePath As String, candidatePath As String) As Boolean
		Try
			Dim baseFull As String = Path.GetFullPath(basePath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
			Dim candidateFull As String = Path.GetFullPath(candidatePath)
			If String.Equals(candidateFull.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar), baseFull, StringComparison.OrdinalIgnoreCase) Then
				Return True
			End If
			Return candidateFull.StartsWith(baseFull & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
		Catch ex As Exception
			Return False
		End Try
	End Function

	' update winlink when OCX file has been changed in the archive
	' workingDir : working directory for the application to register ocx
	' OCXFilename : filename to be registered with regsvr32
	Public Sub RegisterOCX(WorkingDir As String, OCXFilename As String)
		Dim Args As String
		Dim p As Process = New Process()

		' Wrap the argument in quotes
		Args = String.Format("""{0}""", OCXFilename)

		p.StartInfo.FileName = "C:\Windows\system32\regsvr32.exe"
		p.StartInfo.UseShellExecute = True
		p.StartInfo.Arguments = Args
		p.StartInfo.WorkingDirectory = WorkingDir
		p.Start()
	End Sub

	'----------------
	'startprocess   
	'   strProgramName : Full path of the file
	'   strworkDir : Working directory
	'   Arguments : possibles lines arguments
	' starts any kind of programs, console or not...
	' If arguments are provided to a console app they must match exactly its parameters... 
	' ex : subst.exe H: C:\test is OK as well as subst H: /D+

	Public Sub Proc_start(strProgramName As String, strWorkDir As String, Optional Arguments As String = "")
		Dim Prg As New Process
		Try
			'start process
			With Prg
				.StartInfo.UseShellExecute = True
				.StartInfo.FileName = strProgramName
				.StartInfo.CreateNoWindow = False
				.StartInfo.WorkingDirectory = strWorkDir
				.StartInfo.Arguments = Arguments
				.Start()
			End With
		Catch ex As Exception
			MsgBox("Error message : " & ex.Message, MsgBoxStyle.Critical, "Error starting the process")
		End Try
	End Sub


	' kill a process
	''' <summary>
	''' Stop running processes
	''' </summary>
	''' <param name="strProcessName">Process name</param>
	''' <param name="ByForce">True for Kill, false For closemainwindow</param>
	''' <returns> -1 process not stopped, 1 process stopped, 2 need action</returns>
	Public Function Proc_stop(strProcessName As String, ByForce As Boolean) As Integer
		Dim infotext, caption As String
		Dim MaxLoop As Integer = 0
		Dim MaxTry As Integer = 5
		Proc_stop = -1
		Try
			For Each GetProcess As Process In Process.GetProcessesByName(strProcessName)
				MaxLoop = 0
				GetProcess.CloseMainWindow()
				Wait(1000)
				' loop until all processes are stopped
				Do Until GetProcess.HasExited Or GetProcess Is Nothing
					If ByForce = False Then
						caption = cThisApp.Title & ", " & m_Lang.Translate_Text("Can not close app", strProcessName, "", "")
						infotext = m_Lang.Translate_Text("Please switch to app", strProcessName, "", "")
						If MsgBox(infotext, vbInformation, caption) = MsgBoxResult.Ok Then
							GetProcess.CloseMainWindow()
							Wait(1000)
						End If
					Else
						Wait(1000)
						MaxLoop += 1
						If MaxLoop >= MaxTry Then
							Proc_stop = 2         ' process not stopped, user action required
							If GetProcess.HasExited Then Continue For
							GetProcess.Kill()
							Continue For
						End If
					End If
				Loop
				If Proc_stop <> 2 Then Proc_stop = 1           ' done
			Next
		Catch ex As Exception        ' stop failed
			Proc_stop = -1
		End Try
	End Function

	' check if programs are running
	Public Function Proc_running(strProcessName As String) As Boolean
		Dim boolReturn As Boolean = True
		' check if the process is running
		If Process.GetProcessesByName(strProcessName).Length > 0 Then
			boolReturn = True
		Else
			boolReturn = False
		End If
		Return boolReturn
	End Function

	Public Sub Wait(ByVal MilliSeconds As Integer)  ' can be replaced with sleep, but does not allow prg exit // on time
		Dim stopwatch As New Stopwatch()
		stopwatch.Start()
		While stopwatch.ElapsedMilliseconds < MilliSeconds
			Application.DoEvents()
		End While
		stopwatch.Stop()
	End Sub

	' Produce a global status summary against modules displayed on the interface
	' Called when connected to DWS Network and Update was done.
	' 1 or more update => red
	' there is at least a version that can be downgraded => blue
	' if everything is up to date, green.
	Public Function ProgramStatusSummary() As String
		Dim summary As String = ""
		Dim TotalFileCount As Integer = 0
		Dim UpgradeFileCount As Integer = 0
		Dim UpgradableBetaFileCount As Integer = 0
		Dim ReportNewCount As Integer = 0
		Dim UpToDateCount As Integer = 0
		Dim BetaInstalledCount As Integer = 0
		Dim DowngradeFileCount As Integer = 0
		Dim BetaNewCount As Integer = 0
		If UpdateList Is Nothing Then
			summary = ""
		Else
			TotalFileCount = UBound(UpdateList)   ' can be zero if only one file
			summary = m_Lang.Translate_Text("There are n programs", (TotalFileCount + 1), "", "")   ' if zero : only one file found, otherwise there are more...
			For I = 0 To TotalFileCount
				Select Case UpdateList(I).VersionStatus
					Case VersionStatusEnum.VersionError                   ' VersionEnum 0      Skip unknown
					Case VersionStatusEnum.NotInstalled                   ' VersionEnum 1      Skip not installed 
					Case VersionStatusEnum.BetaNotInstalled               ' VersionEnum 2      Skip beta
					Case VersionStatusEnum.BetaUpgrade                    ' VersionEnum 7      Add 1
						UpgradableBetaFileCount += 1
					Case VersionStatusEnum.Upgrade                        ' versionEnum 3      Add 1
						UpgradeFileCount += 1
					Case VersionStatusEnum.UpToDate                       ' VersionEnum 4      Add 1
						UpToDateCount += 1
					Case VersionStatusEnum.Report, VersionStatusEnum.BetaReport ' VersionEnum 6 and 10 Add 1
						ReportNewCount += 1
						BetaNewCount += 1
					Case VersionStatusEnum.BetaUpToDate                   ' VersionEnum 8      Add 1
						BetaInstalledCount += 1
					Case VersionStatusEnum.Downgrade                      ' VersionEnum 5      Add 1
						DowngradeFileCount += 1
				End Select
			Next
			If UpgradeFileCount > 0 Then summary += ", " & m_Lang.Translate_Text("n programs need to be updated", UpgradeFileCount, "", "")
			If UpgradableBetaFileCount > 0 Then summary += ", " & m_Lang.Translate_Text("n beta programs can be updated", UpgradableBetaFileCount, "", "")
			If BetaInstalledCount > 0 Then summary += ", " & m_Lang.Translate_Text("there are n beta programs installed", BetaInstalledCount, "", "")
			If DowngradeFileCount > 0 Then summary += ", " & m_Lang.Translate_Text("n beta programs can be downgraded", DowngradeFileCount, "", "")
			If BetaNewCount > 0 Then summary += ", " & m_Lang.Translate_Text("please report any new program", BetaNewCount, "", "")
			If UpToDateCount = (TotalFileCount + 1) Then summary += ", " & m_Lang.Translate_Text("all versions are up to date", "", "", "")
		End If

		Return (summary)
	End Function


End Module
