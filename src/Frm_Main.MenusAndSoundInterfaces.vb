' Handles the main form's menu items, buttons, timers and text-box key presses, mostly by passing
' control to form-level routines and shared objects such as cThisApp, Sitedata, SyncFolder,
' SingleStation, DualRMS_First and DualRMS_Second. The sound-interface check boxes write to the
' station objects only while FormFilling is false, and they call UserInteraction first; the Exit
' item saves only when UserInteractionOccurred, and Save settings calls ResetUserInteraction. Two
' timers act as one-shot delays, because each disables itself on its first tick: one blanks the
' action summary, and the other re-enables the sync button that the sync handler disabled. The
' three frequency boxes each carry the same key filter, which allows a digits, dot, digits pattern
' based only on the current text length.
Imports System.ComponentModel
Imports System.IO

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub CmbProfiles_Enter(sender As Object, e As EventArgs) Handles CmbProfiles.Enter
    End Sub

    ''' <summary>
    ''' Every time focus leaves the profile box, its text goes back to StrProfileDefault and its
    ''' background to white, so typed text is not kept in the box.
    ''' </summary>
    Private Sub CmbProfiles_Leave(sender As Object, e As EventArgs) Handles CmbProfiles.Leave
        With CmbProfiles
            .Text = StrProfileDefault
            .BackColor = Color.White
        End With
    End Sub

    ''' <summary>
    ''' One-shot timer: it passes two empty strings to ShowActionSummary to blank the summary, then
    ''' disables itself, so the summary is cleared once each time something enables the timer.
    ''' </summary>
    Private Sub TmrClearShowProgramAction_Tick(sender As Object, e As EventArgs) Handles TmrClearShowProgramAction.Tick
        ShowActionSummary("", "")
        TmrClearShowProgramAction.Enabled = False
    End Sub

    Private Sub CmbProfiles_DockChanged(sender As Object, e As EventArgs) Handles CmbProfiles.DockChanged

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)
        RecreateDWSShortcuts()
    End Sub

    ''' <summary>
    ''' Show opens Frm_Cleanup modelessly, so the main form stays usable while the cleanup form is
    ''' open.
    ''' </summary>
    Private Sub CleanupOldLogfilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CleanupOldLogfilesToolStripMenuItem.Click
        Frm_Cleanup.Show()
    End Sub

    Private Sub ShowLastLogfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowLastLogfileToolStripMenuItem.Click
        Display_loggingfile()
    End Sub

    Private Sub OpenBackupFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenBackupFolderToolStripMenuItem.Click

        Try
            ' The folder is wrapped in double quotes so that a path with spaces reaches
            ' explorer.exe as one argument; if the start throws, the translated TEXT0051 text is
            ' shown with the folder path under it.
            Process.Start("explorer.exe", """" & cThisApp.BackupFolder & """")
        Catch ex As Exception
            MsgBox(m_Lang.Translate_Text("TEXT0051", "", "", "") & vbCrLf & cThisApp.BackupFolder, vbCritical, cThisApp.Title & " , Error")
        End Try
    End Sub

    Private Sub OpenLogsFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenLogsFolderToolStripMenuItem.Click

        Try
            ' Same pattern as the backup folder item, but for cThisApp.LogFolder and with the
            ' translated TEXT0050 text.
            Process.Start("explorer.exe", """" & cThisApp.LogFolder & """")
        Catch ex As Exception
            MsgBox(m_Lang.Translate_Text("TEXT0050", "", "", "") & vbCrLf & cThisApp.LogFolder, vbCritical, cThisApp.Title & " , Error")
        End Try
    End Sub

    Private Sub CheckEnvironmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckEnvironmentToolStripMenuItem.Click
        ' The order is: save settings, run DoCheckAll(True), start the web send thread, then
        ' refresh the status display and the menu options, so the two display calls run after the
        ' check.
        Save_Settings()
        DoCheckAll(True)

        StartWebSendThread()

        DisplayStatus()
        SetMenuOptions()

    End Sub

    Private Sub CreateDesktopShortcutsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateDesktopShortcutsToolStripMenuItem.Click
        RecreateDWSShortcuts()

    End Sub

    ''' <summary>
    ''' The YouTube, website and revision-history items differ only in the AppDefaults URL and the
    ''' error text, and a failure to start explorer.exe ends in a message box rather than an
    ''' exception leaving the handler.
    ''' </summary>
    Private Sub YoutubeChannelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YoutubeChannelToolStripMenuItem.Click
        Dim strURL As String

        strURL = AppDefaults.DWS_YOUTUBE_CHANNEL
        Try
            Process.Start("explorer.exe", """" & strURL & """")      'open url in default system browser
        Catch ex As Exception
            MsgBox("Error starting webbrowser for " & strURL, vbOKOnly + vbExclamation, cThisApp.Title)
        End Try
    End Sub


    Private Sub TELROTIAWebsiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TELROTIAWebsiteToolStripMenuItem.Click
        Dim strURL As String

        strURL = AppDefaults.DWS_URL
        Try
            Process.Start("explorer.exe", """" & strURL & """")      'open url in default system browser
        Catch ex As Exception
            MsgBox("Error starting webbrowser for " & strURL, vbOKOnly + vbExclamation, cThisApp.Title)
        End Try
    End Sub

    Private Sub RevisionHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RevisionHistoryToolStripMenuItem.Click
        Dim strURL As String

        strURL = AppDefaults.DWS_REVISION_HISTORY_URL
        Try
            Process.Start("explorer.exe", """" & strURL & """")      'open url in default system browser
        Catch ex As Exception
            ' Unlike the other two link items, this message includes the exception text and uses
            ' the information icon.
            MsgBox("Revision history not found" & vbCrLf & ex.Message, vbOKOnly + vbInformation, cThisApp.Title)
        End Try
    End Sub

    Private Sub CreateExtraProgramsDesktopShortcutsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateExtraProgramsDesktopShortcutsToolStripMenuItem.Click
        Do_shortcuts_extra_programs()
    End Sub


    ''' <summary>
    ''' Nothing happens when no row is selected; otherwise the first selected row's second column
    ''' (SubItems(1)) is handed to UpdateProgram as the file name, so that column must keep holding
    ''' the file name.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        'user selects a program to be updated
        If ListView1.SelectedItems.Count > 0 Then
            UpdateProgram(ListView1.SelectedItems(0).SubItems(1).Text)  'send filename to  program update routine
        End If
    End Sub

    Private Sub InstallReleasedDWCVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallReleasedDWCVersionToolStripMenuItem.Click
        ' AppPath and DownloadURL are set before DownloadAppInfo is called; DownloadAppInfo
        ' returns a Boolean and, on failure, its ErrorMessage is placed into the translated text.
        ' ProcessInline runs only after a successful download.
        Dim updater As ClsUpdate = NewUpdater()
        ' The VELSAVIO path under strDWS_Root does two jobs: it is inserted into the translated
        ' error message, and its existence decides whether that message is shown.
        Dim strReleasedCheckUpdatedFolder As String = strDWS_Root & "\installscripts\VELSAVIO"
        Dim errormessage As String

        With updater
            'INPUT to download updater's initialisation file 
            .AppPath = Application.ExecutablePath
            .DownloadURL = AppDefaults.UPDATER_DOWNLOAD

            If Not .DownloadAppInfo Then
                'An error occurred during install. Updater's OUTPUT
                errormessage = m_Lang.Translate_Text("error occurred during install of released version", .ErrorMessage, strReleasedCheckUpdatedFolder, "")
                ' On a failed download the message is shown only when the VELSAVIO install-scripts
                ' folder exists; otherwise nothing is shown.
                If System.IO.Directory.Exists(strReleasedCheckUpdatedFolder) Then

                    ' The dialog title is cThisApp.Title with the translated download-failure text
                    ' appended directly.
                    MsgBox(errormessage, vbInformation + vbOKOnly, cThisApp.Title & m_Lang.Translate_Text("failed to download from Internet", "", "", ""))
                End If
            Else
                .ProcessInline()

            End If
        End With
    End Sub

    ''' <summary>
    ''' These three start-up script boxes write straight to Sitedata, without a FormFilling check
    ''' and without calling UserInteraction.
    ''' </summary>
    Private Sub ChbBeforeStartup_CheckedChanged(sender As Object, e As EventArgs) Handles ChbBeforeStartup.CheckedChanged
        'save the status to the config file
        Sitedata.UseDWCBeforeStartupScript = ChbBeforeStartup.Checked
    End Sub

    Private Sub ChbAfterStartup_CheckedChanged(sender As Object, e As EventArgs) Handles ChbAfterStartup.CheckedChanged
        'save the status to the config file
        Sitedata.UseDWCAfterStartupScript = ChbAfterStartup.Checked
    End Sub

    Private Sub ChbAfterShutdown_CheckedChanged(sender As Object, e As EventArgs) Handles ChbAfterShutdown.CheckedChanged
        'save the status to the config file
        Sitedata.UseDWCAfterShutdownScript = ChbAfterShutdown.Checked
    End Sub

    Private Sub ChkSoundInterfacesUZ7HO_CheckedChanged(sender As Object, e As EventArgs)
        If FormFilling Then
            'do not do anything in the monitorsound check marks
        End If

    End Sub

    Private Sub ChkSoundInterfacesUZ7HO_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Double-clicking the synced-folder tree passes the currently selected node to
    ''' OpenContainingFolder.
    ''' </summary>
    Private Sub TrvSyncedFolder_DoubleClick(sender As Object, e As EventArgs) Handles TrvSyncedFolder.DoubleClick
        OpenContainingFolder(TrvSyncedFolder.SelectedNode)
    End Sub

    ''' <summary>
    ''' While FormFilling is true the change is ignored, so setting the box from code neither calls
    ''' UserInteraction nor changes DualRMS_First; only a change made with FormFilling false reaches
    ''' both.
    ''' </summary>
    Private Sub ChkDualRMS1SoundInterfacesUZ7HO_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDualRMS1SoundInterfacesUZ7HO.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            DualRMS_First.MonitorSoundInterfaceUZ7HO = ChkDualRMS1SoundInterfacesUZ7HO.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same guard, with the VARA FM flag of DualRMS_First.
    ''' </summary>
    Private Sub ChkDualRMS1SoundInterfacesVARAFM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDualRMS1SoundInterfacesVARAFM.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            DualRMS_First.MonitorSoundInterfaceVARAFM = ChkDualRMS1SoundInterfacesVARAFM.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same guard, with the VARA HF flag of DualRMS_First.
    ''' </summary>
    Private Sub ChkDualRMS1SoundInterfacesVARAHF_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDualRMS1SoundInterfacesVARAHF.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            DualRMS_First.MonitorSoundInterfaceVARAHF = ChkDualRMS1SoundInterfacesVARAHF.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same guard, but the value goes to DualRMS_Second.
    ''' </summary>
    Private Sub ChkDualRMS2SoundInterfacesUZ7HO_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDualRMS2SoundInterfacesUZ7HO.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            DualRMS_Second.MonitorSoundInterfaceUZ7HO = ChkDualRMS2SoundInterfacesUZ7HO.Checked
        End If
    End Sub

    Private Sub ChkDualRMS2SoundInterfacesVARAFM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDualRMS2SoundInterfacesVARAFM.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            DualRMS_Second.MonitorSoundInterfaceVARAFM = ChkDualRMS2SoundInterfacesVARAFM.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same guard for the single-station boxes, writing into SingleStation.
    ''' </summary>
    Private Sub ChkSingleSoundInterfacesUZ7HO_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSingleSoundInterfacesUZ7HO.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            SingleStation.MonitorSoundInterfaceUZ7HO = ChkSingleSoundInterfacesUZ7HO.Checked
        End If
    End Sub

    Private Sub ChkSingleSoundInterfacesVARAFM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSingleSoundInterfacesVARAFM.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            SingleStation.MonitorSoundInterfaceVARAFM = ChkSingleSoundInterfacesVARAFM.Checked
        End If
    End Sub

    Private Sub ChkSingleSoundInterfacesVARAHF_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSingleSoundInterfacesVARAHF.CheckedChanged
        If FormFilling = False Then
            UserInteraction()
            SingleStation.MonitorSoundInterfaceVARAHF = ChkSingleSoundInterfacesVARAHF.Checked
        End If
    End Sub

    ''' <summary>
    ''' This tick follows BtnSyncSynchronizedFolder_Click, which disabled the button and enabled
    ''' this timer. The tick re-enables the button and stops the timer, so a new sync can start only
    ''' after one timer interval.
    ''' </summary>
    Private Sub TmrSyncFolderScanInterval_Tick(sender As Object, e As EventArgs) Handles TmrSyncFolderScanInterval.Tick
        BtnSyncSynchronizedFolder.Enabled = True
        TmrSyncFolderScanInterval.Enabled = False
    End Sub

    Private Sub BtnConfigSoundInterfaceSingleStationUZ7HO_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceSingleStationUZ7HO.Click
        ' The executable path is built as the ProgramPaths folder, then the platform directory
        ' separator, then the executable name, and the folder itself is passed as the second
        ' argument with an empty third argument.
        Proc_start(ProgramPaths.UZ7HO & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeUZ7HO, ProgramPaths.UZ7HO, "")
    End Sub

    Private Sub BtnConfigSoundInterfaceSingleStationVARAFM_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceSingleStationVARAFM.Click
        Proc_start(ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAFM, ProgramPaths.VARAFM, "")
    End Sub

    Private Sub BtnConfigSoundInterfaceSingleStationVARAHF_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceSingleStationVARAHF.Click
        Proc_start(ProgramPaths.VARAHF & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAHF, ProgramPaths.VARAHF, "")
    End Sub

    ''' <summary>
    ''' The dual-RMS VHF buttons start the same ProgramPaths executables as the matching
    ''' single-station buttons.
    ''' </summary>
    Private Sub BtnConfigSoundInterfaceDualRMSVHFUZ7HO_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceDualRMSVHFUZ7HO.Click
        Proc_start(ProgramPaths.UZ7HO & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeUZ7HO, ProgramPaths.UZ7HO, "")
    End Sub

    Private Sub BtnConfigSoundInterfaceDualRMSVHFVARAFM_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceDualRMSVHFVARAFM.Click
        Proc_start(ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAFM, ProgramPaths.VARAFM, "")
    End Sub

    Private Sub BtnConfigSoundInterfaceDualRMSVHFVARAHF_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceDualRMSVHFVARAHF.Click
        Proc_start(ProgramPaths.VARAHF & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAHF, ProgramPaths.VARAHF, "")
    End Sub

    Private Sub BtnConfigSoundInterfaceDualRMSUHFUZ7HO_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceDualRMSUHFUZ7HO.Click
        Dim strUZ7HOUHFpath As String
        ' The UHF second-station programs do not come from ProgramPaths; they sit in fixed folders
        ' under strDWS_Root, for example strDWS_Root\2ndRMS\UZ7HO\2nd_soundmodem.exe, started with
        ' that folder as the second argument.
        strUZ7HOUHFpath = strDWS_Root & "\2ndRMS\UZ7HO"
        Proc_start(strUZ7HOUHFpath & "\2nd_soundmodem.exe", strUZ7HOUHFpath, "")
    End Sub

    Private Sub BtnConfigSoundInterfaceDualRMSUHFVARAFM_Click(sender As Object, e As EventArgs) Handles BtnConfigSoundInterfaceDualRMSUHFVARAFM.Click
        Dim strUZ7HOUHFpath As String
        ' Same layout for VARA FM: the folder "vara fm" under 2ndRMS with 2nd_varafm.exe, reusing
        ' the variable name from the UZ7HO button.
        strUZ7HOUHFpath = strDWS_Root & "\2ndRMS\vara fm"
        Proc_start(strUZ7HOUHFpath & "\2nd_varafm.exe", strUZ7HOUHFpath, "")
    End Sub

    Private Sub TmrNetworkStatus_Tick(sender As Object, e As EventArgs) Handles tmrNetworkStatus.Tick
        ' Each tick calls InternetAvailable first and then DisplayVersions.
        InternetAvailable()
        DisplayVersions()
    End Sub

    Private Sub TxbSingleRMSFrequency_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbSingleRMSFrequency.KeyPress

        ' Handles event where keys are pressed while cursour is in the text box. Only numbers, "." and &bs; are passed
        Const fullLength As Integer = 8
        Const defaultLength As Integer = 4
        ' We always check the length of the fields. If they exceed maximum, nothing is accepted; at maximum only &bs;
        ' Else if the field is less than default -1, only numbers handled
        ' Else if the field is default -1, only "." is handled
        Dim length As Integer = TxbSingleRMSFrequency.Text.Length
        ' Setting KeyChar to the null character replaces the typed key, so the text box inserts
        ' nothing; the rules below only ever let a key through or blank it this way.
        If length > fullLength Then
            e.KeyChar = ChrW(0)
        Else
            ' Lengths 0 to 2 accept only digits 0-9 (codes 48-57) or backspace.
            If length < defaultLength - 1 Then
                Select Case e.KeyChar
                    Case ChrW(48) To ChrW(57)
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' At length 3 only a dot or backspace passes. With "145" in the box, typing "1" is
            ' dropped but "." gives "145.".
            If length = defaultLength - 1 Then
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case "."
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' Lengths 4 to 7 accept digits or backspace again. For example, "145.050" (7
            ' characters) still takes one digit to become "145.0500".
            If (length >= defaultLength) And (length < fullLength) Then
                Select Case e.KeyChar
                    Case ChrW(48) To ChrW(57)
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' At exactly 8 characters only backspace passes. The checks use the whole text length,
            ' not the caret position or selection, so a digit typed at the start of "145." is
            ' dropped as well.
            If length = fullLength Then
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            ElseIf length > fullLength Then
                e.KeyChar = ChrW(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same length-based filter as the single-RMS box, applied to the dual VHF frequency text.
    ''' </summary>
    Private Sub TxbDualVHFFrequency_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbDualVHFFrequency.KeyPress


        ' Handles event where keys are pressed while cursour is in the text box. Only numbers, "." and &bs; are passed
        Const fullLength As Integer = 8
        Const defaultLength As Integer = 4
        ' We always check the length of the fields. If they exceed maximum, nothing is accepted; at maximum only &bs;
        ' Else if the field is less than default -1, only numbers handled
        ' Else if the field is default -1, only "." is handled
        Dim length As Integer = TxbDualVHFFrequency.Text.Length
        If length > fullLength Then
            e.KeyChar = ChrW(0)
        Else
            ' Lengths 0 to 2: digits or backspace.
            If length < defaultLength - 1 Then
                Select Case e.KeyChar
                    Case ChrW(48) To ChrW(57)
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' Length 3: only a dot or backspace.
            If length = defaultLength - 1 Then
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case "."
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' Lengths 4 to 7: digits or backspace; at 8, only backspace.
            If (length >= defaultLength) And (length < fullLength) Then
                Select Case e.KeyChar
                    Case ChrW(48) To ChrW(57)
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            If length = fullLength Then
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            ElseIf length > fullLength Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same length-based filter again, for the dual UHF frequency text.
    ''' </summary>
    Private Sub TxbDualUHFFrequency_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbDualUHFFrequency.KeyPress


        ' Handles event where keys are pressed while cursour is in the text box. Only numbers, "." and &bs; are passed
        Const fullLength As Integer = 8
        Const defaultLength As Integer = 4
        ' We always check the length of the fields. If they exceed maximum, nothing is accepted; at maximum only &bs;
        ' Else if the field is less than default -1, only numbers handled
        ' Else if the field is default -1, only "." is handled
        Dim length As Integer = TxbDualUHFFrequency.Text.Length
        If length > fullLength Then
            e.KeyChar = ChrW(0)
        Else
            ' Lengths 0 to 2: digits or backspace.
            If length < defaultLength - 1 Then
                Select Case e.KeyChar
                    Case ChrW(48) To ChrW(57)
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' Length 3: only a dot or backspace.
            If length = defaultLength - 1 Then
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case "."
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            ' Lengths 4 to 7: digits or backspace; at 8, only backspace.
            If (length >= defaultLength) And (length < fullLength) Then
                Select Case e.KeyChar
                    Case ChrW(48) To ChrW(57)
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            End If
            If length = fullLength Then
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case Else
                        e.KeyChar = ChrW(0)
                End Select
            ElseIf length > fullLength Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    Private Sub BtnOpenSynchronizedFolder_Click(sender As Object, e As EventArgs) Handles BtnOpenSynchronizedFolder.Click
        ' Init runs before SyncFolder.FolderName is read. The wait cursor is reset after the Try
        ' block, so it is restored both when explorer starts and when the error message is shown.
        Cursor = Cursors.WaitCursor
        Init()
        Try
            Process.Start("explorer.exe", SyncFolder.FolderName)
        Catch ex As Exception
            MsgBox(m_Lang.Translate_Text("TEXT0051", "", "", "") & vbCrLf & SyncFolder.FolderName, vbCritical, cThisApp.Title & " , Error")
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub BtnSyncSynchronizedFolder_Click(sender As Object, e As EventArgs) Handles BtnSyncSynchronizedFolder.Click
        Cursor = Cursors.WaitCursor
        ' The button is disabled and the interval timer started before any work, so repeated
        ' clicks are blocked until TmrSyncFolderScanInterval_Tick re-enables the button.
        BtnSyncSynchronizedFolder.Enabled = False
        TmrSyncFolderScanInterval.Enabled = True
        Init()

        'Here starts the sync of the synced folder
        SyncFolder.status = CheckSyncFolder(True, cThisApp.InternetAvailable)


        ' Only these two statuses get extra handling; any other result of CheckSyncFolder goes
        ' straight on to the check and display refresh below.
        Select Case SyncFolder.status
            Case SyncFolderStatusEnum.ErrorDownloadingFile
                MsgBox("error downloading file", vbOKOnly + vbExclamation, cThisApp.Title & ", error sync folder")
            Case SyncFolderStatusEnum.SynchronizedWithObsolete
                ' DeleteObsoleteFiles reports a failure by changing SyncFolder.status, which is
                ' why the status is tested again right after the call.
                DeleteObsoleteFiles()
                If SyncFolder.status = SyncFolderStatusEnum.ErrorDeletingObsoleteFiles Then
                    MsgBox("could not delete all obsolete files in the SyncFolder, please make sure the files are not in use", vbOKOnly + vbExclamation, cThisApp.Title & ", error deleting all obsolte files")
                End If
        End Select

        ' Reset to CheckStatus.Green just before CheckItemsFromCheckFile and SetColorMenuStrip, so the menu
        ' colour comes from this pass and not from a status left by an earlier check.
        TheCheckStatus = CheckStatus.Green
        CheckItemsFromCheckFile()
        SetColorMenuStrip()
        ' The sync tab is filled last, after any obsolete files have been deleted and the menu
        ' colour has been set.
        Fill_SyncFolder_Tab()
        Cursor = Cursors.Default

    End Sub

    Private Sub SaveSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        ' Save_Settings runs before ResetUserInteraction; the Exit item reads
        ' UserInteractionOccurred to decide whether it must save.
        Save_Settings()
        ResetUserInteraction()
    End Sub

    ''' <summary>
    ''' Frm_CheckEnv, the application's main form, is only hidden, so DWC ends here; changes are
    ''' saved first.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' The End statement stops the process at once, so normal form closing events do not run;
        ' any saving has to happen here first.
        If UserInteractionOccurred Then Save_Settings()
        End
    End Sub

    Private Sub OnlyErrorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlyErrorsToolStripMenuItem.Click
        ' The flag and the menu check mark are kept equal by copying the toggled value into
        ' Checked.
        blnShowOnlyErrors = Not blnShowOnlyErrors
        OnlyErrorsToolStripMenuItem.Checked = blnShowOnlyErrors
    End Sub

    ''' <summary>
    ''' The start-up script is written again with or without its debug window.
    ''' </summary>
    Private Sub DebugStartupScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugStartupScriptToolStripMenuItem.Click
        cThisApp.Debug = Not cThisApp.Debug
        ' The check mark mirrors the new Debug value before CreateScript runs.
        DebugStartupScriptToolStripMenuItem.Checked = cThisApp.Debug
        CreateScript()
    End Sub

    Private Sub ProbleemoplossingsinformatieToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProbleemoplossingsinformatieToolStripMenuItem.Click
        ' The information text is built once and used for both the clipboard and the message box,
        ' so the two always match.
        Dim info As String = ProblemSolvingInformation()
        CopyToClipboard(info)
        MsgBox(info, MsgBoxStyle.Information, cThisApp.Title)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' The About text joins title, build date, company with support team, DWS version and,
        ' after a blank line, the translators list.
        MsgBox(cThisApp.Title & vbCrLf & "Build date " & cThisApp.BuildDate & vbCrLf & cThisApp.Company & ", " & cThisApp.SupportTeam & vbCrLf &
               Get_DWSVersion() & vbCrLf & vbCrLf & m_Lang.Translators, MsgBoxStyle.Information, cThisApp.Title)
    End Sub

    Private Sub UserManualPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserManualPDFToolStripMenuItem.Click
        Mod_Tutorial.Start()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws;
        ' components are disposed only when disposing is True and the container exists.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
