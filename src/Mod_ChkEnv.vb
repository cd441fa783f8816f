' Runs an environment check of the DWS software installation and shows the outcome on
' Frm_CheckEnv. DoCheckAll first looks for an update of this program through ClsUpdate.
' CheckItemsFromCheckFile then refreshes a semicolon-separated check file, resolves the install
' root into strDWS_Root, and runs each row as a folder, file, registry, program-version, OS, .NET
' or extra-program check; interactive runs then measure old temporary files. Every result passes
' through Logger, which colours the line, appends it to strCheckLogAll, counts errors and
' warnings, and keeps the worst CheckStatus in TheCheckStatus. DisplayStatus turns that worst
' status into the button, timer and log-file outcome, while VersionCheck, the registry readers and
' the hosts-file and DNS helpers serve the row checks.
Imports System.IO
Imports System.IO.Compression
Imports System.Management

Module Mod_ChkEnv
    ''' <summary>
    ''' Holds the data of one Program or Program If Exists row of the check file. Only one instance
    ''' exists, the module field Program, and it is refilled row by row, so any field a branch does
    ''' not assign keeps the previous row's value; UpdateHint, for one, is set only by Program rows.
    ''' </summary>
    Public Structure Application_Struct
        Dim FullAppPath As String
        Dim FileExists As Boolean
        Dim Filename As String
        Dim Folder As String
        Dim blnUpToDate As Boolean
        Dim blnInstalledIsNewer As Boolean
        Dim InstalledVersion As String
        Dim ReleasedVersion As String
        ''' <summary>
        ''' Starts as ReleasedVersion and is replaced by BetaVersion only in the beta branch of the
        ''' "ph3j" vendor case; it is the reference VersionCheck compares the installed version
        ''' against.
        ''' </summary>
        Dim RequiredVersion As String
        Dim userselectedbetaoption As Boolean
        Dim BetaAvailable As Boolean
        Dim BetaVersion As String
        Dim BasicModeDWC As String
        Dim UpdateMethod As String
        Dim UpdateHint As String
        Dim VendorName As String
        Dim VendorDownloadPath As String
        Dim VendorBetaOptionSelected As Boolean

    End Structure

    ''' <summary>
    ''' The numeric order matters: Logger keeps the largest value seen in TheCheckStatus, so Red
    ''' outranks Amber, Amber outranks Beta and Beta outranks Green, and DisplayStatus branches on
    ''' that worst value.
    ''' </summary>
    Public Enum CheckStatus
        Unknown = 0
        Green = 1
        Beta = 2
        Amber = 3
        Red = 4
    End Enum

    ''' <summary>
    ''' The check status under the names the usage report uses, one letter each.
    ''' </summary>
    Public Enum RC
        ''' <summary>
        ''' Each member takes its number from CheckStatus, so CU_OK equals 1 (Green) and
        ''' CU_Not_Initialise equals 4 (Red); converting between the two enums keeps the value.
        ''' </summary>
        CU_INI_File_Not_Exist = CheckStatus.Unknown
        CU_OK = CheckStatus.Green
        CU_DLLError = CheckStatus.Beta
        CU_Abondoned = CheckStatus.Amber
        CU_Not_Initialise = CheckStatus.Red
    End Enum

    ''' <summary>
    ''' One search entry for the temporary-file scan: Directory is the folder WalkTree starts from,
    ''' and Extension is the wildcard passed to DirectoryInfo.GetFiles, such as "*.log".
    ''' </summary>
    Public Structure TMPFile_Struct
        Dim Directory As String
        Dim Extension As String
    End Structure

    ''' <summary>
    ''' Counts of red and amber lines written by Logger. CheckItemsFromCheckFile zeroes both, and
    ''' DisplayStatus puts them in the button text and the summary lines.
    ''' </summary>
    Private intErrors As Integer
    Private intWarnings As Integer
    ''' <summary>
    ''' The check-file name and the two places it lives. strOrigCheckFile sits next to the
    ''' executable and only seeds the working copy. strLocalCheckFile in the app data folder is the
    ''' copy GetCheckFile replaces and the check loop reads.
    ''' </summary>
    Private strCheckFileName As String
    Private ReadOnly strCheckFileWebURL As String
    Private strCheckFileLocalFolder As String
    Private strOrigCheckFile As String
    Private strLocalCheckFile As String
    Private blnFileExists As Boolean

    Public Program As Application_Struct
    ''' <summary>
    ''' The worst indicator logged so far, on the CheckStatus scale. CheckItemsFromCheckFile sets it
    ''' to -1, so the first Logger call always takes over its value.
    ''' </summary>
    Public TheCheckStatus As Integer
    ''' <summary>
    ''' MustUpdateDWS and the two version strings below are written only by the catch-all branch of
    ''' a DWS Version row. CheckItemsFromCheckFile clears MustUpdateDWS at its start but leaves the
    ''' strings as they were.
    ''' </summary>
    Public MustUpdateDWS As Boolean
    Public DWSInstalledVersion As String
    Public DWSAvailableVersion As String
    ''' <summary>
    ''' Set as a side effect of every IPEtcHost call; ChkHostname reads it in its offline branch to
    ''' decide whether a missing hosts entry deserves an info line.
    ''' </summary>
    Public blnHostsFilePresent As Boolean


    ''' <summary>
    ''' A running copy of every text Logger appends to the result box, prefixes included. DoCheckAll
    ''' clears it, and DisplayStatus writes it to the DWC_EnvironmentCheck log.
    ''' </summary>
    Public strCheckLogAll As String
    Private strCheckLogError As String
    ''' <summary>
    ''' True by default: most checks then log only their failures, and Logger leaves green and beta
    ''' lines without the translated status prefix.
    ''' </summary>
    Public blnShowOnlyErrors As Boolean = True
    ''' <summary>
    ''' Set by DisplayStatus: True for a Green or Beta result and False for Amber or Red.
    ''' </summary>
    Public blnEnvironmentCheck As Boolean = True
    ''' <summary>
    ''' Cleared by ChkHostname when the internet DNS answer differs from the expected address;
    ''' nothing in this module sets it back to True.
    ''' </summary>
    Private blnGlobalDNSCheck As Boolean = True
    ''' <summary>
    ''' Install root, filled by CheckDWSRoot from the registry or from the default drive and folder.
    ''' SubstituteRealRootDir, BuildTMPFileList, ChkInstallRoot and the uninstaller lookup all
    ''' depend on it being set first.
    ''' </summary>
    Public strDWS_Root As String
    ''' <summary>
    ''' A zero-based list built by BuildTMPFileList and walked by CheckTempFiles.
    ''' </summary>
    Public TMPFiles() As TMPFile_Struct

    ''' <summary>
    ''' Returns True when the stored LastCheckedTempFiles stamp is more than 604800 seconds older
    ''' than the current stamp. A missing key reads as 0, so it always gives True.
    ''' </summary>
    Public Function NeedToCheckTempFiles() As Boolean
        Dim RetVal As Boolean
        Dim myini As IniFile
        Dim intage As Long
        Dim intlastcheck As Long
        myini = New IniFile(cThisApp.IniFilePath)

        ' Seconds from 1 January 1970 to now, both in local time; SetLastCheckedTempFiles computes
        ' the same figure, so the two stamps are comparable.
        intage = DateDiff("s", CDate("1/1/1970"), Now)
        intlastcheck = myini.GetInteger("Settings", "LastCheckedTempFiles", 0)

        ' Example: now = 1,700,000,000 and stored = 1,699,500,000 give a threshold of
        ' 1,699,395,200. The stored value is above it, so the result is False; a stored value
        ' exactly at the threshold also gives False.
        If intlastcheck < intage - 604800 Then
            RetVal = True
        Else
            RetVal = False
        End If
        NeedToCheckTempFiles = RetVal
    End Function

    ''' <summary>
    ''' Stores the current stamp under Settings/LastCheckedTempFiles, which restarts the interval
    ''' NeedToCheckTempFiles measures. The value is written as an Integer to match the GetInteger
    ''' read.
    ''' </summary>
    Public Sub SetLastCheckedTempFiles()
        Dim myini As IniFile
        Dim intage As Long
        myini = New IniFile(cThisApp.IniFilePath)
        intage = DateDiff("s", CDate("1/1/1970"), Now)
        myini.WriteInteger("Settings", "LastCheckedTempFiles", CInt(intage))
    End Sub

    ''' <summary>
    ''' Runs the complete check on Frm_CheckEnv. It clears the result box and the logs, checks for
    ''' an update of this program, runs the check-file items, and adds the temporary-file scan only
    ''' when Interactive is True. The Continue button stays disabled and shows dashes until every
    ''' step has returned.
    ''' </summary>
    Public Sub DoCheckAll(Interactive As Boolean)
        Frm_CheckEnv.Show()
        Frm_CheckEnv.ToolStripProgressBarCheckfile.Value = 0
        Frm_CheckEnv.ToolStripProgressBarCheckfile.Visible = True

        Frm_CheckEnv.RtbCheckResults.Clear()
        Frm_CheckEnv.RtbCheckResults.BackColor = Status_Color_Background
        Frm_CheckEnv.Cursor = Cursors.WaitCursor
        Frm_CheckEnv.BtnCheckEnvContinue.Enabled = False
        Frm_CheckEnv.BtnCheckEnvContinue.Text = "-----"
        Frm_CheckEnv.ToolStripProgressBarCheckfile.Minimum = 0
        ' A provisional scale of 10, with the value set to 1 after the update check;
        ' CheckItemsFromCheckFile then rescales the bar to the number of check-file lines.
        Frm_CheckEnv.ToolStripProgressBarCheckfile.Maximum = 10

        ' Both logs start empty on every run, so the log file DisplayStatus writes covers this run
        ' only.
        strCheckLogAll = ""
        strCheckLogError = ""
        'Check DWC Version
        CheckDWCVersion()
        Frm_CheckEnv.ToolStripProgressBarCheckfile.Value = 1
        CheckItemsFromCheckFile()
        Frm_CheckEnv.Cursor = Cursors.Default
        ' Only an interactive run measures old temporary files. That step logs header and info
        ' lines, which count as Green and so cannot make the result worse.
        If Interactive Then
            CheckTempFiles()
        End If
        Frm_CheckEnv.BtnCheckEnvContinue.Enabled = True
        Frm_CheckEnv.BtnCheckEnvContinue.Focus()
    End Sub

    Public Sub Logger(ByVal Severity As String, ByVal strLog As String)

        Dim intIndicator As Integer
        With Frm_CheckEnv.RtbCheckResults

            Select Case Severity

                ' Red and amber lines count toward the totals DisplayStatus reports and always get
                ' the translated prefix, whatever blnShowOnlyErrors says.
                Case "R" 'RED
                    intIndicator = CheckStatus.Red
                    intErrors = intErrors + 1
                    .SelectionBackColor = Status_Color_Red
                    strLog = m_Lang.Translate_Text("TEXT0000", "", "", "") & " " & strLog

                Case "A" 'AMBER
                    intIndicator = CheckStatus.Amber
                    intWarnings = intWarnings + 1
                    .SelectionBackColor = Status_Color_Amber
                    strLog = m_Lang.Translate_Text("TEXT0001", "", "", "") & " " & strLog

                ' Green lines get a prefix only in show-all mode; with blnShowOnlyErrors set, the
                ' text is appended bare.
                Case "G" 'GREEN
                    intIndicator = CheckStatus.Green
                    .SelectionBackColor = Status_Color_Green
                    If Not blnShowOnlyErrors Then
                        strLog = m_Lang.Translate_Text("TEXT0002", "", "", "") & " " & strLog
                    End If
                Case "H" 'HEADER
                    intIndicator = CheckStatus.Green
                    .SelectionBackColor = Status_Color_Header
                    ' Headers start on a new line and end in " : ", so the result text logged next
                    ' continues on the same line; headers count as Green.
                    strLog = vbCrLf & strLog & " : "

                Case "I" 'INFO
                    ' Info lines carry no prefix and count as Green, so an info line can never
                    ' make the result worse than Green.
                    intIndicator = CheckStatus.Green
                    .SelectionBackColor = Status_Color_Information
                Case "B" 'BETA
                    intIndicator = CheckStatus.Beta
                    .SelectionBackColor = Status_Color_Beta
                    If Not blnShowOnlyErrors Then
                        strLog = m_Lang.Translate_Text("TEXT0002", "", "", "") & ": " & strLog
                    End If
                Case Else
                    intIndicator = CheckStatus.Unknown
                    .SelectionBackColor = Status_Color_Unknown
            End Select

            ' No line break is added here, so callers put their own vbCrLf where a new line is
            ' wanted; the log string gets exactly the same text as the box.
            .AppendText(strLog)
            .Refresh()

            'add to logfile ALL 
            strCheckLogAll = strCheckLogAll & strLog
        End With

        ' Keeps the maximum. Example: logging G, then A, then B gives 1, then 3, then stays 3,
        ' because Beta (2) is lower than Amber (3).
        If intIndicator >= TheCheckStatus Then
            TheCheckStatus = intIndicator
        End If


        ' Pumps pending window messages so the new text and the progress bar become visible while
        ' the check is still running.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Checks for a newer version of this program and processes it inline. It gives up with an info
    ''' line when the ping test fails, waits for a running "installer" process to disappear, then
    ''' asks ClsUpdate about the release channel. If an update is found it is processed and the
    ''' application ends; otherwise the beta channel is tried when cThisApp.UpdateBeta is set.
    ''' </summary>
    Public Sub CheckDWCVersion()
        Dim cupdate As ClsUpdate
        Dim Started As Integer

        Dim installerprocesses() As Process

        ' Status strip text: the version string from Get_DWSVersion followed by the application
        ' title.
        Frm_CheckEnv.ToolStripVersionText.Text = Get_DWSVersion() & ", " & cThisApp.Title


        Logger("H", m_Lang.Translate_Text("Checking for a DWC update, please wait", "", "", ""))

        ' InternetAvailable pings the test host and also updates cThisApp.InternetAvailable, which
        ' GetCheckFile later relies on.
        If Not InternetAvailable() Then
            Logger("I", vbCrLf & m_Lang.Translate_Text("Error during check for DWC update", "Internet is not available", "", ""))
            Exit Sub
        End If


        cupdate = NewUpdater()
        cupdate.AppPath = Application.ExecutablePath

        'first check whether we did install something
        'and wait until done
        'do this by waiting until installer.exe is gone
        Started = 0
        ' Started is tested before each wait and grows by one after it, so the message appears
        ' after 31 calls to Wait(500) with the process still present. At that point the update
        ' check is skipped entirely.
        installerprocesses = Process.GetProcessesByName("installer")
        While installerprocesses.Count > 0
            If Started > 30 Then
                MsgBox("waited too long for installer process to stop", MsgBoxStyle.Critical, cThisApp.Title & " waiting for installer to stop")
                Exit Sub
            End If
            Wait(500)
            Started = Started + 1
            installerprocesses = Process.GetProcessesByName("installer")
        End While

        With cupdate
            ' The release channel is queried first. The same updater object is re-pointed at the
            ' beta URL further down, so the order of these assignments decides which channel each
            ' IsUpdateAvailable call queries.
            .DownloadURL = AppDefaults.UPDATER_DOWNLOAD
            If .IsUpdateAvailable() Then
                'there is an update so inform/ask for confirmation

                Logger("A", m_Lang.Translate_Text("TEXT0171", "", "", ""))

                ' ProcessInline runs the update step; its outcome is read back through
                ' SanityCheck, UpdateState and ErrorMessage below.
                .ProcessInline()

                If Not .SanityCheck Then
                    Dim temp As String
                    temp = .ErrorMessage
                    ' Known error texts are swapped for translated messages: "(403)" or "(404)" in
                    ' a download error, and "Path not found" or "Could not start" in an install
                    ' error. For "Could not start" the original text is passed into the
                    ' translation; any other text is shown unchanged.
                    Select Case (.UpdateState)
                        Case UpdateStates.ErrorDuringDownload
                            If temp.Contains("(403)") Then
                                temp = m_Lang.Translate_Text("TEXT0250", "", "", "")
                            End If
                            If temp.Contains("(404)") Then
                                temp = m_Lang.Translate_Text("TEXT0251", "", "", "")
                            End If
                        Case UpdateStates.ErrorDuringInstall
                            If temp.Contains("Path not found") Then
                                temp = m_Lang.Translate_Text("TEXT0252", "", "", "")
                            End If
                            If temp.Contains("Could not start") Then
                                temp = m_Lang.Translate_Text("TEXT0253", temp, "", "")
                            End If
                    End Select
                    ' After this message, or directly when SanityCheck passed, the End statement
                    ' below stops the whole application, so no later step of DoCheckAll runs once
                    ' an update was found.
                    MsgBox(temp, MsgBoxStyle.OkOnly, cThisApp.Title & ", Installing update")
                End If
                End
            Else
                ' No update was reported; SanityCheck separates a clean "nothing new" answer from
                ' a failed query.
                If Not .SanityCheck Then
                    'something went wrong, and we don't know if there is an update
                    'so alert the user just in case
                    If Not My.Computer.Network.IsAvailable Then
                        ' The message depends on My.Computer.Network.IsAvailable at this moment,
                        ' not on the earlier ping. Both branches log as info, so a failed query
                        ' never raises the status above Green.
                        Logger("I", vbCrLf & m_Lang.Translate_Text("Error during check for DWC update", "Internet is not available", "", ""))
                    Else
                        Logger("I", vbCrLf & m_Lang.Translate_Text("Error during check for DWC update", cupdate.ErrorMessage, "", ""))
                    End If
                Else
                    'something went ok, and there no update present
                    'so log this, but don't bother the user.
                    Logger("G", m_Lang.Translate_Text("TEXT0173", "", "", ""))
                    ' The beta channel is queried only after the release channel answered cleanly
                    ' with no update, and only when UpdateBeta is set. Unlike the release branch,
                    ' a beta update is processed without ending the application.
                    If cThisApp.UpdateBeta Then
                        Logger("H", m_Lang.Translate_Text("TEXT0175", "", "", ""))
                        .DownloadURL = AppDefaults.UPDATER_DOWNLOAD_BETA
                        If .IsUpdateAvailable Then
                            .ProcessInline()
                            Logger("G", m_Lang.Translate_Text("TEXT0176", "", "", ""))
                        Else
                            If Not .SanityCheck Then
                                Logger("I", m_Lang.Translate_Text("TEXT0177", "", "", ""))
                            Else
                                Logger("G", m_Lang.Translate_Text("TEXT0173", "", "", ""))
                            End If
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Resets the counters and status, locates the DWS root, refreshes the check file and then runs
    ''' each line of it as one check. Lines are semicolon-separated: field 0 is the item type, field
    ''' 1 usually the severity letter for failures, and field 2 usually a path that may start with
    ''' the default root. The meaning of further fields depends on the type.
    ''' </summary>
    Public Sub CheckItemsFromCheckFile()
        Dim strText As String
        Dim arrText() As String
        Dim strItemType As String
        Dim strItemParam1 As String
        Dim strItemParam2 As String
        Dim strItemParam5 As String
        Dim strSeparator As String
        Dim strComment As String

        ' The reset happens after CheckDWCVersion has logged, so only lines logged from here on
        ' count toward the errors, warnings and status that DisplayStatus reports.
        MustUpdateDWS = False

        intErrors = 0
        intWarnings = 0
        TheCheckStatus = -1

        strSeparator = ";"
        strComment = "#"

        Logger("H", m_Lang.Translate_Text("TEXT0015", cThisApp.Title, Date.Now, ""))

        'First, we need to know where we should look.  Use the registry, luke
        If Not CheckDWSRoot() Then
            ' Without a root folder nothing can be checked: the user is told, the download page is
            ' offered through InstallDWSSoftware, and the End below stops the application.
            MsgBox("Unable to determine DWS folder, DWS Winlink software is not installed", MsgBoxStyle.Critical, cThisApp.Title + " Error")
            InstallDWSSoftware()
            End
        End If

        Dim strOtherRootFolders As String = ""
        ' This only warns; the check goes on with strDWS_Root as found. The message names one
        ' drive, because CheckMultipleDWSRootFolders returns at its first hit.
        If CheckMultipleDWSRootFolders(strOtherRootFolders) Then
            MsgBox("Multiple DWS root folder found " & strOtherRootFolders & vbCrLf + " please remove them", MsgBoxStyle.Critical, cThisApp.Title + " Error")
        End If

        Logger("H", m_Lang.Translate_Text("TEXT0016", "", "", ""))

        Frm_CheckEnv.Cursor = Cursors.WaitCursor
        Frm_CheckEnv.RtbCheckResults.Cursor = Cursors.WaitCursor
        ' The working copy lives in the app data folder; the copy next to the executable only
        ' seeds it when the working copy is missing.
        strCheckFileLocalFolder = cThisApp.AppDataPath
        strCheckFileName = AppDefaults.DWS_CHECK_ITEMFILE

        strOrigCheckFile = Application.StartupPath & System.IO.Path.DirectorySeparatorChar & strCheckFileName
        strLocalCheckFile = strCheckFileLocalFolder & System.IO.Path.DirectorySeparatorChar & strCheckFileName

        'Checking Kisscodes.txt
        If ReadKisscodesTXT() Then
            ' A found Kisscodes.txt is shown only in show-all mode; a missing file always logs
            ' red.
            If Not blnShowOnlyErrors Then
                Logger("H", "Check Kisscodes")
                Logger("G", "")
            End If
        Else
            Logger("H", "Check Kisscodes")
            Logger("R", "Kisscodes.txt not found")

        End If

        'get new checkfileitems download
        If GetCheckFile(AppDefaults.DWS_CHECK_ITEMFILE_URL) Then
            ' Download success or failure is reported only in show-all mode and as info, so a
            ' failed download never changes the status. The check then runs against whatever local
            ' copy exists.
            If Not blnShowOnlyErrors Then
                Logger("H", m_Lang.Translate_Text("TEXT0017", "", "", ""))
                Logger("I", " " & m_Lang.Translate_Text("TEXT0018", "", "", ""))
            End If
        Else
            If Not blnShowOnlyErrors Then
                Logger("H", m_Lang.Translate_Text("TEXT0017", "", "", ""))
                Logger("I", vbCrLf & m_Lang.Translate_Text("TEXT0019", "", "", ""))
            End If
        End If


        'check extra quick list
        Call Extra_quick_list_init()

        'Loop through Checkfile and check items
        Dim mlines As Integer
        ' Seeds the working copy from the executable folder when neither the download nor an
        ' earlier run left one. A failed copy is swallowed and leads to the red "no check file"
        ' line at the end.
        If File.Exists(strCheckFileLocalFolder & System.IO.Path.DirectorySeparatorChar & strCheckFileName) Then
            blnFileExists = True
        Else
            Try
                My.Computer.FileSystem.CopyFile(strOrigCheckFile, strLocalCheckFile)
            Catch ex As Exception
                blnFileExists = False
            End Try

        End If
        ' The whole file is read at once and split on LF, so both LF and CRLF files work once the
        ' trailing CR is stripped in the loop.
        If File.Exists(strLocalCheckFile) Then
            Dim sr As TextReader = New StreamReader(strLocalCheckFile)
            Dim FileContents As String = File.ReadAllText(strLocalCheckFile)
            Dim lines() As String = Split(FileContents, vbLf)
            mlines = lines.Length
            sr.Close()
            Frm_CheckEnv.ToolStripProgressBarCheckfile.Minimum = 0
            ' One progress step per line, so Value = ln stays within Minimum..Maximum for every
            ' line, including the last.
            Frm_CheckEnv.ToolStripProgressBarCheckfile.Maximum = mlines

            ' UpdateList is set to Nothing before any row runs, ahead of the AddProgram calls that
            ' Program rows make.
            UpdateList = Nothing
            Dim ln As Integer = 0
            For Each strText In lines
                ln = ln + 1
                Frm_CheckEnv.ToolStripProgressBarCheckfile.Value = ln
                'Check for CR and remove it if needed
                If Right(strText, 1) = vbCr Then
                    ' Removes the CR left by CRLF line endings; only one trailing CR is removed.
                    strText = Microsoft.VisualBasic.Left(strText, Len(strText) - 1)
                End If
                ' Only a "#" in the first column marks a comment, and an empty line is skipped too.
                ' Every other line must pass the three-field check below, or it is logged as a red
                ' invalid line.
                If Microsoft.VisualBasic.Left(strText, 1) = strComment Or strText = "" Then
                    'line is a comment, skip this
                Else

                    'line is possibly a valid command
                    arrText = Split(strText, strSeparator)

                    ' Every row needs at least three fields. A shorter row is reported by
                    ' RequiredArguments as a red invalid line, which counts as an error. The
                    ' nested RequiredArguments calls with 2 below can therefore never fail.
                    If RequiredArguments(ln, arrText, 3) Then
                        strItemType = arrText(0)
                        strItemParam1 = arrText(1)
                        strItemParam2 = arrText(2)
                        ' Shows the row type and field 2 in the status strip as the item being
                        ' checked.
                        DisplayItemCheckedOn(strItemType, strItemParam2)
                        Select Case strItemType
                            Case "Message"
                                If RequiredArguments(ln, arrText, 2) Then
                                    Beep()
                                    Logger("I", vbCrLf & " " & m_Lang.Translate_Text("TEXT0004", "", "", "") & vbCrLf)
                                    ' A Message row shows field 2 between two framing info lines,
                                    ' coloured by the row's own severity letter, so a red or amber
                                    ' letter counts toward the result like any failed check.
                                    ' Example: "Message;A;Please restart" adds one warning.
                                    Logger(strItemParam1, vbCrLf & "  " & strItemParam2 & vbCrLf)
                                    Logger("I", vbCrLf & " " & m_Lang.Translate_Text("TEXT0005", "", "", "") & vbCrLf)
                                End If

                            Case "SyncedFolder"
                                ' Row format: SyncedFolder;severity;path;flag[;remote]. The status
                                ' comes from CheckSyncFolder alone, with the internet flag taken
                                ' from cThisApp; the path on the row is only used in the header
                                ' text.
                                If RequiredArguments(ln, arrText, 4) Then
                                    strItemParam2 = SubstituteRealRootDir(strItemParam2)
                                    Dim Synched As Boolean = True
                                    Dim NotCheckedVal As String = arrText(3)
                                    Dim RemoteFolderMustExist As String = If(arrText.Count > 4, arrText(4), "")


                                    ' The answer is stored in SyncFolder.status; a status value
                                    ' not listed in the Select below logs nothing.
                                    SyncFolder.status = mod_foldersync.CheckSyncFolder(False, cThisApp.InternetAvailable)

                                    Select Case SyncFolder.status
                                        Case mod_foldersync.SyncFolderStatusEnum.Synchronized

                                            If Not blnShowOnlyErrors Then
                                                Logger("H", "SyncedFolder " & strItemParam2)
                                                Logger("G", " " & m_Lang.Translate_Text("SyncFolder status, the folder is synchronized", "", "", ""))
                                            End If


                                        ' Obsolete files, a folder that is not synchronized and an
                                        ' unavailable remote folder are all logged with the row's
                                        ' severity letter, under a header naming the path.
                                        Case mod_foldersync.SyncFolderStatusEnum.SynchronizedWithObsolete
                                            Logger("H", "SyncedFolder " & strItemParam2)
                                            Logger(strItemParam1, " " & m_Lang.Translate_Text("SyncFolder status, the folder contains obsolete files", "", "", ""))

                                        Case mod_foldersync.SyncFolderStatusEnum.NotSynchronized, mod_foldersync.SyncFolderStatusEnum.NotSynchronizedWithObsolete
                                            Logger("H", "SyncedFolder " & strItemParam2)
                                            Logger(strItemParam1, " " & m_Lang.Translate_Text("SyncFolder status, the folder is not synchronized", "", "", ""))


                                        Case mod_foldersync.SyncFolderStatusEnum.RemoteFolderUnavailable
                                            Logger("H", "SyncedFolder " & strItemParam2)
                                            Logger(strItemParam1, " " & m_Lang.Translate_Text("SyncFolder status, remote folder unavailable", "", "", ""))

                                    End Select
                                End If
                            Case "FolderExist"
                                ' FolderExist;severity;path: only existence is tested, and a
                                ' missing folder is logged with the row's severity.
                                If RequiredArguments(ln, arrText, 2) Then
                                    strItemParam2 = SubstituteRealRootDir(strItemParam2)
                                    If ChkFolder(strItemParam1, strItemParam2) Then
                                        If Not blnShowOnlyErrors Then
                                            Logger("H", "Folder " & strItemParam2)
                                            Logger("G", m_Lang.Translate_Text("TEXT0028", "", "", ""))
                                        End If
                                    Else
                                        Logger("H", "Folder " & strItemParam2)
                                        Logger(strItemParam1, m_Lang.Translate_Text("TEXT0029", "", "", ""))
                                    End If
                                End If
                            Case "OSMTiles"
                                ' Row format: OSMTiles;severity;path;minimum count;warning
                                ' text;organisation. The row applies only when the upper-cased
                                ' field 5 equals WinlinkConfig.Sitedata.Organization exactly, so
                                ' the configured organisation must itself be upper case to match.
                                If RequiredArguments(ln, arrText, 6) Then
                                    Dim MyNumSubfolders As Integer
                                    Dim warntext As String
                                    strItemParam2 = SubstituteRealRootDir(strItemParam2)
                                    warntext = arrText(4)
                                    strItemParam5 = arrText(5)
                                    ' A non-numeric count gives a red line even when the
                                    ' organisation would not have matched, because the numeric
                                    ' test comes first.
                                    If IsNumeric(arrText(3)) Then
                                        MyNumSubfolders = (arrText(3))
                                        If strItemParam5.ToUpper = WinlinkConfig.Sitedata.Organization Then
                                            ' Passes when the folder holds at least the given
                                            ' number of subfolders at any depth. Example: a count
                                            ' of 500 passes with 620 nested folders and fails with
                                            ' 499.
                                            If ChkOSMTilesFolder(strItemParam2, MyNumSubfolders) Then
                                                If Not blnShowOnlyErrors Then
                                                    Logger("H", "OSMTiles " & strItemParam2)
                                                    Logger("G", m_Lang.Translate_Text("ChkOSMTiles_OK", "", "", ""))
                                                End If
                                            Else
                                                Logger("H", "OSMTiles " & strItemParam2)
                                                ' The failure hint combines the row's warning text
                                                ' with a fixed tiles path under the default root,
                                                ' mapped to the real root by SubstituteRealRootDir.
                                                Logger(strItemParam1, m_Lang.Translate_Text("ChkOSMTiles_PleaseInstall", warntext, SubstituteRealRootDir("c:\DWS\APRSIS32\OSMTiles"), ""))
                                            End If

                                        End If
                                    Else
                                        Logger("R", "not a valid numeric value " & arrText(3) & " at line " & CStr(ln))
                                    End If
                                End If
                            Case "Program"
                                ' Row format: Program;severity;path;released;update
                                ' method;basic-mode flag;beta;vendor[;hint]. Eight fields are
                                ' required and the ninth is optional. The installed version is
                                ' compared with RequiredVersion, and the result is both logged and
                                ' passed to AddProgram.
                                If RequiredArguments(ln, arrText, 8) Then
                                    Dim strVendorName As String
                                    Dim statusprog As VersionStatusEnum
                                    With Program
                                        .FullAppPath = SubstituteRealRootDir(strItemParam2)

                                        .FileExists = My.Computer.FileSystem.FileExists(.FullAppPath)
                                        .ReleasedVersion = arrText(3)
                                        .RequiredVersion = .ReleasedVersion
                                        .UpdateMethod = arrText(4)
                                        .BasicModeDWC = arrText(5)
                                        .BetaVersion = arrText(6)
                                        .VendorName = arrText(7)
                                        If arrText.Count > 8 Then
                                            .UpdateHint = arrText(8)
                                        Else
                                            .UpdateHint = ""
                                        End If

                                        .BetaAvailable = False

                                        If Not .FileExists Then
                                            .InstalledVersion = "0.0.0.0"
                                        Else
                                            .InstalledVersion = GetVersion(.FullAppPath)
                                        End If

                                        strVendorName = .VendorName
                                        Select Case strVendorName.ToLower
                                            Case "ph3j"
                                                If WinlinkConfig.Sitedata.UsePH3JBetaVersions Then
                                                    If .BetaVersion <> "N/A" And .BetaVersion <> "0.0.0.0" Then
                                                        .BetaAvailable = True
                                                        .RequiredVersion = .BetaVersion
                                                        .VendorDownloadPath = AppDefaults.PH3J_DOWNLOAD_BETA_URL
                                                    Else
                                                        .BetaAvailable = False
                                                        .RequiredVersion = .ReleasedVersion
                                                        .VendorDownloadPath = AppDefaults.PH3J_DOWNLOAD_URL
                                                    End If
                                                Else
                                                    .RequiredVersion = .ReleasedVersion
                                                    .VendorDownloadPath = AppDefaults.PH3J_DOWNLOAD_URL
                                                End If
                                            Case "vara"
                                                .RequiredVersion = .ReleasedVersion
                                                ' Known vendors download from a folder named after
                                                ' VendorName as written in the row; all others share
                                                ' the "other/" folder.
                                                .VendorDownloadPath = AppDefaults.DWS_DOWNLOAD_URL & .VendorName & "/"
                                            Case "uz7ho"
                                                .RequiredVersion = .ReleasedVersion
                                                .VendorDownloadPath = AppDefaults.DWS_DOWNLOAD_URL & .VendorName & "/"
                                            Case Else
                                                .RequiredVersion = .ReleasedVersion
                                                .VendorDownloadPath = AppDefaults.DWS_DOWNLOAD_URL & "other/"
                                        End Select

                                        ' In "Winlink Express" basic mode a row is checked only
                                        ' when its basic-mode flag is "wo"; in any other basic
                                        ' mode every row is checked. A skipped row logs nothing
                                        ' and is not passed to AddProgram.
                                        If (WinlinkConfig.Sitedata.BasicMode = "Winlink Express" And .BasicModeDWC = "wo") Or WinlinkConfig.Sitedata.BasicMode <> "Winlink Express" Then

                                            statusprog = VersionCheck(.InstalledVersion, .RequiredVersion, .VendorName)
                                            ' And binds tighter than Or, so the header is written
                                            ' when the status is neither UpToDate nor
                                            ' BetaUpToDate, or always in show-all mode.
                                            If (statusprog <> VersionStatusEnum.UpToDate) And (statusprog <> VersionStatusEnum.BetaUpToDate) Or Not blnShowOnlyErrors Then
                                                Logger("H", strItemType & " " & .FullAppPath)
                                            End If

                                            ' Each case logs and then settles statusprog, which
                                            ' AddProgram receives. For Downgrade, BetaDowngrade
                                            ' and Report, the status from VersionCheck is passed
                                            ' on unchanged.
                                            Select Case statusprog
                                                Case VersionStatusEnum.VersionError
                                                    Logger("A", "failed to compare")
                                                    statusprog = VersionStatusEnum.VersionError
                                                Case VersionStatusEnum.NotInstalled
                                                    ' A missing program of the two vendors named in the
                                                    ' first Case is a red error; any other vendor's
                                                    ' missing program is only amber.
                                                    Select Case LCase(.VendorName)
                                                        Case "winlink", "aprsis"
                                                            Logger("R", m_Lang.Translate_Text("TEXT0031", "", "", ""))
                                                        Case Else
                                                            Logger("A", m_Lang.Translate_Text("TEXT0029", "", "", ""))
                                                    End Select
                                                    statusprog = VersionStatusEnum.NotInstalled
                                                Case VersionStatusEnum.BetaNotInstalled
                                                    Logger("A", m_Lang.Translate_Text("TEXT0029", "", "", ""))
                                                    statusprog = VersionStatusEnum.BetaNotInstalled
                                                Case VersionStatusEnum.Upgrade, VersionStatusEnum.BetaUpgrade
                                                    ' The beta wording needs three things at once:
                                                    ' VendorName exactly "ph3j" (case-sensitive here,
                                                    ' unlike the lower-cased Select above), the site's
                                                    ' beta setting, and BetaAvailable. Otherwise the
                                                    ' amber upgrade text is used and the status becomes
                                                    ' Upgrade.
                                                    If .VendorName = "ph3j" And WinlinkConfig.Sitedata.UsePH3JBetaVersions And .BetaAvailable Then
                                                        Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0037", "", "", "") & " = " & .RequiredVersion & ")" & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0067", "", "", ""))
                                                        statusprog = VersionStatusEnum.BetaUpgrade
                                                    Else
                                                        Logger("A", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & ")" & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0067", "", "", ""))
                                                        statusprog = VersionStatusEnum.Upgrade
                                                    End If
                                                Case VersionStatusEnum.UpToDate
                                                    If Not blnShowOnlyErrors Then
                                                        Logger("G", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion)
                                                    End If
                                                    statusprog = VersionStatusEnum.UpToDate
                                                    ' An up-to-date "ph3j" program that was compared
                                                    ' against its beta version is recorded as
                                                    ' BetaUpToDate, although the line logged above is
                                                    ' green.
                                                    If .VendorName = "ph3j" And WinlinkConfig.Sitedata.UsePH3JBetaVersions And .BetaAvailable Then
                                                        statusprog = VersionStatusEnum.BetaUpToDate
                                                    End If
                                                Case VersionStatusEnum.BetaUpToDate
                                                    If Not blnShowOnlyErrors Then
                                                        Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion)
                                                    End If
                                                    statusprog = VersionStatusEnum.BetaUpToDate
                                                Case VersionStatusEnum.Downgrade
                                                    Logger("A", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0058", cThisApp.SupportTeam, "", ""))
                                                ' Both branches log the same beta-coloured text;
                                                ' Beta ranks below Amber, so this case never raises
                                                ' the status past Beta.
                                                Case VersionStatusEnum.BetaDowngrade
                                                    If WinlinkConfig.Sitedata.UsePH3JBetaVersions Then
                                                        Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & " " & m_Lang.Translate_Text("TEXT0036", "", "", ""))
                                                    Else
                                                        Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & " " & m_Lang.Translate_Text("TEXT0036", "", "", ""))
                                                    End If
                                                ' Report comes from VersionCheck when the installed
                                                ' version is newer than the reference for a vendor
                                                ' that is not handled as a downgrade; it is logged
                                                ' as amber.
                                                Case VersionStatusEnum.Report
                                                    Logger("A", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0058", cThisApp.SupportTeam, "", ""))
                                                Case Else
                                                    Logger("A", "failed to compare 2")
                                                    statusprog = VersionStatusEnum.VersionError
                                            End Select
                                            ' Every row that passed the basic-mode rule reaches
                                            ' AddProgram, up to date or not, with the final
                                            ' statusprog.
                                            AddProgram(.FullAppPath, .InstalledVersion, .ReleasedVersion, .BetaVersion, statusprog, .VendorDownloadPath, .UpdateMethod, .VendorName)

                                        End If
                                    End With
                                End If
                            Case "Program If Exists"
                                ' Program If Exists rows run only in "Dual RMS / Relay Trimode"
                                ' basic mode and only for executables that exist; otherwise they
                                ' are skipped silently. The field layout matches Program rows, but
                                ' UpdateHint is not assigned, so Program keeps the hint of the
                                ' previous row.
                                If WinlinkConfig.Sitedata.BasicMode = "Dual RMS / Relay Trimode" Then
                                    If RequiredArguments(ln, arrText, 8) Then
                                        Dim statusprog As VersionStatusEnum

                                        With Program
                                            .FullAppPath = SubstituteRealRootDir(strItemParam2)

                                            .FileExists = My.Computer.FileSystem.FileExists(.FullAppPath)
                                            .ReleasedVersion = arrText(3)
                                            .UpdateMethod = arrText(4)
                                            .BasicModeDWC = arrText(5)
                                            .BetaVersion = arrText(6)
                                            .VendorName = arrText(7)

                                            .BetaAvailable = False

                                            If Not .FileExists Then
                                                .InstalledVersion = "0.0.0.0"
                                            Else
                                                .InstalledVersion = GetVersion(.FullAppPath)
                                            End If

                                            ' Only the "ph3j" vendor is distinguished here; every
                                            ' other vendor uses the released version and the
                                            ' "other/" download folder.
                                            Select Case .VendorName.ToLower
                                                Case "ph3j"

                                                    If WinlinkConfig.Sitedata.UsePH3JBetaVersions Then
                                                        If .BetaVersion <> "N/A" And .BetaVersion <> "0.0.0.0" Then
                                                            .BetaAvailable = True
                                                            .RequiredVersion = .BetaVersion
                                                            .VendorDownloadPath = AppDefaults.PH3J_DOWNLOAD_BETA_URL
                                                        Else
                                                            .BetaAvailable = False
                                                            .RequiredVersion = .ReleasedVersion
                                                            .VendorDownloadPath = AppDefaults.PH3J_DOWNLOAD_URL
                                                        End If
                                                    Else
                                                        .RequiredVersion = .ReleasedVersion
                                                        .VendorDownloadPath = AppDefaults.PH3J_DOWNLOAD_URL
                                                    End If

                                                Case Else
                                                    .RequiredVersion = .ReleasedVersion
                                                    .BetaAvailable = False
                                                    .VendorDownloadPath = AppDefaults.DWS_DOWNLOAD_URL & "other/"

                                            End Select


                                            If (WinlinkConfig.Sitedata.BasicMode = "Winlink Express" And .BasicModeDWC = "wo") Or WinlinkConfig.Sitedata.BasicMode <> "Winlink Express" Then
                                                ' A missing executable is skipped without a line, so
                                                ' the NotInstalled case below is reached only when
                                                ' the existing file reports version 0.0.0.0.
                                                If .FileExists Then
                                                    statusprog = VersionCheck(.InstalledVersion, .RequiredVersion, .VendorName)
                                                    If (statusprog <> VersionStatusEnum.UpToDate) And (statusprog <> VersionStatusEnum.BetaUpToDate) Or Not blnShowOnlyErrors Then
                                                        Logger("H", strItemType & " " & .FullAppPath)
                                                    End If

                                                    Select Case statusprog
                                                        Case VersionStatusEnum.VersionError
                                                            Logger("R", "failed to compare")
                                                            statusprog = VersionStatusEnum.VersionError
                                                        Case VersionStatusEnum.NotInstalled
                                                            Logger("A", "not installed")
                                                            statusprog = VersionStatusEnum.NotInstalled

                                                        Case VersionStatusEnum.Upgrade, VersionStatusEnum.BetaUpgrade
                                                            ' Unlike the Program case, BetaAvailable is not
                                                            ' tested here: with the site's beta setting on, any
                                                            ' upgrade of a "ph3j" program is logged as a beta
                                                            ' upgrade.
                                                            If .VendorName = "ph3j" And WinlinkConfig.Sitedata.UsePH3JBetaVersions Then
                                                                Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0037", "", "", "") & " = " & .RequiredVersion & ")" & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0067", "", "", ""))
                                                                statusprog = VersionStatusEnum.BetaUpgrade
                                                            Else
                                                                Logger("A", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & ")" & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0067", "", "", ""))
                                                                statusprog = VersionStatusEnum.Upgrade
                                                            End If
                                                        Case VersionStatusEnum.UpToDate
                                                            If Not blnShowOnlyErrors Then
                                                                If .VendorName = "ph3j" And WinlinkConfig.Sitedata.UsePH3JBetaVersions And .BetaAvailable Then
                                                                    Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion)
                                                                Else
                                                                    Logger("G", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion)
                                                                End If
                                                            End If
                                                            statusprog = VersionStatusEnum.UpToDate
                                                        Case VersionStatusEnum.BetaUpToDate
                                                            ' Both paths end with statusprog equal to
                                                            ' BetaUpToDate, since that is already the value
                                                            ' VersionCheck returned; nothing is logged for this
                                                            ' case.
                                                            If .VendorName = "ph3j" And WinlinkConfig.Sitedata.UsePH3JBetaVersions And .BetaAvailable Then

                                                            Else
                                                                Exit Select
                                                            End If
                                                            statusprog = VersionStatusEnum.BetaUpToDate
                                                        Case VersionStatusEnum.Downgrade
                                                            Logger("A", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0058", cThisApp.SupportTeam, "", ""))
                                                            statusprog = VersionStatusEnum.Downgrade
                                                        Case VersionStatusEnum.BetaDowngrade
                                                            If WinlinkConfig.Sitedata.UsePH3JBetaVersions Then
                                                                Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & " " & m_Lang.Translate_Text("TEXT0036", "", "", ""))
                                                                statusprog = VersionStatusEnum.BetaDowngrade
                                                            Else
                                                                Logger("B", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & " " & m_Lang.Translate_Text("TEXT0036", "", "", ""))
                                                                statusprog = VersionStatusEnum.Downgrade
                                                            End If

                                                        Case VersionStatusEnum.Report
                                                            Logger("A", m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & .FullAppPath & " " & m_Lang.Translate_Text("TEXT0032", "", "", "") & .InstalledVersion & ", " & m_Lang.Translate_Text("TEXT0045", "", "", "") & " = " & .RequiredVersion & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0058", cThisApp.SupportTeam, "", ""))
                                                        Case Else
                                                            Logger("A", "failed to compare")
                                                            statusprog = VersionStatusEnum.VersionError
                                                    End Select
                                                    ' Only existing programs reach AddProgram from this
                                                    ' row type.
                                                    AddProgram(.FullAppPath, .InstalledVersion, .ReleasedVersion, .BetaVersion, statusprog, .VendorDownloadPath, .UpdateMethod, .VendorName)
                                                End If
                                            End If
                                        End With
                                    End If
                                End If
                            Case "File"
                                strItemParam2 = SubstituteRealRootDir(strItemParam2)
                                ' File;severity;path[;writable]. No extra RequiredArguments call
                                ' is made, because the outer three-field check suffices. Field 3
                                ' is read only when present, and it must be "true" in any letter
                                ' case to demand a writable file.
                                ChkFile(strItemParam1, strItemParam2, arrText.Count > 3 AndAlso IsTrue(arrText(3)))

                            Case "RegKey"
                                If RequiredArguments(ln, arrText, 4) Then
                                    ' Five or more fields compare the value with field 4, and on a
                                    ' mismatch log field 5 (if present) as a hint with the row's
                                    ' severity; ChkRegKeyValue has already logged its own info
                                    ' line. Exactly four fields only test that the value is
                                    ' non-empty, through ChkRegKey.
                                    If arrText.Count > 4 Then
                                        'check regkey if it matches the value
                                        If ChkRegKeyValue(strItemParam2, arrText(3), arrText(4)) Then
                                            'key match
                                        Else
                                            Logger(strItemParam1, "  ----> " & If(arrText.Count > 5, arrText(5), ""))
                                        End If
                                    Else
                                        'check if regkey exists with wathever value
                                        ChkRegKey(strItemParam1, strItemParam2, arrText(3))
                                    End If
                                End If
                            Case "RegKeyVersions"
                                ' RegKeyVersions;severity;key;value name;required;beta
                                ' required;hint. The row passes when the registry value equals
                                ' either version. A mismatch is always red, whatever the row's
                                ' severity letter, and ends with field 6 as the hint. The Count >
                                ' 4 test is always true after the seven-field check.
                                If RequiredArguments(ln, arrText, 7) Then
                                    Dim RequiredVersion As String
                                    Dim RequiredVersionBeta As String
                                    Dim SeverityOK As String
                                    RequiredVersion = arrText(4)
                                    RequiredVersionBeta = arrText(5)
                                    SeverityOK = arrText(6)
                                    If arrText.Count > 4 Then

                                        Dim strExtraInfo As String
                                        strExtraInfo = ""

                                        Dim regversion As String
                                        regversion = RegKeyValue(strItemParam2, arrText(3))
                                        ' This is exact string equality; a missing value comes
                                        ' back as Nothing, which VB compares as equal to "".
                                        If regversion = RequiredVersion Or regversion = RequiredVersionBeta Then
                                            Logger("G", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": RegKey " & strItemParam2 & " " & arrText(3) & " : " & regversion)
                                        Else
                                            Logger("R", m_Lang.Translate_Text("TEXT0000", "", "", "") & ": RegKey " & strItemParam2 & " " & arrText(3) & " : " & m_Lang.Translate_Text("TEXT0030", "", "", "") & " : " & regversion & " " & m_Lang.Translate_Text("TEXT0033", "", "", "") & " " & arrText(4) & " " & m_Lang.Translate_Text("TEXT0068", "", "", "") & " " & arrText(5) & ", " & strExtraInfo & vbCrLf & " -> " & SeverityOK)
                                        End If
                                    End If
                                End If
                            ' DWS RegKey;severity;value name[;expected]: reads the named value
                            ' under the DWS registry key. With a fourth field the value must equal
                            ' it; without one it must merely be non-empty. The mismatch hint is
                            ' taken from field 5, so it appears only on rows with six or more
                            ' fields.
                            Case "DWS RegKey"
                                'Extra check for DWS Registry entry

                                If RequiredArguments(ln, arrText, 3) Then
                                    Dim strRegValue As String
                                    strRegValue = RegKeyValue(AppDefaults.DWS_REGISTRY_KEY, strItemParam2)

                                    If arrText.Count > 3 Then
                                        'check regkey if it matches the value
                                        If strRegValue = arrText(3) Then
                                            'key match, version must be ok
                                        Else
                                            Logger("H", "DWS " & strItemParam2)
                                            Logger(strItemParam1, "  ----> " & If(arrText.Count > 5, arrText(5), ""))
                                        End If
                                    Else
                                        'check if regkey exists with wathever value
                                        If strRegValue = "" Then
                                            Logger("H", "DWS " & strItemParam2)
                                            Logger(strItemParam1, " : " & m_Lang.Translate_Text("TEXT0006", "", "", "") & ".")
                                        Else
                                            If Not blnShowOnlyErrors Then
                                                Logger("H", "DWS " & strItemParam2)
                                                Logger("I", strRegValue)
                                            End If
                                        End If
                                    End If
                                End If

                            Case "DWS Version"
                                ' DWS Version;severity;value name;beta version;OK version;bad
                                ' version. Field 2 serves as the name of the value read under the
                                ' DWS registry key, and that value is matched against fields 4, 5
                                ' and 3 in that order; the first match wins.
                                If RequiredArguments(ln, arrText, 6) Then
                                    Dim strReqVersion As String
                                    Dim strReqVersionBeta As String
                                    Dim SeverityOK As String
                                    Dim SeverityBad As String
                                    Dim strExtraInfo As String
                                    Dim strRegValue As String

                                    strReqVersion = arrText(2)
                                    strReqVersionBeta = arrText(3)
                                    SeverityOK = arrText(4)
                                    SeverityBad = arrText(5)
                                    If arrText.Count > 4 Then
                                        strExtraInfo = ""
                                        strRegValue = RegKeyValue(AppDefaults.DWS_REGISTRY_KEY, strReqVersion)
                                        ' Example: the row "DWS Version;R;Version;2.1;2.2;2.0". A
                                        ' registry value of "2.2" is fine and is logged only in
                                        ' show-all mode, and "2.0" gives a green line with
                                        ' TEXT0138. "2.1" gives an amber warning, and "1.9" gives
                                        ' a red error that sets MustUpdateDWS with installed "1.9"
                                        ' and available "2.2".
                                        Select Case strRegValue
                                            Case SeverityOK
                                                'Actual version equals required version
                                                If Not blnShowOnlyErrors Then
                                                    Logger("H", "DWS Version")
                                                    Logger("G", strRegValue)
                                                End If

                                            Case SeverityBad
                                                Logger("H", "DWS Version")
                                                Logger("G", m_Lang.Translate_Text("TEXT0138", strRegValue, "", ""))

                                            Case strReqVersionBeta
                                                'required version no longer available
                                                Logger("H", "DWS Version")
                                                Logger("A", m_Lang.Translate_Text("TEXT0030", "", "", "") & " : " & strRegValue & " " & m_Lang.Translate_Text("TEXT0033", "", "", "") & " " & SeverityOK & ", " & strExtraInfo & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0137", SeverityOK, "", ""))
                                            Case Else
                                                'in every other case with version mismatch = problem
                                                Logger("H", "DWS Version")
                                                ' Both branches log red; they differ only in whether
                                                ' the beta version is mentioned, which is left out
                                                ' when it equals the OK version.
                                                If strReqVersionBeta <> SeverityOK Then
                                                    Logger("R", m_Lang.Translate_Text("TEXT0030", "", "", "") & " : " & strRegValue & " " & m_Lang.Translate_Text("TEXT0033", "", "", "") & " " & strReqVersionBeta & " " & m_Lang.Translate_Text("TEXT0068", "", "", "") & " " & SeverityOK & ", " & strExtraInfo & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0130", SeverityOK, "", ""))
                                                Else
                                                    Logger("R", m_Lang.Translate_Text("TEXT0030", "", "", "") & " : " & strRegValue & " " & m_Lang.Translate_Text("TEXT0033", "", "", "") & " " & SeverityOK & ", " & strExtraInfo & vbCrLf & " -> " & m_Lang.Translate_Text("TEXT0130", SeverityOK, "", ""))
                                                End If
                                                MustUpdateDWS = True
                                                DWSInstalledVersion = strRegValue
                                                DWSAvailableVersion = SeverityOK
                                        End Select
                                    End If
                                End If


                            Case "InstallRoot"
                                ' InstallRoot;severity;folder: compares the root without its drive
                                ' letter and colon with field 2, ignoring case. A mismatch logs
                                ' field 2 with the row's severity.
                                If Not ChkInstallRoot(strItemParam2) Then
                                    Logger("H", strItemType)
                                    Logger(strItemParam1, "  ----> " & strItemParam2)
                                Else
                                    If Not blnShowOnlyErrors Then
                                        Logger("H", strItemType)
                                        Logger("G", strItemParam2)
                                    End If
                                End If
                            Case "Extra"
                                ' Extra;name;path[;menu path[;description[;download]]]: a valid
                                ' entry is added to the quick list. An empty name, an empty path
                                ' or a missing file each add text to the error string, and the row
                                ' is then logged red instead of being added.
                                If RequiredArguments(ln, arrText, 3) Then
                                    Dim ExtraAppname As String
                                    Dim ExtraAppPath As String
                                    Dim ExtraMenuPath As String
                                    Dim ExtraDescription As String
                                    Dim ExtraDownload As String
                                    Dim ExtraErrString As String
                                    Dim ExtraOK As Boolean = True
                                    ExtraErrString = ""

                                    ExtraAppname = arrText(1)
                                    ExtraAppPath = arrText(2)
                                    'check extrafields
                                    If ExtraAppname = "" Then
                                        ExtraOK = False
                                        ExtraErrString = "Appname empty "
                                    End If
                                    If ExtraAppPath = "" Then
                                        ExtraOK = False
                                        ExtraErrString += "AppPath empty "
                                    End If
                                    ExtraAppPath = SubstituteRealRootDir(ExtraAppPath)
                                    ' The file test runs on the path after root substitution, so a
                                    ' row written for the default root finds programs under a
                                    ' relocated root.
                                    If Not File.Exists(ExtraAppPath) Then
                                        ExtraOK = False
                                        ExtraErrString = ExtraErrString & m_Lang.Translate_Text("TEXT0027", "", "", "") & " " & ExtraAppPath & " " & m_Lang.Translate_Text("TEXT0029", "", "", "")
                                    End If
                                    If arrText.Count >= 4 Then
                                        ExtraMenuPath = SubstituteRealRootDir(arrText(3))
                                    Else
                                        ExtraMenuPath = ""
                                    End If
                                    If arrText.Count >= 5 Then
                                        ExtraDescription = arrText(4)
                                    Else
                                        ExtraDescription = ""
                                    End If
                                    ' The download field is used only when the row has exactly six
                                    ' fields; a seventh field drops it.
                                    If arrText.Count = 6 Then
                                        ExtraDownload = arrText(5)


                                        ExtraDownload = SubstituteRealRootDir(ExtraDownload)
                                    Else
                                        ExtraDownload = ""
                                    End If
                                    If ExtraOK Then
                                        If Not blnShowOnlyErrors Then
                                            Logger("H", "Extra programs")
                                            Logger("G", ExtraAppname)
                                        End If
                                        Extra_Quick_List_Add(ExtraAppname, ExtraAppPath, ExtraMenuPath, ExtraDescription, ExtraDownload)
                                    Else
                                        Logger("H", "Extra programs")
                                        Logger("R", ExtraAppname & " " & ExtraErrString)
                                    End If
                                End If
                            Case "OS"
                                If RequiredArguments(ln, arrText, 3) Then
                                    ' OS;severity;text: passes when OSFullName contains field 2 as
                                    ' a case-sensitive substring; otherwise an amber line is
                                    ' logged, regardless of the row's severity letter.
                                    If OSFullName().Contains(arrText(2)) Then

                                        If Not blnShowOnlyErrors Then
                                            Logger("H", strItemType)
                                            Logger("G", strItemParam2 & " is OK")
                                        End If


                                    Else
                                        Logger("H", strItemType)
                                        Logger("A", strItemParam2 & " : " & OSFullName() & " is not supported")
                                    End If
                                End If
                            Case "DOTNET"
                                If RequiredArguments(ln, arrText, 4) Then
                                    ' DOTNET;severity;text;hint: the same substring test against
                                    ' DotNetVersion. On a mismatch, the installed text, field 2
                                    ' and field 3 go into the translated download hint, always as
                                    ' amber.
                                    If DotNetVersion().Contains(arrText(2)) Then

                                        If Not blnShowOnlyErrors Then
                                            Logger("H", strItemType)
                                            Logger("G", strItemParam2 & " is OK")
                                        End If

                                    Else
                                        Logger("H", strItemType)
                                        Logger("A", m_Lang.Translate_Text("DotNET Download and install", DotNetVersion(), arrText(2), arrText(3)))
                                    End If

                                End If

                        End Select

                    End If
                End If
            Next

            ' Replaces the item shown in the status strip once every line has been run.
            DisplayItemCheckedOn(m_Lang.Translate_Text("Check env, Done checking", "", "", ""), "")

        Else
            ' No check file could be found or seeded: one red line, so the result is at least Red.
            Logger("R", m_Lang.Translate_Text("TEXT0021", "", "", ""))
        End If
        Frm_CheckEnv.Cursor = Cursors.Default
        Frm_CheckEnv.RtbCheckResults.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Refresh repaints the form now rather than waiting for the next idle message, so the item
    ''' name is visible while it is being checked.
    ''' </summary>
    Public Sub DisplayItemCheckedOn(ItemType As String, ItemName As String)

        Frm_CheckEnv.ToolStripCheckingOnText.Text = ItemType + " " + ItemName
        Frm_CheckEnv.Refresh()
    End Sub
    ''' <summary>
    ''' Turns TheCheckStatus into the final view. Green and Beta start TimerContinueButton with a
    ''' 1000 interval and set blnEnvironmentCheck; Amber and Red stop the timer, show the counts and
    ''' clear it. The full text log is written last, so it includes the summary lines logged here.
    ''' </summary>
    Public Sub DisplayStatus()

        Frm_CheckEnv.TimerContinueButton.Enabled = False
        Frm_CheckEnv.BtnCheckEnvContinue.Enabled = True
        Frm_CheckEnv.BtnCheckEnvContinue.Focus()

        ' This heading goes through Logger before the Select reads TheCheckStatus, so a status of
        ' -1 or Unknown is first raised to Green; one of the four branches therefore always runs.
        Logger("H", vbCrLf & m_Lang.Translate_Text("Check env, Result of checks", "", "", ""))
        Select Case TheCheckStatus
            Case CheckStatus.Green
                Frm_CheckEnv.TimerContinueButton.Interval = 1000
                Frm_CheckEnv.TimerContinueButton.Enabled = True
                Frm_CheckEnv.BtnCheckEnvContinue.Text = m_Lang.Translate_Text("TEXT0023", "", "", "")
                Frm_CheckEnv.BtnCheckEnvClipboard.Text = m_Lang.Translate_Text("ITEM1100", "", "", "")
                Logger("G", m_Lang.Translate_Text("TEXT0024", "", "", ""))

                blnEnvironmentCheck = True
            Case CheckStatus.Beta
                Frm_CheckEnv.TimerContinueButton.Interval = 1000
                Frm_CheckEnv.TimerContinueButton.Enabled = True
                Frm_CheckEnv.BtnCheckEnvContinue.Text = m_Lang.Translate_Text("TEXT0023", "", "", "")
                Frm_CheckEnv.BtnCheckEnvClipboard.Text = m_Lang.Translate_Text("ITEM1100", "", "", "")
                Logger("B", m_Lang.Translate_Text("Check env, Beta update available", "", "", ""))

                blnEnvironmentCheck = True
            Case CheckStatus.Amber
                Frm_CheckEnv.TimerContinueButton.Enabled = False

                ' Example: three warnings give the Continue text followed, in parentheses, by the
                ' TEXT0066 translation filled with "3".
                Frm_CheckEnv.BtnCheckEnvContinue.Text = m_Lang.Translate_Text("TEXT0023", "", "", "") & " (" & m_Lang.Translate_Text("TEXT0066", CStr(intWarnings), "", "") & ")"

                Logger("H", " ")
                Logger("A", " " & m_Lang.Translate_Text("TEXT0066", CStr(intWarnings), "", ""))

                blnEnvironmentCheck = False
            Case CheckStatus.Red
                Frm_CheckEnv.TimerContinueButton.Enabled = False
                Frm_CheckEnv.BtnCheckEnvContinue.Text = m_Lang.Translate_Text("TEXT0022", CStr(intErrors), "", "")

                Logger("H", " ")
                Logger("R", " " & m_Lang.Translate_Text("TEXT0025", CStr(intErrors), "", ""))
                ' Red shows the error count on the button, and also logs the warning count when
                ' there were any warnings.
                If intWarnings > 0 Then
                    Logger("H", " ")
                    Logger("A", " " & m_Lang.Translate_Text("TEXT0066", CStr(intWarnings), "", ""))
                End If
                blnEnvironmentCheck = False

        End Select
        ' Saves strCheckLogAll, which now ends with this summary, under the DWC_EnvironmentCheck
        ' log name.
        WinlinkConfig.WriteLogFile("DWC_EnvironmentCheck", strCheckLogAll)

        ' The progress bar is removed later by TimerRemoveProgressBar, 3000 ms after this point.
        Frm_CheckEnv.TimerRemoveProgressBar.Interval = 3000
        Frm_CheckEnv.TimerRemoveProgressBar.Enabled = True

    End Sub

    ''' <summary>
    ''' Offers to replace the installed DWS release. Without internet, only an exclamation box
    ''' naming the released version appears. With internet, a Yes/No box whose default is No asks
    ''' first. On Yes, the programs are stopped, the download page opens through explorer.exe, the
    ''' form is kept on top, the uninstaller in strDWS_Root is started when present, and End stops
    ''' this application.
    ''' </summary>
    Public Function StartDownloadNewDWSRelease(ByVal Released As String) As Boolean
        Dim url As String
        Dim title As String
        Dim title2 As String
        Dim mystyle As Microsoft.VisualBasic.MsgBoxStyle
        If cThisApp.InternetAvailable Then
            mystyle = MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2
            title2 = cThisApp.Title & " " & m_Lang.Translate_Text("TEXT0130", Released, "", "")
            Dim title1 As String
            title1 = m_Lang.Translate_Text("TEXT0130", Released, "", "") & vbCrLf & vbCrLf & m_Lang.Translate_Text("TEXT0131", "", "", "")
            url = AppDefaults.DWS_DOWNLOAD_PAGE
            If MsgBox(title1, mystyle, title2) = MsgBoxResult.Yes Then
                MsgBox(m_Lang.Translate_Text("TEXT0132", "", "", ""), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, cThisApp.Title)
                Frm_CheckEnv.Cursor = Cursors.WaitCursor
                Stop_programs(False)
                Frm_CheckEnv.Cursor = Cursors.Default
                Wait(1000)
                MsgBox(m_Lang.Translate_Text("TEXT0133", "", "", ""), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, cThisApp.Title)
                Try
                    ' The URL is wrapped in quotes so explorer.exe receives it as one argument; a
                    ' start failure only shows a message, and the sequence continues.
                    Call Process.Start("explorer.exe", """" & url & """")
                Catch ex As Exception
                    MsgBox("Error starting webbrowser for " & url, MsgBoxStyle.Exclamation, cThisApp.Title)
                End Try
                Wait(1000)


                Frm_CheckEnv.TopMost = True


                Wait(1000)

                MsgBox(m_Lang.Translate_Text("TEXT0134", "", "", ""), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, cThisApp.Title)
                ' The uninstaller path is built with a literal backslash after strDWS_Root.
                If File.Exists(strDWS_Root & "\unins000.exe") Then
                    Call proc_start(strDWS_Root & "\unins000.exe", strDWS_Root, "")
                End If

                End
            End If
        Else
            title = cThisApp.Title & " " & m_Lang.Translate_Text("TEXT0136", Released, "", "")
            MsgBox(m_Lang.Translate_Text("TEXT0136", Released, "", ""), MsgBoxStyle.Exclamation, title)
        End If
    End Function

    ''' <summary>
    ''' Shows a critical box whose only button is OK, then opens the download page through
    ''' explorer.exe; an error starting explorer is shown in a message, not thrown.
    ''' </summary>
    Public Function InstallDWSSoftware() As Boolean

        Dim url As String
        Dim title As String
        Dim mystyle As MsgBoxStyle
        mystyle = MsgBoxStyle.Critical

        title = cThisApp.Title
        url = AppDefaults.DWS_DOWNLOAD_PAGE
        If MsgBox(m_Lang.Translate_Text("TEXT0133", "", "", ""), mystyle, title) = MsgBoxResult.Ok Then
            Try
                Call Process.Start("explorer.exe", """" & url & """")
            Catch ex As Exception
                MsgBox("Error starting webbrowser for " & url, MsgBoxStyle.Exclamation, cThisApp.Title)
            End Try
        End If
    End Function
    ''' <summary>
    ''' Takes the InstallPath value under the DWS registry key, falling back to the default drive
    ''' and folder when it is missing or empty, and returns False when that folder does not exist.
    ''' strDWS_Root is assigned in either case.
    ''' </summary>
    Public Function CheckDWSRoot() As Boolean
        CheckDWSRoot = True
        strDWS_Root = RegKeyValue(AppDefaults.DWS_REGISTRY_KEY, "InstallPath")
        ' A missing registry value comes back as Nothing, which VB's = treats as equal to "", so
        ' it also selects the default.
        If strDWS_Root = "" Then
            strDWS_Root = AppDefaults.DWS_DEFAULT_DRIVE & AppDefaults.DWS_DEFAULT_ROOTFOLDER
        End If
        If Not My.Computer.FileSystem.DirectoryExists(strDWS_Root) Then
            CheckDWSRoot = False
        End If

    End Function
    ''' <summary>
    ''' Rewrites a path that starts with the default root (compared ignoring case) so that it starts
    ''' with strDWS_Root instead; any other path is returned unchanged. Example: if the default were
    ''' C:\DWS and strDWS_Root were D:\Apps\DWS, "c:\dws\ph3j\a.exe" would become
    ''' "D:\Apps\DWS\ph3j\a.exe". strDWS_Root must be set first.
    ''' </summary>
    Public Function SubstituteRealRootDir(FullPath As String) As String
        'strItemParam2 is a string, by default containing C:\DWS, maybe not the actual directory.  
        'his code and function will check if a different directory is used, and substitute that
        SubstituteRealRootDir = FullPath
        Dim LenDWSRootDir As Integer
        Dim strDefaultRootDir As String
        strDefaultRootDir = AppDefaults.DWS_DEFAULT_DRIVE & AppDefaults.DWS_DEFAULT_ROOTFOLDER
        LenDWSRootDir = Len(strDefaultRootDir)
        If UCase(Left(FullPath, LenDWSRootDir)) = UCase(strDefaultRootDir) Then
            SubstituteRealRootDir = strDWS_Root & (Mid(FullPath, LenDWSRootDir + 1, Len(FullPath) - LenDWSRootDir))

        End If

    End Function

    Public Function RequiredArguments(LineNumber As Integer, Items() As String, NumRequired As Integer) As Boolean

        Dim NumItems As Integer
        RequiredArguments = True

        'check correct number of arguments (params), else its not a valid command
        NumItems = Items.Count

        If NumItems < NumRequired Then
            RequiredArguments = False
            Logger("H", "Invalid line in check file")
            Logger("R", "Got " & NumItems & " items, expected at least " & NumRequired & " at line :" & LineNumber & " please report to DWS support team")
        End If
    End Function

    ''' <summary>
    ''' Rebuilds TMPFiles from scratch: ReDim gives one element, and each ReDim Preserve adds one
    ''' slot at the end, which the next two assignments fill. The result has 14 entries, indices 0
    ''' to 13. strDWS_Root and the backup and log folders of cThisApp must be known before the call.
    ''' </summary>
    Public Sub BuildTMPFileList()
        'Build tempfolderlist
        ' searchphrases limit searches to Directory/extention name
        '        
        ReDim TMPFiles(0)

        'c:\dws
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root
        ' Because WalkTree also descends into subfolders, these root patterns match files anywhere
        ' below strDWS_Root, including the folders listed separately further down.
        TMPFiles(UBound(TMPFiles)).Extension = "*.old"
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root
        TMPFiles(UBound(TMPFiles)).Extension = "*.log"
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root
        TMPFiles(UBound(TMPFiles)).Extension = "*.tmp"

        'C:\DWS\temp
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "Temp"
        ' A "*.*" entry matches every file, so for Temp, the backup folder and the log folder only
        ' the file's age decides.
        TMPFiles(UBound(TMPFiles)).Extension = "*.*"

        'Cbackup
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = cThisApp.BackupFolder
        TMPFiles(UBound(TMPFiles)).Extension = "*.*"
        'Clogs
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = cThisApp.LogFolder
        TMPFiles(UBound(TMPFiles)).Extension = "*.*"


        'C:\DWS\ph3j
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "ph3j"
        TMPFiles(UBound(TMPFiles)).Extension = "*.rtf"

        'C:\DWS\2ndRMS\ph3j
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "2ndRMS\ph3j"
        TMPFiles(UBound(TMPFiles)).Extension = "*.rtf"
        'C:\DWS\aprsis32
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)

        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "aprsis32"
        TMPFiles(UBound(TMPFiles)).Extension = "*.dmp"
        'C:\DWS\aprsis32
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "aprsis32"
        ' A pattern such as "*.xml.2*" matches names that carry a further suffix beginning with 2
        ' after the .xml part.
        TMPFiles(UBound(TMPFiles)).Extension = "*.xml.2*"
        'C:\DWS\aprsis32
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "aprsis32"
        TMPFiles(UBound(TMPFiles)).Extension = "*.exe.2*"

        'c:\dws\2ndrms\aprsis32
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)

        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "2ndRMS\aprsis32"
        TMPFiles(UBound(TMPFiles)).Extension = "*.dmp"
        'c:\dws\2ndrms\aprsis32
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "2ndRMS\aprsis32"
        TMPFiles(UBound(TMPFiles)).Extension = "*.exe.2*"
        'c:\dws\2ndrms\aprsis32
        ReDim Preserve TMPFiles(UBound(TMPFiles) + 1)
        TMPFiles(UBound(TMPFiles)).Directory = strDWS_Root & System.IO.Path.DirectorySeparatorChar & "2ndRMS\aprsis32"
        TMPFiles(UBound(TMPFiles)).Extension = "*.xml.2*"

    End Sub
    ''' <summary>
    ''' Builds the search list, sums the size of files older than the retention days for each entry,
    ''' and logs the total in Mbs or a nothing-found line. Nothing is deleted, because WalkTree is
    ''' called with DeleteFlag False.
    ''' </summary>
    Public Sub CheckTempFiles()

        Dim TMPFile As String
        Dim TotalSize As Long
        Dim FileSize As Long
        Dim rest As Integer

        'init dynamic size array 
        BuildTMPFileList()

        Logger("H", m_Lang.Translate_Text("ITEM1003", AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS, "", ""))
        For rest = 0 To UBound(TMPFiles)
            TMPFile = ""
            FileSize = 0
            ' FileSize starts at 0 for each entry and WalkTree adds into it. For a folder that
            ' does not exist it comes back as -1, and that value is added to the total as is.
            WalkTree(False, TMPFiles(rest).Directory, TMPFiles(rest).Extension, AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS, FileSize, TMPFile)
            TotalSize = TotalSize + FileSize
        Next

        ' Only a positive total logs the header and the size; with no old files, or only missing
        ' folders, the nothing-found line appears.
        If TotalSize > 0 Then

            Logger("H", m_Lang.Translate_Text("ITEM1014", AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS, "", ""))
            ' Bytes divided by 1048576, with three decimals. Example: 3145728 bytes are shown as
            ' "3.000 Mbs".
            Logger("I", Format(TotalSize / 1048576, "0.000") & " Mbs")
        Else

            Logger("I", m_Lang.Translate_Text("ITEM1009", "", "", ""))
        End If


    End Sub

    ''' <summary>
    ''' Recursively scans strDirectory and all its subfolders for files matching pattern whose last
    ''' write is more than intDays whole days ago. With DeleteFlag True, those files are deleted and
    ''' delete errors are ignored. With False, their names are added to FileList, one per line, and
    ''' their sizes to lngTotal; deleting leaves both untouched.
    ''' </summary>
    Public Sub WalkTree(ByVal DeleteFlag As Boolean, ByVal strDirectory As String, ByVal pattern As String, ByVal intDays As Integer, ByRef lngTotal As Long, ByRef FileList As String)

        Dim strFile As System.IO.FileInfo
        Dim strDir As System.IO.DirectoryInfo

        If System.IO.Directory.Exists(strDirectory) Then
            strDir = New System.IO.DirectoryInfo(strDirectory)

            For Each strFile In strDir.GetFiles(pattern)
                With strFile
                    ' TimeSpan.Days truncates. With intDays = 30, a file 30 days and 23 hours old
                    ' gives 30, which is not more than 30, so it is left alone; at 31 days it
                    ' counts.
                    If (Now - .LastWriteTime).Days > intDays Then
                        If DeleteFlag Then
                            Try
                                .Delete()
                            Catch ex As Exception

                            End Try
                        Else
                            FileList = FileList & .FullName & vbCrLf
                            lngTotal = lngTotal + .Length
                        End If
                    End If
                End With
            Next

            For Each strSubdir As System.IO.DirectoryInfo In strDir.GetDirectories
                ' The same lngTotal and FileList are passed down ByRef, so subfolder results
                ' accumulate in the caller's variables.
                WalkTree(DeleteFlag, strSubdir.FullName, pattern, intDays, lngTotal, FileList)
            Next
        Else
            ' A missing folder overwrites lngTotal with -1 rather than adding to it.
            lngTotal = -1
        End If


    End Sub

    ''' <summary>
    ''' Looks for the default root folder name on every other logical drive. The configured drive is
    ''' the first three characters of strDWS_Root, such as "C:\" from "C:\DWS", which is the form
    ''' GetLogicalDrives returns. The function returns True at the first drive where the folder
    ''' exists, so ErrorMsg then names exactly one drive.
    ''' </summary>
    Public Function CheckMultipleDWSRootFolders(ByRef ErrorMsg As String) As Boolean
        Dim strMyDrive As String
        Dim strMyFolder As String
        Dim Drive As String

        ErrorMsg = ""

        'collect drive and folder
        strMyDrive = Mid(strDWS_Root, 1, 3)
        strMyFolder = Mid(strDWS_Root, 4)
        'get all drives
        Dim drives() As String
        drives = Directory.GetLogicalDrives()
        For Each Drive In drives
            'get non-configured drive
            If Drive <> strMyDrive Then
                'check if there is a dws folder on that drive
                If Directory.Exists(Drive & AppDefaults.DWS_DEFAULT_ROOTFOLDER) Then
                    If ErrorMsg <> "" Then
                        ErrorMsg = ErrorMsg & ", " & Drive
                    Else
                        ErrorMsg = ErrorMsg & Drive
                    End If
                    Return True
                End If
            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Downloads the check file to a .tmp file, moves the current working copy to a timestamped
    ''' backup, then moves the download into its place. It returns False when offline or on any
    ''' failure. An HTTP protocol error or an IO error leaves cThisApp.InternetAvailable alone,
    ''' while any other exception marks the internet as unavailable.
    ''' </summary>
    Public Function GetCheckFile(strURL As String) As Boolean
        Dim strBackupFilePath As String
        Dim strTempFilePath As String

        Dim timeStamp As DateTime


        timeStamp = Now()

        ' The millisecond part of the timestamp keeps backup names distinct, which matters because
        ' File.Move throws when the target already exists.
        strBackupFilePath = cThisApp.BackupFolder & "\DWC_" & timeStamp.ToString("yyyyMMdd_HHmmss_FFF") & "_" & My.Computer.FileSystem.GetName(strCheckFileName)
        strTempFilePath = strCheckFileLocalFolder & System.IO.Path.DirectorySeparatorChar & strCheckFileName & ".tmp"

        GetCheckFile = True
        If cThisApp.InternetAvailable Then

            'Save current checkfile
            'move old file as backup
            'move new
            'remove old
            Try
                Dim request As System.Net.WebClient
                request = New System.Net.WebClient
                'Use TLS 1.2 for the download
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                ' TLS 1.2 is set on ServicePointManager just before this call, which changes the
                ' protocol for the whole process, not only for this WebClient.
                request.DownloadFile(strURL, strTempFilePath)

                ' The existing copy is moved away before the new one is moved in, because
                ' File.Move does not overwrite. If the second move fails, the working copy is
                ' gone, and CheckItemsFromCheckFile seeds it again from the executable folder.
                If File.Exists(strTempFilePath) Then
                    If File.Exists(strLocalCheckFile) Then
                        File.Move(strLocalCheckFile, strBackupFilePath)
                    End If
                    File.Move(strTempFilePath, strLocalCheckFile)
                End If
            Catch ex2 As System.Net.WebException When ex2.Status = System.Net.WebExceptionStatus.ProtocolError
                GetCheckFile = False
            Catch ex3 As IOException
                GetCheckFile = False
            Catch ex As Exception

                GetCheckFile = False
                cThisApp.InternetAvailable = False
            End Try
        Else
            GetCheckFile = False
            cThisApp.InternetAvailable = False
        End If
    End Function

    ''' <summary>
    ''' Only "true" in any letter case gives True; "yes", "1" or an empty string give False.
    ''' </summary>
    Public Function IsTrue(ByVal strTrueFalse As String) As Boolean
        IsTrue = False
        If UCase(strTrueFalse) = "TRUE" Then
            IsTrue = True
        End If
    End Function

    ''' <summary>
    ''' Reads the value and logs green when it is non-empty; otherwise it logs the missing-value
    ''' text with strSeverity. A missing key or value comes back as Nothing, which compares equal to
    ''' "", so both land in the failure branch.
    ''' </summary>
    Public Function ChkRegKey(strSeverity As String, strKey As String, strSubKey As String) As Boolean
        Dim strReturn As String
        ChkRegKey = False
        strReturn = My.Computer.Registry.GetValue(strKey, strSubKey, Nothing)
        If strReturn <> "" Then
            ChkRegKey = True

            Logger("G", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": RegKey " & strKey & " " & strSubKey & " : " & strReturn)
        Else
            ChkRegKey = False
            Logger(strSeverity, m_Lang.Translate_Text("TEXT0000", "", "", "") & ": RegKey " & strKey & " " & strSubKey & " : " & m_Lang.Translate_Text("TEXT0006", "", "", "") & ".")
        End If
    End Function
    ''' <summary>
    ''' Strips everything up to and including the first colon from strDWS_Root and compares the rest
    ''' with strRootDir, ignoring case. Example: "D:\DWS" becomes "\DWS", which matches "\dws" but
    ''' not "D:\DWS".
    ''' </summary>
    Public Function ChkInstallRoot(ByVal strRootDir As String) As Boolean

        Dim strDWSRootShort As String

        ' If strDWS_Root was never set, IndexOf throws, and the Catch passes the unset root on to
        ' the comparison below instead of failing.
        Try

            Dim idx As Integer = strDWS_Root.IndexOf(":")
            If idx <> -1 Then
                strDWSRootShort = strDWS_Root.Substring(idx + 1)
            Else
                strDWSRootShort = strDWS_Root
            End If
        Catch ex As Exception
            strDWSRootShort = strDWS_Root
        End Try

        If UCase(strDWSRootShort) = (UCase(strRootDir)) Then
            ChkInstallRoot = True
        Else
            ChkInstallRoot = False
        End If


    End Function
    ''' <summary>
    ''' Compares the value with RequiredValue and always logs the outcome as info, so even a
    ''' mismatch does not raise the status; callers that need a severity log it themselves.
    ''' </summary>
    Public Function ChkRegKeyValue(strKey As String, strSubKey As String, RequiredValue As String) As Boolean
        Dim strReturn As String
        Dim strRegKeyValue As String
        strRegKeyValue = ""
        ChkRegKeyValue = False
        strReturn = My.Computer.Registry.GetValue(strKey, strSubKey, Nothing)
        If strReturn = RequiredValue Then
            ChkRegKeyValue = True
            strRegKeyValue = m_Lang.Translate_Text("TEXT0002", "", "", "") & ": RegKey " & strKey & " " & strSubKey & " : " & strReturn
        Else
            ChkRegKeyValue = False
            strRegKeyValue = m_Lang.Translate_Text("TEXT0000", "", "", "") & ": RegKey " & strKey & " " & strSubKey & " : " + m_Lang.Translate_Text("TEXT0030", "", "", "") & " : " & strReturn & " " & m_Lang.Translate_Text("TEXT0033", "", "", "") & " " & RequiredValue
        End If
        Logger("I", strRegKeyValue)
    End Function
    ''' <summary>
    ''' The same comparison as ChkRegKeyValue, but the info text names only the value, not the key.
    ''' </summary>
    Public Function ChkDWSRegKeyValue(ByVal strKey As String, strSubKey As String, RequiredValue As String) As Boolean
        Dim strReturn As String
        Dim strRegKeyValue As String
        strRegKeyValue = ""
        ChkDWSRegKeyValue = False
        strReturn = My.Computer.Registry.GetValue(strKey, strSubKey, Nothing)
        If strReturn = RequiredValue Then
            ChkDWSRegKeyValue = True
            strRegKeyValue = m_Lang.Translate_Text("TEXT0002", "", "", "") & strSubKey & " : " & strReturn
        Else
            ChkDWSRegKeyValue = False
            strRegKeyValue = m_Lang.Translate_Text("TEXT0000", "", "", "") & strSubKey & " : " + m_Lang.Translate_Text("TEXT0030", "", "", "") & " : " & strReturn & " " & m_Lang.Translate_Text("TEXT0033", "", "", "") & " " & RequiredValue
        End If
        Logger("I", strRegKeyValue)
    End Function
    ''' <summary>
    ''' Returns the value as a string, or Nothing when the key or value does not exist; callers
    ''' compare the result with "", which treats Nothing as empty.
    ''' </summary>
    Public Function RegKeyValue(ByVal strKey As String, ByVal strSubKey As String) As String
        Dim strReturn As String
        strReturn = My.Computer.Registry.GetValue(strKey, strSubKey, Nothing)
        RegKeyValue = strReturn
    End Function

    ''' <summary>
    ''' Pings the configured test host; sets and returns cThisApp.InternetAvailable, and sets
    ''' cThisApp.NetworkAvailable.
    ''' </summary>
    Public Function InternetAvailable() As Boolean
        cThisApp.NetworkAvailable = My.Computer.Network.IsAvailable
        Try
            ' AndAlso skips the ping when no network is available. A ping that throws, for example
            ' because the host name cannot be resolved, is treated as no internet.
            cThisApp.InternetAvailable = cThisApp.NetworkAvailable AndAlso My.Computer.Network.Ping(AppDefaults.URL_TEST_INTERNET_CONNECTION)
        Catch
            cThisApp.InternetAvailable = False
        End Try
        Return cThisApp.InternetAvailable
    End Function

    ''' <summary>
    ''' The hosts file path: the system folder followed by drivers\etc\hosts.
    ''' </summary>
    Private Function HostsFile() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.System) & "\drivers\etc\hosts"
    End Function

    ''' <summary>
    ''' The address of strHostName in the hosts file, or "".
    ''' </summary>
    Public Function IPEtcHost(ByVal strHostName As String) As String
        ' Also records whether the hosts file exists, which ChkHostname reads after calling this.
        blnHostsFilePresent = File.Exists(HostsFile())
        If blnHostsFilePresent Then
            For Each strLine As String In File.ReadAllLines(HostsFile())
                ' Text after "#" is dropped, tabs become spaces, and the line is trimmed and split
                ' on single spaces. Example: "ip1<TAB>hostA  hostB # note" gives "ip1", "hostA",
                ' "", "hostB". The empty field never matches, and a name match (case ignored)
                ' returns field 0.
                Dim Fields() As String = Split(Trim(Split(strLine, "#")(0).Replace(vbTab, " ")), " ")
                If Fields.Skip(1).Any(Function(f) f.ToUpper = strHostName.ToUpper) Then Return Fields(0)
            Next
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The first IPv4 address the DNS resolver gives for strHostName, or "".
    ''' </summary>
    Public Function IPDNS(ByVal strHostName As String) As String
        Try
            ' Any lookup error yields "". IPv6 addresses are skipped, so a host with only IPv6
            ' addresses also yields "".
            For Each Address As System.Net.IPAddress In System.Net.Dns.GetHostAddresses(strHostName)
                If Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then Return Address.ToString
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The address the DNS on the internet gives, "" without internet.
    ''' </summary>
    Public Function WebDNS(ByVal strHostName As String) As String
        ' The lookup itself is IPDNS; this function only adds the cThisApp.InternetAvailable gate.
        If Not cThisApp.InternetAvailable Then Return ""
        Return IPDNS(strHostName)
    End Function

    ''' <summary>
    ''' Appends "ip host" to the hosts file when the host is not in it yet.
    ''' </summary>
    Public Sub Add_EtcHostRecord(ByVal strIP As String, ByVal strHostName As String)
        ' Nothing is written when the host already has an entry; a write failure is logged as info
        ' and does not change the status.
        If IPEtcHost(strHostName) <> "" Then Exit Sub
        Try
            File.AppendAllText(HostsFile(), strIP & vbTab & strHostName & vbCrLf)
        Catch ex As Exception
            Logger("I", "hosts " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Compares the address of strHostName with strIPCheck. Online, it checks the internet DNS
    ''' answer (adding it to the hosts file when the host is not there yet) and then the local
    ''' resolver answer. Offline, it logs an amber notice and checks the hosts file entry instead.
    ''' It returns False on any mismatch or missing local answer, and failures are logged with "E",
    ''' which Logger shows as Unknown.
    ''' </summary>
    Public Function ChkHostname(ByVal strHostName As String, ByVal strIPCheck As String) As Boolean
        Dim strTemp As String
        Dim strNameServerIP As String
        ChkHostname = True
        ' Read before the branch, also because IPEtcHost sets blnHostsFilePresent, which the
        ' offline branch uses.
        strTemp = IPEtcHost(strHostName)

        If cThisApp.InternetAvailable Then
            'global dns
            strNameServerIP = WebDNS(strHostName)
            If strNameServerIP <> "" Then
                'IP from DNS found
                If strIPCheck = strNameServerIP Then
                    Logger("G", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": Global DNS IP adres van host " & strHostName & " [" & strNameServerIP & "] " & m_Lang.Translate_Text("TEXT0059", "", "", "") & " [" & strIPCheck & "]")
                Else
                    Logger("E", m_Lang.Translate_Text("TEXT0000", "", "", "") & ": Global DNS IP adres van host " & strHostName & " [" & strNameServerIP & "], " & m_Lang.Translate_Text("TEXT0060", "", "", "") & " [" & strIPCheck & "]" & _
                        vbCrLf & "----> " & m_Lang.Translate_Text("TEXT0058", "", "", "") & cThisApp.Company)
                    ChkHostname = False
                    ' Only a mismatch of the internet lookup clears blnGlobalDNSCheck; local
                    ' mismatches only change the return value.
                    blnGlobalDNSCheck = False
                End If
                'add to etchost if not there
                Add_EtcHostRecord(strNameServerIP, strHostName)
            Else
                'No DNS found, do nothing
            End If

            'local DNS
            strNameServerIP = IPDNS(strHostName)
            ' A missing local answer is a failure, unlike a missing internet answer, which is
            ' passed over without a line.
            If strNameServerIP <> "" Then
                'check ip
                If strNameServerIP = strIPCheck Then
                    Logger("G", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": lokaal DNS " & m_Lang.Translate_Text("TEXT0056", "", "", "") & strHostName & " [" & strNameServerIP & "] " & m_Lang.Translate_Text("TEXT0059", "", "", "") & " [" & strIPCheck & "]")
                Else
                    Logger("E", m_Lang.Translate_Text("TEXT0000", "", "", "") & ": lokaal DNS " & m_Lang.Translate_Text("TEXT0056", "", "", "") & strHostName & " [" & strNameServerIP & "] " & m_Lang.Translate_Text("TEXT0060", "", "", "") & " [" & strIPCheck & "]" & vbCrLf & "  ----> " & m_Lang.Translate_Text("TEXT0058", "", "", "") & cThisApp.Company)
                    ChkHostname = False
                End If
            Else
                'no IP found via DNS
                Logger("E", m_Lang.Translate_Text("TEXT0000", "", "", "") & ": lokaal DNS " & m_Lang.Translate_Text("TEXT0056", "", "", "") & strHostName & " " & m_Lang.Translate_Text("TEXT0057", "", "", "") & vbCrLf & "  ----> " & m_Lang.Translate_Text("TEXT0058", "", "", "") & cThisApp.Company)
                ChkHostname = False
            End If

        Else
            ' The amber notice is logged first, so an offline check always ends at least Amber.
            Logger("A", m_Lang.Translate_Text("TEXT0001", "", "", "") & ": " & m_Lang.Translate_Text("TEXT0054", "", "", ""))
            'check etchosts
            If strTemp <> "" Then
                'check ip
                If strTemp = strIPCheck Then
                    Logger("I", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": lokaal EtcHosts IP adres van host " & strHostName & " is [" & strTemp & "] " & m_Lang.Translate_Text("TEXT0059", "", "", "") & " " & strIPCheck)
                Else
                    Logger("E", m_Lang.Translate_Text("TEXT0000", "", "", "") & ": lokaal EtcHosts IP adres van host " & strHostName & m_Lang.Translate_Text("TEXT0057", "", "", "") & vbCrLf & "  ----> " & m_Lang.Translate_Text("TEXT0058", "", "", "") & cThisApp.Company)
                    ChkHostname = False
                End If
            Else
                'no IP found
                If blnHostsFilePresent Then
                    ' An absent entry is reported only when the hosts file exists, and it does not
                    ' change the return value.
                    Logger("I", m_Lang.Translate_Text("TEXT0003", "", "", "") & ": " & m_Lang.Translate_Text("TEXT0055", "", "", "") & " " & strHostName)
                End If
            End If

        End If

    End Function
    ''' <summary>
    ''' Returns True and logs green when the file exists and, if blnWriteable is set, is not
    ''' read-only; otherwise it logs with strSeverity and returns False. Green lines are logged even
    ''' when blnShowOnlyErrors is set.
    ''' </summary>
    Public Function ChkFile(ByVal strSeverity As String, ByVal strFilePath As String, Optional ByVal blnWriteable As Boolean = False) As Boolean
        ChkFile = True
        If My.Computer.FileSystem.FileExists(strFilePath) Then
            If blnWriteable Then
                If My.Computer.FileSystem.GetFileInfo(strFilePath).IsReadOnly Then
                    ChkFile = False
                    Logger(strSeverity, m_Lang.Translate_Text("TEXT0000", "", "", "") & ": " & m_Lang.Translate_Text("TEXT0026", "", "", "") & " " & strFilePath & " " & m_Lang.Translate_Text("TEXT0064", "", "", ""))
                Else
                    Logger("G", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": " & m_Lang.Translate_Text("TEXT0026", "", "", "") & " " & strFilePath & " " & m_Lang.Translate_Text("TEXT0065", "", "", ""))
                End If
            Else
                Logger("G", m_Lang.Translate_Text("TEXT0002", "", "", "") & ": " & m_Lang.Translate_Text("TEXT0026", "", "", "") & " " & strFilePath & " " & m_Lang.Translate_Text("TEXT0028", "", "", ""))
            End If
        Else
            ChkFile = False
            Logger(strSeverity, m_Lang.Translate_Text("TEXT0000", "", "", "") & ": " & m_Lang.Translate_Text("TEXT0026", "", "", "") & " " & strFilePath & " " & m_Lang.Translate_Text("TEXT0029", "", "", ""))
        End If
    End Function
    ''' <summary>
    ''' An existence test only; strSeverity is not consulted, and the FolderExist row does its own
    ''' logging with that letter.
    ''' </summary>
    Public Function ChkFolder(ByVal strSeverity As String, ByVal strFolderPath As String) As Boolean
        If My.Computer.FileSystem.DirectoryExists(strFolderPath) Then
            ChkFolder = True
        Else
            ChkFolder = False
        End If
    End Function

    ''' <summary>
    ''' Counts subfolders at every depth, not only direct children, and compares the count with
    ''' NumSubfolders; a missing folder fails.
    ''' </summary>
    Public Function ChkOSMTilesFolder(FolderPath As String, NumSubfolders As Integer) As Boolean
        Dim intFolders As Integer
        If My.Computer.FileSystem.DirectoryExists(FolderPath) Then
            intFolders = Directory.GetDirectories(FolderPath, "*", SearchOption.AllDirectories).Count
            If intFolders < NumSubfolders Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function
    Public Function GetVersion(ProgramPath As String) As String
        Dim aFilename As String

        Dim objFile As FileVersionInfo
        aFilename = ProgramPath
        objFile = FileVersionInfo.GetVersionInfo(aFilename)
        GetVersion = objFile.ProductMajorPart & "." & objFile.ProductMinorPart & "." & objFile.ProductBuildPart & "." & objFile.ProductPrivatePart
    End Function

    ''' <summary>
    ''' Compares dotted versions part by part and returns a VersionStatusEnum. Both strings must
    ''' have the same number of parts, and every part must be numeric, since CInt throws otherwise.
    ''' A non-zero last part marks a beta reference or a beta install; the "aprsis" and "vara"
    ''' vendors are exempt from this, compared case-sensitively.
    ''' </summary>
    Public Function VersionCheck(ByVal tobechecked As String, ByVal reference As String, ByVal vendor As String) As VersionStatusEnum
        Dim lngCheckItems() As String
        Dim lngReferenceItems() As String
        Dim intReturn As Integer
        Dim i As Integer
        Dim blnBetaFound As Boolean
        Dim Status As VersionStatusEnum
        blnBetaFound = False
        Dim blnEvenCheck As Boolean = False

        'split the versions in strings of parts
        lngCheckItems = Split(tobechecked, ".")
        ' blnBetaFound, decided next from the reference's last part, only affects the
        ' not-installed result below.
        lngReferenceItems = Split(reference, ".")

        'check if we are beta
        If CInt(lngReferenceItems(lngReferenceItems.Count - 1)) <> 0 Then
            blnBetaFound = True
            'limit betatesting for ph3j modules which follow the beta data strictly
            Select Case vendor
                Case "aprsis", "vara"
                    blnBetaFound = False
            End Select
        End If

        If lngCheckItems.Count <> lngReferenceItems.Count Then
            'ALERT, FORMAT IS NOT CORRECT
            Status = VersionStatusEnum.VersionError
            VersionCheck = Status

            Exit Function
        End If


        'try the easy return simple version compare
        If tobechecked = "0.0.0.0" Then
            If blnBetaFound Then
                VersionCheck = VersionStatusEnum.BetaNotInstalled
            Else
                VersionCheck = VersionStatusEnum.NotInstalled
            End If
            Exit Function
        End If

        'proceed with more advanced check, checking all positions

        'preset blnevencheck
        If CInt(lngCheckItems(lngCheckItems.Count - 1)) <> 0 Then
            blnEvenCheck = True
            'limit betatesting for ph3j modules which follow the beta data strictly
            Select Case vendor
                Case "aprsis", "vara"
                    blnEvenCheck = False
            End Select
        End If

        intReturn = 0
        For i = lngReferenceItems.Count - 1 To 0 Step -1

            If CInt(lngCheckItems(i)) <> CInt(lngReferenceItems(i)) Then
                If CInt(lngCheckItems(i)) > CInt(lngReferenceItems(i)) Then
                    intReturn = 1
                Else
                    intReturn = -1
                End If
            End If
        Next
        Select Case intReturn
            Case -1
                If blnEvenCheck Then
                    VersionCheck = VersionStatusEnum.BetaUpgrade
                Else
                    VersionCheck = VersionStatusEnum.Upgrade
                End If

            Case 0
                If blnEvenCheck Then
                    VersionCheck = VersionStatusEnum.BetaUpToDate
                Else
                    VersionCheck = VersionStatusEnum.UpToDate
                End If

            ' The installed version is newer. "ph3j" reports a downgrade, and "winlink" counts as
            ' BetaUpToDate for a beta install and as Report otherwise. Any other vendor gets
            ' Report.
            Case 1
                Select Case vendor
                    Case "ph3j"
                        If blnEvenCheck Then
                            VersionCheck = VersionStatusEnum.BetaDowngrade
                        Else
                            VersionCheck = VersionStatusEnum.Downgrade
                        End If
                    Case "winlink"
                        'Winlink is newer than the "fixed" number of known version, so hitinf the update manager. cannot downgrade
                        If blnEvenCheck Then
                            VersionCheck = VersionStatusEnum.BetaUpToDate
                        Else
                            VersionCheck = VersionStatusEnum.Report
                        End If
                    Case Else
                        VersionCheck = VersionStatusEnum.Report
                End Select

        End Select

    End Function


End Module
