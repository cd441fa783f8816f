' Runs the startup environment checks, shows their result, and then either hands over to the main
' window or, when a valid command line is given and the checks pass, configures and launches the
' requested mode directly. The Load handler drives the whole sequence: initialisation, reading ini
' settings, DoCheckAll, an optional download of a newer release, the status display, and finally
' command-line handling. The shared TheCheckStatus value decides what happens next in Load,
' EndProgramAfterCLIStart and the Continue button. Green, Beta and Amber lead on to the main
' window, while Red ends the process. A countdown timer can also open the main window on its own,
' and KeepFormOpenTime is its counter.
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Permissions

Public Class Frm_CheckEnv
    ''' <summary>
    ''' Countdown counter for TimerContinueButton. Load sets it to 5, each tick subtracts one, and
    ''' the main window opens when it reaches 2, which is on the third tick.
    ''' </summary>
    Public KeepFormOpenTime As Integer

    Private Sub FrmCheckEnv_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' The order matters here. Defaults and application info are set before the title uses
    ''' cThisApp, and language, modes and settings are read before DoCheckAll runs. Command-line
    ''' handling comes last because it depends on the final check status.
    ''' </summary>
    Private Sub FrmCheckEnv_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Stop display for ProgressBar
        TimerRemoveProgressBar.Enabled = False

        Init_default_values()
        SetThisApp()

        ' locate from language file
        BtnCheckEnvContinue.Enabled = True
        Me.Text = cThisApp.Application & " running checks on DWS"
        ToolStripProgressBarCheckfile.Visible = True
        ToolStripVersionText.Text = Get_DWSVersion() & ", " & cThisApp.Title
        BtnCheckEnvClipboard.Visible = False
        BtnCheckEnvContinue.Visible = False
        BtnCheckEnvContinue.Text = "-----"
        Me.Cursor = Cursors.WaitCursor
        ' Showing and refreshing the form inside Load paints it before the long-running checks
        ' start, so the user sees the window and the wait cursor during them.
        Me.Show()
        Me.Refresh()

        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        ' initialze check log
        strCheckLogAll = ""
        ' Translations must be loaded before the clipboard button tooltip is translated further
        ' down and before DoCheckAll writes its results.
        Init_language()
        Init_Organization()

        ' init NINI files
        IniRead_Modes() ' read available modes and their settings from ini file
        IniReadSettings() ' read general settings coming from ini file

        Mod_FolderSync.Init()

        ' translate tooltip
        m_Lang.Translate_control(Me.BtnCheckEnvClipboard)

        ' run all checks
        DoCheckAll(False)

        ' Starts the countdown that TimerContinueButton_Tick counts down (displays 4, 3, 2).
        KeepFormOpenTime = 5
        'do download and update on the most current DWS version.
        If MustUpdateDWS = True Then
            ' Before the download of the newer release is started, the startup mode is set to
            ' ALL_PROGRAMS.
            Sitedata.StartupMode = "ALL_PROGRAMS"
            StartDownloadNewDWSRelease(DWSAvailableVersion)
        End If

        ' display the status
        DisplayStatus()

        ' locate
        BtnCheckEnvClipboard.Visible = True
        BtnCheckEnvContinue.Visible = True
        BtnCheckEnvContinue.Enabled = True
        BtnCheckEnvContinue.Focus()

        Me.Refresh()
        Me.Cursor = Cursors.Default

        ' Check if call from CLI
        Select Case TheCheckStatus
            ' Only these four known statuses go on to command-line handling. Any other value jumps
            ' straight to End_of_CLI.
            Case CheckStatus.Green, CheckStatus.Beta, CheckStatus.Amber, CheckStatus.Red

            Case Else
                GoTo End_of_CLI
        End Select


        Select Case TheCheckStatus
            Case CheckStatus.Green, CheckStatus.Beta
                ' The status is saved before the command-line steps run, so that
                ' EndProgramAfterCLIStart can restore it afterwards unless the status has become
                ' Red.
                Dim CheckStatusBefore As Integer = TheCheckStatus

                ' perform commandline arguments
                If CommandlineUsed() Then
                    ' No automatic continue to the main window while the command line runs.
                    TimerContinueButton.Enabled = False
                    BtnCheckEnvContinue.Visible = False

                    Logger("H", m_Lang.Translate_Text("CLI_Present"))
                    Logger("I", GetCommandLine() & " ")

                    Dim errormessage As String = ""
                    ' Validate_commandline fills errormessage by reference. When validation fails,
                    ' the usage text is logged and the program ends through
                    ' EndProgramAfterCLIStart.
                    If Validate_commandline(errormessage) Then
                        Logger("G", "OK")
                        ' The profile name is copied into StrProfileDefault before the ini reads
                        ' below, so those reads use the profile given on the command line.
                        StrProfileDefault = commandline.profilename

                        ' first init DWC to be complete.
                        Logger("H", m_Lang.Translate_Text("CLI_DWC_Init"))

                        ' get active com port list to select a com port
                        GetCommPortList()

                        ' Defaults are set first, then tabs, site data, single-station and
                        ' dual-station settings are read from the ini files on top of them.
                        Init_SetDefaults()
                        IniReadTabsVisited()
                        IniReadSiteData()
                        IniReadSingleStation()
                        IniReadDualStation()

                        ' set Mode in WinlinkConfig
                        Select Case commandline.mode

                            ' Each command-line mode maps to a BasicMode and a StartupMode, and
                            ' any unknown mode falls back to Winlink Express. For example,
                            ' "RMSRelayExpress" gives BasicMode "Normal RMS / Relay" and
                            ' StartupMode "RMSRelayExpress".
                            Case "WinlinkExpress"
                                Sitedata.BasicMode = "Winlink Express"
                                Sitedata.StartupMode = "WinlinkExpress"
                            Case "WinlinkExpressNoPacket"
                                Sitedata.BasicMode = "Winlink Express"
                                Sitedata.StartupMode = "WinlinkExpressNoPacket"
                            Case "RMSPacket"
                                Sitedata.BasicMode = "Normal RMS / Relay"
                                Sitedata.StartupMode = "RMSPacket"
                            Case "RMSRelay"
                                Sitedata.BasicMode = "Normal RMS / Relay"
                                Sitedata.StartupMode = "RMSRelay"
                            Case "RMSRelayExpress"
                                Sitedata.BasicMode = "Normal RMS / Relay"
                                Sitedata.StartupMode = "RMSRelayExpress"
                            Case "DUAL_RMS_BOTH"
                                Sitedata.BasicMode = "Dual RMS / Relay Trimode"
                                Sitedata.StartupMode = "DUAL_RMS_BOTH"
                            Case Else
                                Sitedata.BasicMode = "Winlink Express"
                                Sitedata.StartupMode = "WinlinkExpress"
                        End Select

                        Switch_basicmode()


                        Logger("G", "OK")
                        Logger("H", m_Lang.Translate_Text("CLI_Mode", commandline.mode))
                        ' After Switch_basicmode runs, StartupMode is overwritten with the raw
                        ' command-line text. The fallback value "WinlinkExpress" is therefore in
                        ' effect only during Switch_basicmode.
                        Sitedata.StartupMode = commandline.mode '' not very clean
                        Logger("G", "OK")

                        ' Get a commandline with profile
                        Logger("H", m_Lang.Translate_Text("CLI_Reading_Profile", commandline.profilename))
                        Logger("G", "OK")

                        ' check passwords for not empty fields
                        Dim errormessage_CLI As String = ""
                        Logger("H", m_Lang.Translate_Text("CLI_Checking_Valid_Data"))
                        ' Check for passwords and callsign if non empty
                        If CheckForValidData(errormessage_CLI) = False Then
                            ' error message
                            Logger("A", errormessage_CLI)
                            ' Every failure path ends through EndProgramAfterCLIStart and then
                            ' returns, so the focus step at End_of_CLI is skipped.
                            EndProgramAfterCLIStart(CheckStatusBefore)
                            Return
                        Else
                            Logger("G", "OK")
                        End If

                        ' For dualmode, check for 2nd rms folder
                        If Sitedata.BasicMode = "Dual RMS / Relay Trimode" Then
                            Logger("H", m_Lang.Translate_Text("CLI_Check_2ndRMS_Folder"))
                            If CheckFor2RMSFolder() Then
                                Logger("G", "OK")
                            Else
                                ' error message
                                Logger("A", m_Lang.Translate_Text("CLI_2ndRMS_Folder_Error"))
                                EndProgramAfterCLIStart(CheckStatusBefore)
                                Return
                            End If
                        End If


                        Logger("H", m_Lang.Translate_Text("CLI_Stop_Running_Programs"))
                        ' From here on the steps run in a fixed order: stop the running programs,
                        ' rescan the ports, write the Winlink config files, create the start
                        ' script and then run it.
                        Stop_programs(True)
                        Logger("G", "OK")

                        ' get new port settings
                        Logger("H", m_Lang.Translate_Text("CLI_Scan_Ports"))
                        ScanAllPorts()
                        BringToFront()
                        Logger("G", "OK")

                        ' set winlink config files
                        Logger("H", m_Lang.Translate_Text("CLI_Set_All_Config_Files"))
                        WinlinkConfigFiles()
                        Logger("G", "OK")

                        ' create startup script and start it
                        Logger("H", m_Lang.Translate_Text("CLI_Create_Start_Script"))
                        CreateScript()
                        Logger("G", "OK")

                        Logger("H", m_Lang.Translate_Text("CLI_Run_Start_Script"))
                        ' run this script
                        Proc_start(strDWS_Root & C_DWC_STARTUP_FOLDER & "\" & C_StartScriptNameNoAuto, strDWS_Root & C_DWC_STARTUP_FOLDER & "\", "auto")
                        Logger("G", "OK")
                        EndProgramAfterCLIStart(CheckStatusBefore)
                        Return
                    Else
                        Logger("H", "commandline ") : Logger("A", m_Lang.Translate_Text("CLI_Not_valid", errormessage))
                        Logger("H", Usage())

                        EndProgramAfterCLIStart(CheckStatusBefore)
                        Return
                    End If
                End If

            Case Else
                If CommandlineUsed() Then
                    Logger("H", "commandline ") : Logger("I", m_Lang.Translate_Text("CLI_Ignored_Due_To_Errors"))
                End If
        End Select
End_of_CLI:
        ' locate 
        BtnCheckEnvContinue.Focus()

    End Sub
    ''' <summary>
    ''' Decides how a command-line run ends, based on the current TheCheckStatus. With Red it waits,
    ''' hides the form and terminates the process. With Amber or any other value it restores the
    ''' saved status and shows the Continue button again, so the user can go on to the main window.
    ''' </summary>
    Public Sub EndProgramAfterCLIStart(SavedStatus As Integer)
        Dim CloseDWCAfterSeconds As Integer = 10
        Select Case TheCheckStatus
            Case CheckStatus.Amber
                Logger("I", m_Lang.Translate_Text("CLI_Correct_Warnings_In_DWC", CloseDWCAfterSeconds))
                TheCheckStatus = SavedStatus
                BtnCheckEnvContinue.Visible = True

            Case CheckStatus.Red
                Logger("H", m_Lang.Translate_Text("CLI_DWC_Will_Close_After", CloseDWCAfterSeconds))

                ' With CloseDWCAfterSeconds at 10, this waits 1000 * 10 = 10000 ms, which matches
                ' the number of seconds shown in the logged message.
                Wait(1000 * CloseDWCAfterSeconds)
                ' The form is hidden and then End stops the process at once, without running the
                ' usual form-closing events.
                Me.Hide()
                End 'force to exit the program

            Case Else
                TheCheckStatus = SavedStatus
                BtnCheckEnvContinue.Visible = True
        End Select
    End Sub

    Private Sub BtnCheckEnvContinue_Click(sender As Object, e As EventArgs) Handles BtnCheckEnvContinue.Click
        ' The button is disabled at once, so a second click cannot start loading the main window
        ' again while the first load is still running.
        BtnCheckEnvContinue.Enabled = False

        Select Case TheCheckStatus
            Case CheckStatus.Green, CheckStatus.Beta, CheckStatus.Amber
                ' DoEvents lets pending UI messages be processed before the main window is built.
                Application.DoEvents()

                '============================================================================
                'Open the Main_Frm
                Frm_Main.Laad_FrmMain()
                Me.Hide()
            Case CheckStatus.Red
                End ' Stop program and thus not call classe : FormClosingEventArgs
        End Select
    End Sub

    ''' <summary>
    ''' Each tick updates the button caption with the remaining count. With a start value of 5, the
    ''' captions show 4, 3 and 2, and at 2 the main window opens and the timer stops.
    ''' </summary>
    Private Sub TimerContinueButton_Tick(sender As Object, e As EventArgs) Handles TimerContinueButton.Tick
        KeepFormOpenTime -= 1
        Me.BtnCheckEnvContinue.Text = m_Lang.Translate_Text("TEXT0023") & " (" & KeepFormOpenTime & ")"

        ' after 2 loops the change from 2 to count up, during the next loop the form will close
        If KeepFormOpenTime = 2 Then

            Frm_Main.Laad_FrmMain()
            Me.Hide()
            TimerContinueButton.Enabled = False
            Me.Finalize()
            ' The counter is set back above its trigger value of 2, so it does not stay at the
            ' value that fires the handover.
            KeepFormOpenTime = 6
        End If
    End Sub
    Private Sub BtnCheckEnvClipboard_Click(sender As Object, e As EventArgs) Handles BtnCheckEnvClipboard.Click
        ' copy to clipboard
        CopyToClipboard(strCheckLogAll)
    End Sub
    ''' <summary>
    ''' Stopping TimerContinueButton cancels the automatic handover to the main window, so the check
    ''' form stays open until Continue is clicked.
    ''' </summary>
    Private Sub BtnKeepOpen_Click(sender As Object, e As EventArgs)
        TimerContinueButton.Enabled = False
    End Sub

    Private Sub RtbCheckResults_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RtbCheckResults.LinkClicked
        ' Opens the clicked link text in the default browser through explorer.exe (Mono cannot
        ' shell-execute a URL itself).
        System.Diagnostics.Process.Start("explorer.exe", """" & e.LinkText & """")
    End Sub

    ''' <summary>
    ''' Clears the checking text, hides the progress bar and disables the timer itself, so this runs
    ''' only once each time the timer is enabled. Load disables the timer at the start.
    ''' </summary>
    Private Sub TimerRemoveProgressBar_Tick(sender As Object, e As EventArgs) Handles TimerRemoveProgressBar.Tick
        ToolStripCheckingOnText.Text = ""
        ToolStripProgressBarCheckfile.Visible = False
        TimerRemoveProgressBar.Enabled = False
    End Sub
End Class
