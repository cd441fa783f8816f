Module Mod_General

    ''' <summary>
    ''' Of this structure only the three beacon strings are assigned in this module, by
    ''' Init_SetDefaults; its frame, length, stream and retry counters are not read or written here,
    ''' and the tabs work with the string copies held in each StationStruct instead.
    ''' </summary>
    Public Packetdata As Packetdata_Struct
    ''' <summary>
    ''' Settings of the two stations used in dual mode, stored in the fixed ini sections
    ''' DUALRMS_FIRST and DUALRMS_SECOND; Fill_DualRMS_Tabs shows the first on the VHF controls and
    ''' the second on the UHF controls.
    ''' </summary>
    Public DualRMS_First As StationStruct
    Public DualRMS_Second As StationStruct
    ''' <summary>
    ''' Station used by the two single-station basic modes. Its ini section is the current profile
    ''' name followed by "_Profile", so changing StrProfileDefault changes which section
    ''' IniReadSingleStation and IniWriteSingleStation use for it.
    ''' </summary>
    Public SingleStation As StationStruct
    ''' <summary>
    ''' Paths and flags of the running application, filled by SetThisApp. IniFilePath must be set
    ''' before Init_language or any IniRead/IniWrite routine runs, because each of them opens the
    ''' ini file from that path.
    ''' </summary>
    Public cThisApp As ThisApp_Struct

    Public m_Lang As ClsLanguage
    ''' <summary>
    ''' Raised by each Fill_ routine and by Switch_basicmode while they write into controls and
    ''' lowered at their end, so other code can test it to tell filling by code from user edits.
    ''' Because the Fill_ routines reached through Switch_mode lower it themselves, it is already
    ''' False during the last steps of Switch_basicmode before that routine lowers it again.
    ''' </summary>
    Public FormFilling As Boolean = False

    ''' <summary>
    ''' Colours applied by SetTabHeaders to every tab header label, so changing these two fields
    ''' recolours all eight headers at once.
    ''' </summary>
    Public TabLabelBackColor As System.Drawing.Color = System.Drawing.Color.Gold
    Public TabLabelForeColor As System.Drawing.Color = System.Drawing.Color.Black

    ''' <summary>
    ''' Holds only Default_ values; Default_PA_RemoteHost gets the placeholder "xxx.xxx.xxx.xxx",
    ''' the same literal the station readers treat as an unset TCP host and replace with their own
    ''' default.
    ''' </summary>
    Public PH3J_Packet As PH3J_Packet_Struct

    ''' <summary>
    ''' Packet agent defaults set by Init_SetDefaults.
    ''' </summary>
    Public Structure PH3J_Packet_Struct
        Public Default_PA_RemoteHost As String
        Public Default_PA_RemotePort As String
        Public Default_MonRXPort As String
        Public Default_MonTXPort As String
        Public Default_RXTXPort As String
        Public Default_TXPort As String
        Public Default_TNCTCPPort As String
    End Structure

    ''' <summary>
    ''' Integer counters paired with Default_ values, unlike StationStruct, where the same packet
    ''' settings are kept as strings exactly as read from the ini file.
    ''' </summary>
    Public Structure Packetdata_Struct
        Public MaxFrames As Integer
        Public DefaultMaxFrames As Integer
        Public PacketLength As Integer
        Public DefaultPacketLength As Integer
        Public MaxStreams As Integer
        Public DefaultMaxStreams As Integer
        Public MaxRetries As Integer
        Public DefaultMaxRetries As Integer
        Public BeaconDestination As String
        Public BeaconPath As String
        Public BeaconPathDigipeater As String
    End Structure

    ''' <summary>
    ''' Each setting is paired with a Default_ field: Init_SetDefaults fills the Default_ side, and
    ''' IniReadSingleStation and IniReadDualStation pass it as the fall-back for a missing key, so
    ''' the defaults must be in place before any read. Packet length, frames, retries and streams
    ''' are strings as stored in the ini file, while the four PHG values are integers read with
    ''' GetInteger.
    ''' </summary>
    Public Structure StationStruct
        Public IniFilePath_PktAgent As String
        Public IniFilePath_PktDigi As String
        Public IniFilePath_PktMoni As String
        Public IniFilePath_WinlinkExpress As String
        Public IniFilePath_RMSRelay As String
        Public IniFilePath_RMSPacket As String
        Public IniFilePath_APRSIS As String
        Public IniFilePath_VARA_FM As String
        Public IniFilePath_VARA_HF As String
        Public IniFilePath_VARA_Chat As String
        Public IniFilePath_UZ7HO As String
        Public VARAFMPath As String
        Public IsSecondRMS As Boolean
        Public Callsign As String
        Public Default_Callsign As String
        Public Frequency As String
        Public Default_Frequency As String
        Public RadioBand As String
        Public Default_RadioBand As String
        Public WinlinkPassword As String
        Public Default_WinlinkPassword As String
        Public Winlink_APS_FileName As String
        Public TNCType As String
        Public Default_TNCType As String
        Public TNCPort As String
        Public Default_TNCPort As String
        Public TNCViaTCP As Boolean
        Public Default_TNCViaTCP As Boolean
        Public TNCComPort As String
        Public Default_TNCComPort As String
        Public TNCComBaud As String
        Public Default_TNCComBaud As String
        Public TNCTCPHost As String
        Public Default_TNCTCPHost As String
        Public TNCTCPPort As String
        Public Default_TNCTCPPort As String
        Public PacketLength As String
        Public Default_PacketLength As String
        Public MaxFrames As String
        Public Default_MaxFrames As String
        Public MaxRetries As String
        Public Default_MaxRetries As String
        Public MaxStreams As String
        Public Default_MaxStreams As String
        Public PHGPower As Integer
        Public Default_PHGPower As Integer
        Public PHGHeight As Integer
        Public Default_PHGHeight As Integer
        Public PHGGain As Integer
        Public Default_PHGGain As Integer
        Public PHGDirection As Integer
        Public Default_PHGDirection As Integer
        ''' <summary>
        ''' The four PH3J port fields are assigned directly by Init_SetDefaults rather than through
        ''' their Default_ partners, and none of the ini readers or writers in this module touches
        ''' them, so they keep the values set there.
        ''' </summary>
        Public PH3J_RXTXPort As String
        Public Default_PH3J_RXTXPort As String
        Public PH3J_MonTXPort As String
        Public Default_PH3J_MonTXPort As String
        Public PH3J_MonRXPort As String
        Public Default_PH3J_MonRXPort As String
        Public PH3J_TXPort As String
        Public Default_PH3J_TXPort As String
        Public MonitorSoundInterfaceUZ7HO As Boolean
        Public Default_MonitorSoundInterfaceUZ7HO As Boolean
        Public MonitorSoundInterfaceVARAFM As Boolean
        Public Default_MonitorSoundInterfaceVARAFM As Boolean
        Public MonitorSoundInterfaceVARAHF As Boolean
        Public Default_MonitorSoundInterfaceVARAHF As Boolean
        Public VaraFM_CommandPort As String
        Public Default_VaraFM_CommandPort As String
        Public VaraHF_CommandPort As String
        Public Default_VaraHF_CommandPort As String
        Public UZ7HO_CommandPort As String
        Public Default_UZ7HO_CommandPort As String
    End Structure

    ''' <summary>
    ''' AppDataPath first points at the all-users product folder and is then moved by SetThisApp to
    ''' the configuration folder under strDWS_Root; IniFilePath, DWCCheckFile, KisscodesFile,
    ''' BackupFolder and LogFolder are all derived from that second value.
    ''' </summary>
    Public Structure ThisApp_Struct
        Public Title As String
        Public BuildDate As String

        Public AppDataPath As String
        Public IniFilePath As String

        Public BackupFolder As String
        Public LogFolder As String

        Public Company As String
        Public SupportTeam As String
        Public Application As String
        Public AppStatusOk As Boolean
        Public Debug As Boolean
        Public UpdateBeta As Boolean
        Public NetworkAvailable As Boolean
        Public InternetAvailable As Boolean

        Public DWCCheckFile As String
        Public KisscodesFile As String
        Public DetailedLogging As Boolean
        Public LogfileName As String
        Public LogfileRetentionDays As Integer

    End Structure
    ''' <summary>
    ''' All tabs are visited when user has seen them showing
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure TabsVisited_Struct
        ''' <summary>
        ''' Five flags read from and written to ini section TabsVisited; CheckForValidData requires
        ''' all five to be True in dual mode and only Tab0 to Tab3 in the other modes.
        ''' </summary>
        Public Tab0, Tab1, Tab2, Tab3, Tab4 As Boolean
    End Structure

    Public TabsVisited As TabsVisited_Struct
    ''' <summary>
    ''' Set by UserInteraction and cleared by ResetUserInteraction; no routine in this module reads
    ''' it.
    ''' </summary>
    Public UserInteractionOccurred As Boolean
    '
    ' Set flag for user interaction
    '
    Public Sub UserInteraction()
        UserInteractionOccurred = True
    End Sub
    ''' <summary>
    ''' Set flag for user interaction Reset
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetUserInteraction()
        UserInteractionOccurred = False
    End Sub

    ''' <summary>
    ''' Get the index in Main.tabcontrol.tabpages for the  name of a tabpage
    ''' </summary>
    ''' <param name="TabName"></param>
    ''' <returns>The index found</returns>
    ''' <remarks></remarks>
    Public Function GetIndexOfTabByName(ByVal TabName As String) As Integer
        ' Name.Equals is an ordinal, case-sensitive comparison. When no page matches,
        ' FirstOrDefault over the integer indexes yields 0, the same value a match on the first
        ' page gives. Example: pages Tab_General and Tab_SyncFolder with name "Tab_SyncFolder"
        ' give 1, while "tab_syncfolder" gives 0.
        Dim foundIndex As Integer = 0

        ' Works on the pages currently in TabControl1, so after Switch_basicmode has removed pages
        ' the index of a given page can be lower than in the designer layout.
        Dim f As Frm_Main = Frm_Main
        foundIndex =
           Enumerable.Range(0, f.TabControl1.TabPages.Count).
           Where(Function(i) f.TabControl1.TabPages.Item(i).Name.Equals(TabName)).
           FirstOrDefault()

        Return foundIndex
    End Function

    Public blnProgramsStopped As Boolean
    Public strMessageFirstStopAllPrograms As String

    Public Sub CopyToClipboard(ByVal text As String)
        Try

            ' Clearing first leaves only the new text on the clipboard. Any failure, such as the
            ' clipboard being held by another process, is reported in a message box titled with
            ' the application title instead of being raised to the caller.
            System.Windows.Forms.Clipboard.Clear()
            System.Windows.Forms.Clipboard.SetText(text)
        Catch ex As Exception
            MsgBox("Error copying text to Clipboard :" & ex.Message, vbExclamation, cThisApp.Title)
        End Try
    End Sub

    Public Function Build_proglist() As List(Of String)
        ' The order of entries is the order in which Stop_programs stops and reports them. Entries
        ' are either Proc names from ProgramPaths, assigned in Init_SetDefaults, or fixed labels
        ' such as "2nd_varafm". A startup mode that matches no case gives an empty list, so
        ' scanning then finds nothing running and stopping only shows the final summary and may
        ' run the shutdown script.
        Dim Proglist As New List(Of String)
        With ProgramPaths
            Select Case Sitedata.StartupMode
                ' ALL_PROGRAMS is not among the values IniReadSettings or IniRead_Modes accept, so
                ' it applies only when other code sets StartupMode to it directly; it yields 18
                ' entries, the 17 of the dual modes in the same order with RMS Express in front.
                Case "ALL_PROGRAMS"
                    Proglist.Clear()
                    Proglist.Add(.ProcRmsExpress)
                    Proglist.Add("RMS Trimode")
                    Proglist.Add(.ProcAprsis32)
                    Proglist.Add("2nd_aprsis32")
                    Proglist.Add(.ProcRmsPacket)
                    Proglist.Add(.ProcRmsRelay)
                    Proglist.Add("2nd_pktmoni")
                    Proglist.Add("2nd_pktdigi")
                    Proglist.Add("2nd_pktagent")
                    Proglist.Add(.ProcPh3JPacketMonitor)
                    Proglist.Add(.ProcPh3JPacketDigipeater)
                    Proglist.Add(.ProcPh3JPacketAgent)
                    Proglist.Add(.ProcUZ7HO)
                    Proglist.Add("2nd_soundmodem")

                    Proglist.Add(.ProcVARAFM)
                    Proglist.Add("2nd_varafm")
                    Proglist.Add(.ProcVARAHF)
                    Proglist.Add(.ProcVARAChat)

                ' Both Winlink Express startup modes give the same 11 entries.
                Case "WinlinkExpress", "WinlinkExpressNoPacket"
                    Proglist.Clear()
                    Proglist.Add(.ProcAprsis32)
                    Proglist.Add(.ProcRmsExpress)
                    Proglist.Add(.ProcPh3JPacketDigipeater)
                    Proglist.Add(.ProcPh3JPacketMonitor)
                    Proglist.Add(.ProcPh3JPacketAgent)
                    Proglist.Add(.ProcUZ7HO)
                    Proglist.Add("2nd_soundmodem")
                    Proglist.Add(.ProcVARAFM)
                    Proglist.Add("2nd_varafm")
                    Proglist.Add(.ProcVARAHF)
                    Proglist.Add(.ProcVARAChat)
                ' RMSRelayExpress is the only mode of this group that puts RMS Express first:
                ' RMSRelay and RMSPacket give 12 entries, RMSRelayExpress gives 13.
                Case "RMSPacket", "RMSRelay", "RMSRelayExpress"
                    Proglist.Clear()
                    If Sitedata.StartupMode = "RMSRelayExpress" Then Proglist.Add(.ProcRmsExpress)
                    Proglist.Add(.ProcAprsis32)
                    Proglist.Add(.ProcRmsPacket)
                    Proglist.Add(.ProcRmsRelay)
                    Proglist.Add(.ProcPh3JPacketDigipeater)
                    Proglist.Add(.ProcPh3JPacketMonitor)
                    Proglist.Add(.ProcPh3JPacketAgent)
                    Proglist.Add(.ProcUZ7HO)
                    Proglist.Add("2nd_soundmodem")
                    Proglist.Add(.ProcVARAFM)
                    Proglist.Add("2nd_varafm")

                    Proglist.Add(.ProcVARAHF)
                    Proglist.Add(.ProcVARAChat)
                ' All three dual modes give the same 17 entries, including every second-instance
                ' label, whichever band was chosen.
                Case "DUAL_RMS_VHF", "DUAL_RMS_UHF", "DUAL_RMS_BOTH"
                    Proglist.Clear()
                    Proglist.Add("RMS Trimode")
                    Proglist.Add(.ProcAprsis32)
                    Proglist.Add("2nd_aprsis32")
                    Proglist.Add(.ProcRmsPacket)
                    Proglist.Add(.ProcRmsRelay)
                    Proglist.Add("2nd_pktmoni")
                    Proglist.Add("2nd_pktdigi")
                    Proglist.Add("2nd_pktagent")
                    Proglist.Add(.ProcPh3JPacketMonitor)
                    Proglist.Add(.ProcPh3JPacketDigipeater)
                    Proglist.Add(.ProcPh3JPacketAgent)
                    Proglist.Add(.ProcUZ7HO)
                    Proglist.Add("2nd_soundmodem")

                    Proglist.Add(.ProcVARAFM)
                    Proglist.Add("2nd_varafm")
                    Proglist.Add(.ProcVARAHF)
                    Proglist.Add(.ProcVARAChat)
            End Select
        End With
        Return Proglist
    End Function

    Public Function Scan_programs_running() As Boolean
        Dim anyrunning As Boolean = False
        Dim ProgList As List(Of String)

        ProgList = Build_proglist()
        ' Every entry is checked even after a running one has been found, so the cost grows with
        ' the list; the result is True when at least one Proc_running call returns True, and False
        ' for an empty list.
        For i = 0 To ProgList.Count - 1
            If Proc_running(ProgList.Item(i)) Then
                anyrunning = True
            End If
        Next
        Return anyrunning
    End Function

    Public Function Stop_programs(Optional Interactive As Boolean = True) As String
        ' The returned report has one line per handled entry: the name followed by " ??? " for
        ' result -1, by a single space for 1 and by " FORCED KILL " for 2, each ended with CR LF.
        ' Any other Proc_stop result adds no line. Example: pktagent stopped normally and vara
        ' forced give "pktagent " and "vara FORCED KILL " on two lines.
        Dim stp As String = ""
        Dim ProgList As List(Of String)
        ProgList = Build_proglist()
        For i = 0 To ProgList.Count - 1
            ' Interactive False suppresses only the per-program progress text; the summary after
            ' the loop is shown either way.
            If Interactive Then
                ShowActionSummary(m_Lang.Translate_Text("ITEM0116"), m_Lang.Translate_Text("ITEM0120") & ProgList.Item(i))
            End If
            Select Case Proc_stop(ProgList.Item(i), True)
                Case -1
                    stp = stp & ProgList.Item(i) & " ??? " & vbCrLf
                Case 1
                    stp = stp & ProgList.Item(i) & " " & vbCrLf
                Case 2
                    stp = stp & ProgList.Item(i) & " FORCED KILL " & vbCrLf
            End Select
            '
            ' Maybe one hack in time
            '
            Wait(500)
        Next

        ' Shown once every entry has been handled and before the optional script runs; like every
        ' non-empty summary it restarts the 20 000 ms timer of ShowActionSummary.
        ShowActionSummary(m_Lang.Translate_Text("ITEM0116"), m_Lang.Translate_Text("ITEM0120") & "after DWC programs stop")


        ' The script runs only when the setting is on and the file exists; its path is built
        ' exactly as Fill_Tab_GeneralStartStopScripts builds it when enabling ChbAfterShutdown, so
        ' both agree on which file counts.
        If Sitedata.UseDWCAfterShutdownScript Then
            'execute After shutdown script when defined
            Dim scriptName As String = strDWS_Root & C_DWC_STARTUP_FOLDER & System.IO.Path.DirectorySeparatorChar & C_DWC_AFTER_SHUTDOWN
            If My.Computer.FileSystem.FileExists(scriptName) Then
                Dim processInfoAfterDWCShutdown As New System.Diagnostics.ProcessStartInfo
                processInfoAfterDWCShutdown.FileName = scriptName
                processInfoAfterDWCShutdown.Arguments = ""
                Dim processAfterDWCShutdown As New System.Diagnostics.Process
                processAfterDWCShutdown.StartInfo = processInfoAfterDWCShutdown
                ' WaitForExit blocks the calling thread until the script ends, and the report is
                ' returned only after that, so a script that never exits keeps this call from
                ' returning.
                processAfterDWCShutdown.Start()
                processAfterDWCShutdown.WaitForExit()
            End If
        End If

        Return (stp)
    End Function
    ''' <summary>
    ''' Do translations for menus and Text Blocks
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Do_translate()

        ' With no loaded language every text stays as designed and nothing below runs, not even
        ' the tutorial translation or the error report.
        If Not m_Lang.Status Then
            Exit Sub
        End If
        ' Translate_start comes before every Translate_ call; Num_Errors is read only after all
        ' forms, the tutorial included, have been handled, so one message box covers the whole
        ' pass.
        m_Lang.Translate_start()


        With Frm_Main
            ' Translate the menu
            m_Lang.Translate_menuitem(.FileToolStripMenuItem)
            m_Lang.Translate_menuitem(.SaveSettingsToolStripMenuItem)
            m_Lang.Translate_menuitem(.ExitToolStripMenuItem)
            m_Lang.Translate_menuitem(.OptionsToolStripMenuItem)
            m_Lang.Translate_menuitem(.ShowMessagesToolStripMenuItem)
            m_Lang.Translate_menuitem(.OnlyErrorsToolStripMenuItem)
            m_Lang.Translate_menuitem(.LanguageToolStripMenuItem)
            m_Lang.Translate_menuitem(.SwitchBasicModeToolStripMenuItem)
            m_Lang.Translate_menuitem(.UseBetaVersionToolStripMenuItem)
            m_Lang.Translate_menuitem(.UseWELDEDEXBetaVersionsToolStripMenuItem)
            m_Lang.Translate_menuitem(.InstallReleasedDWCVersionToolStripMenuItem)
            m_Lang.Translate_menuitem(.OrganizationToolStripMenuItem)
            m_Lang.Translate_menuitem(.ToolsToolStripMenuItem)


            m_Lang.Translate_menuitem(.CheckEnvironmentToolStripMenuItem)
            m_Lang.Translate_menuitem(.ShowLastLogfileToolStripMenuItem)
            m_Lang.Translate_menuitem(.CleanupOldLogfilesToolStripMenuItem)

            m_Lang.Translate_menuitem(.OpenBackupFolderToolStripMenuItem)
            m_Lang.Translate_menuitem(.OpenLogsFolderToolStripMenuItem)
            m_Lang.Translate_menuitem(.CreateDesktopShortcutsToolStripMenuItem)
            m_Lang.Translate_menuitem(.CreateExtraProgramsDesktopShortcutsToolStripMenuItem)

            m_Lang.Translate_menuitem(.HelpToolStripMenuItem)
            m_Lang.Translate_menuitem(.AboutToolStripMenuItem)
            m_Lang.Translate_menuitem(.RevisionHistoryToolStripMenuItem)
            m_Lang.Translate_menuitem(.UserManualPDFToolStripMenuItem)
            m_Lang.Translate_menuitem(.YoutubeChannelToolStripMenuItem)
            m_Lang.Translate_menuitem(.TELROTIAWebsiteToolStripMenuItem)
            m_Lang.Translate_menuitem(.ProbleemoplossingsinformatieToolStripMenuItem)


            m_Lang.Translate_menuitem(.DebugStartupScriptToolStripMenuItem)
            ' Called here so the network text in the status strip is fetched again through
            ' Translate_Text in the new language.
            DisplayVersions()

            ' Translate the tab control
            Select Case Sitedata.BasicMode
                Case "Winlink Express"
                    ' Translate the TabControl1
                    m_Lang.Translate_control(.Tab_General)
                    m_Lang.Translate_control(.LblTabGeneral)
                    m_Lang.Translate_control(.Tab_StationInfo)
                    m_Lang.Translate_control(.LblTabStationInfo)
                    m_Lang.Translate_control(.Tab_WELDEDEX_Packet)
                    m_Lang.Translate_control(.LblTabWELDEDEXPacketInfo)
                    m_Lang.Translate_control(.LblTabWELDEDEXPacketInfo)
                    m_Lang.Translate_control(.Tab_ProgramStatus)
                    .LblTabProgramStatus.Text = ProgramStatusSummary()
                    m_Lang.Translate_control(.Tab_SyncFolder)
                Case "Normal RMS / Relay"
                    ' Translate the TabControl1
                    m_Lang.Translate_control(.Tab_General)
                    m_Lang.Translate_control(.LblTabGeneral)
                    m_Lang.Translate_control(.Tab_StationInfo)
                    m_Lang.Translate_control(.LblTabStationInfo)
                    m_Lang.Translate_control(.Tab_WELDEDEX_Packet)
                    m_Lang.Translate_control(.LblTabWELDEDEXPacketInfo)
                    m_Lang.Translate_control(.LblTabWELDEDEXPacketInfo)
                    m_Lang.Translate_control(.Tab_ProgramStatus)
                    .LblTabProgramStatus.Text = ProgramStatusSummary()
                    m_Lang.Translate_control(.Tab_SyncFolder)

                Case "Dual RMS / Relay Trimode"
                    ' Translate the TabControl1
                    m_Lang.Translate_control(.Tab_General)
                    m_Lang.Translate_control(.LblTabGeneral)
                    m_Lang.Translate_control(.Tab_VHF_RMS)
                    m_Lang.Translate_control(.LblTabVHFRMS)
                    m_Lang.Translate_control(.Tab_UHF_RMS)
                    m_Lang.Translate_control(.LblTabUHFRMS)
                    m_Lang.Translate_control(.Tab_StationInfoDualRMS)
                    m_Lang.Translate_control(.LblTabStationInfoDualRMS)
                    m_Lang.Translate_control(.Tab_ProgramStatus)
                    .LblTabProgramStatus.Text = ProgramStatusSummary()
                    m_Lang.Translate_control(.BtnCreate2ndRMSFolder)
                    m_Lang.Translate_control(.Tab_SyncFolder)
            End Select

            ' The synchronized-folder buttons and the controls below are translated in every basic
            ' mode, whether or not their page is shown.
            m_Lang.Translate_control(.BtnSyncSynchronizedFolder)
            m_Lang.Translate_control(.BtnOpenSynchronizedFolder)

            ' Right side buttons

            m_Lang.Translate_control(.GrbStartStopPrograms)
            m_Lang.Translate_control(.GrbExtraPrograms)
            m_Lang.Translate_control(.ChbEnableStartupAfterReboot)
            m_Lang.Translate_control(.GrbAdditionalStartStopScripts)
            m_Lang.Translate_control(.ChbBeforeStartup)
            m_Lang.Translate_control(.ChbAfterStartup)
            m_Lang.Translate_control(.ChbAfterShutdown)

            ' Sets the start/stop caption from a live process scan, so every translation pass also
            ' scans all entries of Build_proglist.
            Do_translate_button_startstop()

            ' When ExtraPrograms is Nothing the status label shows a translated notice; in every
            ' other case the label is hidden.
            If IsNothing(ExtraPrograms) Then
                Frm_Main.LblExtraProgramsStatus.Visible = True
                Frm_Main.LblExtraProgramsStatus.Text = m_Lang.Translate_Text("There are no extra programs")
            Else
                Frm_Main.LblExtraProgramsStatus.Visible = False
            End If

            m_Lang.Translate_control(.GrbSelectProfile)
            m_Lang.Translate_control(.BtnDeleteProfile)
            m_Lang.Translate_control(.GrbUserLocation)
            m_Lang.Translate_control(.LblLocation)
            ' This button and BtnLocGetAPRSISPosition further down take their caption from the
            ' fixed key ITEM0213 through Translate_Text instead of Translate_control.
            .BtnGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213")
            m_Lang.Translate_control(.GrbRMSRelay)
            m_Lang.Translate_control(.GrbPasswordCodes)

            ' The status-strip texts combine a translated prefix with the organization and profile
            ' names, so they are rebuilt here after the language changes.
            Toolstripstatus_organization()
            Toolstripstatus_profile()
            m_Lang.Translate_control(.LblRMSFrequency)
            .ToolTip1.SetToolTip(.TxbSingleRMSFrequency, m_Lang.Translate_Text("Tooltip_Textbox_RMSFrequency"))
            m_Lang.Translate_control(.LblVHFRMSFrequency)
            .ToolTip1.SetToolTip(.TxbDualVHFFrequency, m_Lang.Translate_Text("Tooltip_Textbox_RMSFrequency"))
            m_Lang.Translate_control(.LblUHFRMSFrequency)
            .ToolTip1.SetToolTip(.TxbDualUHFFrequency, m_Lang.Translate_Text("Tooltip_Textbox_RMSFrequency"))

            m_Lang.Translate_control(.CkbShowPasswords)

            ' Radio Specific
            m_Lang.Translate_control(.GrbSingleSoundInterfaces)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceSingleStationUZ7HO)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceSingleStationVARAFM)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceSingleStationVARAHF)


            m_Lang.Translate_control(.GrbDualRMS1SoundInterfaces)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceDualRMSVHFUZ7HO)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceDualRMSVHFVARAFM)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceDualRMSVHFVARAHF)

            m_Lang.Translate_control(.GrbDualRMS2SoundInterfaces)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceDualRMSUHFUZ7HO)
            m_Lang.Translate_control(.BtnConfigSoundInterfaceDualRMSUHFVARAFM)

            m_Lang.Translate_control(.ChbWELDEDEX_AllowRemoteAcces)
            m_Lang.Translate_control(.RdbWELDEDEX_TNCviaCom)
            m_Lang.Translate_control(.RdbSingleWELDEDEX_TNCViaTcp)
            m_Lang.Translate_control(.LblWELDEDEX_TNC_Comport)
            m_Lang.Translate_control(.BtnWELDEDEX_RefreshSerialport)

            ' Station Info
            m_Lang.Translate_control(.GrbStationInfo_UserLocation)
            m_Lang.Translate_control(.LblStationInfo_Location)
            .BtnLocGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213")
            m_Lang.Translate_control(.GrbStationInfo_RMSRelay)


        End With

        ' The secondary forms are reached through their default instances, which Visual Basic
        ' creates on first access, so translating them here brings those instances into existence.
        With Frm_CheckEnv
            m_Lang.Translate_control(.BtnCheckEnvClipboard)
        End With

        With Frm_Recreate2ndRMSFolder
            m_Lang.Translate_control(.LblInfo)
            m_Lang.Translate_control(.CkbRecreatePH3J)
            m_Lang.Translate_control(.CkbRecreateUZ7HO)
            m_Lang.Translate_control(.CkbRecreateVARAFM)
            m_Lang.Translate_control(.CkbRecreateRMSPacket)
            m_Lang.Translate_control(.CkbRecreateAPRSIS)
            m_Lang.Translate_control(.BtnCancel)
            m_Lang.Translate_control(.BtnOK)
        End With

        Do_translate_tutorial()

        ' Display the translate errors if any

        If m_Lang.Num_Errors > 0 Then
            ' The report text itself is fixed English and points to the log file of the
            ' translator, where the failing keys are listed.
            MsgBox("There are " & m_Lang.Num_Errors & " translation errors, language is " & m_Lang.Language & vbCrLf &
                   "please see for detail file " & m_Lang.Logfilename,
                   MsgBoxStyle.Information + MsgBoxStyle.OkOnly,
                   Application.ProductName)
        End If

    End Sub
    Public Sub Do_translate_tutorial()
        ' Same Status guard as Do_translate, so calling this alone with no loaded language does
        ' nothing.
        If Not m_Lang.Status Then
            Exit Sub
        End If
        With Frm_Tutorial
            m_Lang.Translate_control(.BtnTutorialClose)
            m_Lang.Translate_control(.TabTutorialContent)
            m_Lang.Translate_control(.TabTutorialIndex)
            m_Lang.Translate_control(.LblIndexLookup)
            m_Lang.Translate_control(.CmbTutorialIndex)
        End With

    End Sub

    Public Function NewUpdater() As ClsUpdate
        ' A new ClsUpdate is created on every call; this module caches no instance.
        Return New ClsUpdate
    End Function

    Public Function GetAppDataPath() As String
        Dim productDataPath As String
        Dim allUserAppDataPath As String

        allUserAppDataPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData

        '
        ' remove trailing version number as we must not use version specific folder in ProgramDataRoot
        ' 

        productDataPath = allUserAppDataPath.Substring(0, allUserAppDataPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar))

        ' A folder named after the current product version under the trimmed path is removed.
        ' Directory.Delete without the recursive flag only removes an empty folder; any failure, a
        ' non-empty folder included, is ignored and the trimmed path is returned either way.
        If System.IO.Directory.Exists(productDataPath & System.IO.Path.DirectorySeparatorChar & Application.ProductVersion) Then
            Try
                System.IO.Directory.Delete(productDataPath & System.IO.Path.DirectorySeparatorChar & Application.ProductVersion)
            Catch ex As Exception
            End Try
        End If
        Return productDataPath

    End Function

    Public Sub Init_SetDefaults()

        ' GetIpAddress returns the last IPv4 address of this host, or an empty string when it has
        ' none; a failing name lookup raises out of this routine.
        Sitedata.IpAddress = GetIpAddress()

        With Packetdata
            .BeaconDestination = AppDefaults.DWS_BEACON_DESTINATION
            .BeaconPath = AppDefaults.DWS_BEACON_PATH
            .BeaconPathDigipeater = AppDefaults.DWS_BEACON_PATH_DIGIPEATER
        End With

        blnProgramsStopped = False
        With Frm_Main
            '
            ' Fix for startup problem
            '

            .BtnStartStop.Enabled = True
            ' Same key Do_translate_button_startstop uses when no program runs, so m_Lang must
            ' already exist when this routine is called.
            .BtnStartStop.Text = m_Lang.Translate_Text("ITEM0110")
            .CkbShowPasswords.Checked = False

            .TSLOrganization.Text = ""
            .TSLProfile.Text = ""
            .TSLNetwork.Text = ""

            ' Limits of the single-station NumericUpDown controls: 1 to 3 streams and 1 to 5
            ' frames.
            .NudMaxStreams.Minimum = 1
            .NudMaxStreams.Maximum = 3
            .NudMaxFrames.Minimum = 1
            .NudMaxFrames.Maximum = 5

        End With
        ' Folders are built by appending a literal backslash and name to strDWS_Root. The Proc
        ' names carry no ".exe" and are the values Build_proglist hands to scanning and stopping,
        ' so the three PH3J programs share one folder but keep distinct process names.
        With ProgramPaths
            .RmsExpress = strDWS_Root & "\RMS Express"
            .RmsPacket = strDWS_Root & "\RMS Packet"
            .RmsRelay = strDWS_Root & "\RMS Relay"
            .Ph3JPacketAgent = strDWS_Root & "\PH3J"
            .Ph3JPacketMonitor = strDWS_Root & "\PH3J"
            .Ph3JPacketDigipeater = strDWS_Root & "\PH3J"
            .Aprsis32 = strDWS_Root & "\APRSIS32"
            .VARAFM = strDWS_Root & "\VARA FM"
            .VARAHF = strDWS_Root & "\VARA HF"
            .VARAChat = strDWS_Root & "\VARA Chat"
            .UZ7HO = strDWS_Root & "\UZ7HO"
            .ExeRmsExpress = "RMS Express.exe"
            .ExeRmsPacket = "RMS Packet.exe"
            .ExeRmsRelay = "RMS Relay.exe"
            .ExePh3JPacketAgent = "pktagent.exe"
            .ExePh3JPacketMonitor = "pktmoni.exe"
            .ExePh3JPacketDigipeater = "pktdigi.exe"
            .ExeAprsis32 = "aprsis32.exe"
            .ExeVARAFM = "VARAFM.exe"
            .ExeVARAHF = "vara.exe"
            .ExeVARAChat = "vara chat.exe"
            .ExeUZ7HO = "soundmodem.exe"
            .ProcRmsExpress = "RMS Express"
            .ProcRmsPacket = "RMS Packet"
            .ProcRmsRelay = "RMS Relay"
            .ProcPh3JPacketAgent = "pktagent"
            .ProcPh3JPacketMonitor = "pktmoni"
            .ProcPh3JPacketDigipeater = "pktdigi"
            .ProcAprsis32 = "aprsis32"
            .ProcVARAFM = "varafm"
            .ProcVARAHF = "vara"
            .ProcVARAChat = "vara chat"
            .ProcUZ7HO = "soundmodem"
            .IniRmsExpress = "RMS Express.ini"
            .IniRmsPacket = "RMS Packet.ini"
            .IniRmsRelay = "RMS Relay.ini"
            .IniPh3JPacketAgent = "pktagent.ini"
            .IniPh3JPacketMonitor = "pktmoni.ini"
            .IniPh3JPacketDigipeater = "pktdigi.ini"
            .XmlAprsis32 = "aprsis32.xml"
            .IniVARAFM = "varafm.ini"
            .IniVARAHF = "vara.ini"
            .IniVARAChat = "vara chat.ini"
            .IniUZ7HO = "soundmodem.ini"

        End With

        With PH3J_Packet
            ' The placeholder host and port 8100 are only defaults; the C_ constants supply the
            ' four PH3J port defaults.
            .Default_PA_RemoteHost = "xxx.xxx.xxx.xxx"
            .Default_PA_RemotePort = "8100"
            .Default_MonRXPort = C_PH3J_MONRXPORT
            .Default_MonTXPort = C_PH3J_MONTXPORT
            .Default_RXTXPort = C_PH3J_RXTXPORT
            .Default_TXPort = C_PH3J_TXPORT
            .Default_TNCTCPPort = "5656"

        End With
        With Sitedata
            ' Default_PA_LocalHost is the loopback address used when PA_LocalHost is missing from
            ' the ini. DefaultRMSRelayOperatingMode "3" is the code that the Fill_ station tabs
            ' map to the hold-for-internet radio button.
            .Default_PA_LocalHost = "127.0.0.1"
            .DefaultStartAfterReboot = True
            .DefaultRMSRelayOperatingMode = "3"
        End With

        With SingleStation
            ' The three station structures get identical defaults except frequency and command
            ' ports: the second dual station uses DWS_UHFQRG and the second-instance command
            ' ports, the other two DWS_VHFQRG and the first-instance ones. Default_TNCViaTCP is
            ' converted by IsTrue.
            .Default_Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN
            .Default_Frequency = AppDefaults.DWS_VHFQRG
            .Default_WinlinkPassword = AppDefaults.WINLINK_PASSWORD
            .Default_TNCType = AppDefaults.PH3J_TNCTYPE
            .Default_TNCPort = AppDefaults.PH3J_TNCPORT
            .Default_TNCComPort = AppDefaults.PH3J_TNCCOMPORT
            .Default_TNCComBaud = AppDefaults.PH3J_TNCCOMBAUD
            .Default_TNCViaTCP = IsTrue(AppDefaults.PH3J_TNCVIATCP)
            .Default_TNCTCPHost = AppDefaults.PH3J_TNCTCPHOST
            .Default_TNCTCPPort = AppDefaults.PH3J_TNCTCPPORT
            .Default_PacketLength = AppDefaults.DWS_PKT_PACKETLENGTH
            .Default_MaxFrames = AppDefaults.DWS_PKT_MAX_FRAMES
            .Default_MaxRetries = AppDefaults.DWS_PKT_MAX_RETRIES
            .Default_MaxStreams = AppDefaults.DWS_PKT_MAX_STREAMS
            .Default_PHGPower = AppDefaults.DWS_PHG_POWER
            .Default_PHGHeight = AppDefaults.DWS_PHG_HEIGHT
            .Default_PHGGain = AppDefaults.DWS_PHG_GAIN
            .Default_PHGDirection = AppDefaults.DWS_PHG_DIRECTION
            ' These four are live values, not Default_ ones, and no ini reader in this module
            ' overwrites them afterwards.
            .PH3J_MonTXPort = AppDefaults.PH3J_MONTXPORT
            .PH3J_RXTXPort = AppDefaults.PH3J_RXTXPORT
            .PH3J_MonRXPort = AppDefaults.PH3J_MONRXPORT
            .PH3J_TXPort = AppDefaults.PH3J_TXPORT

            .Default_MonitorSoundInterfaceUZ7HO = AppDefaults.MONITORSOUNDINTERFACEUZ7HO
            .Default_MonitorSoundInterfaceVARAFM = AppDefaults.MONITORSOUNDINTERFACEVARAFM
            .Default_MonitorSoundInterfaceVARAHF = AppDefaults.MONITORSOUNDINTERFACEVARAHF
            .Default_UZ7HO_CommandPort = AppDefaults.UZ7HO_1ST_COMMAND_PORT
            .Default_VaraFM_CommandPort = AppDefaults.VARAFM_1ST_PORT
            .Default_VaraHF_CommandPort = AppDefaults.VARAHF_1ST_PORT

        End With

        With DualRMS_First
            .Default_Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN
            .Default_Frequency = AppDefaults.DWS_VHFQRG
            .Default_WinlinkPassword = AppDefaults.WINLINK_PASSWORD
            .Default_TNCType = AppDefaults.PH3J_TNCTYPE
            .Default_TNCPort = AppDefaults.PH3J_TNCPORT
            .Default_TNCComPort = AppDefaults.PH3J_TNCCOMPORT
            .Default_TNCComBaud = AppDefaults.PH3J_TNCCOMBAUD
            .Default_TNCViaTCP = IsTrue(AppDefaults.PH3J_TNCVIATCP)
            .Default_TNCTCPHost = AppDefaults.PH3J_TNCTCPHOST
            .Default_TNCTCPPort = AppDefaults.PH3J_TNCTCPPORT
            .Default_PacketLength = AppDefaults.DWS_PKT_PACKETLENGTH
            .Default_MaxFrames = AppDefaults.DWS_PKT_MAX_FRAMES
            .Default_MaxRetries = AppDefaults.DWS_PKT_MAX_RETRIES
            .Default_MaxStreams = AppDefaults.DWS_PKT_MAX_STREAMS
            .Default_PHGPower = AppDefaults.DWS_PHG_POWER
            .Default_PHGHeight = AppDefaults.DWS_PHG_HEIGHT
            .Default_PHGGain = AppDefaults.DWS_PHG_GAIN
            .Default_PHGDirection = AppDefaults.DWS_PHG_DIRECTION
            .PH3J_MonTXPort = AppDefaults.PH3J_MONTXPORT
            .PH3J_RXTXPort = AppDefaults.PH3J_RXTXPORT
            .PH3J_MonRXPort = AppDefaults.PH3J_MONRXPORT
            .PH3J_TXPort = AppDefaults.PH3J_TXPORT

            .Default_MonitorSoundInterfaceUZ7HO = AppDefaults.MONITORSOUNDINTERFACEUZ7HO
            .Default_MonitorSoundInterfaceVARAFM = AppDefaults.MONITORSOUNDINTERFACEVARAFM
            .Default_MonitorSoundInterfaceVARAHF = AppDefaults.MONITORSOUNDINTERFACEVARAHF
            .Default_UZ7HO_CommandPort = AppDefaults.UZ7HO_1ST_COMMAND_PORT
            .Default_VaraFM_CommandPort = AppDefaults.VARAFM_1ST_PORT
            .Default_VaraHF_CommandPort = AppDefaults.VARAHF_1ST_PORT

        End With

        With DualRMS_Second
            .Default_Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN
            ' Only this field and the two command ports below differ from the first dual station's
            ' defaults.
            .Default_Frequency = AppDefaults.DWS_UHFQRG
            .Default_WinlinkPassword = AppDefaults.WINLINK_PASSWORD
            .Default_TNCType = AppDefaults.PH3J_TNCTYPE
            .Default_TNCPort = AppDefaults.PH3J_TNCPORT
            .Default_TNCComPort = AppDefaults.PH3J_TNCCOMPORT
            .Default_TNCComBaud = AppDefaults.PH3J_TNCCOMBAUD
            .Default_TNCViaTCP = IsTrue(AppDefaults.PH3J_TNCVIATCP)
            .Default_TNCTCPHost = AppDefaults.PH3J_TNCTCPHOST
            .Default_TNCTCPPort = AppDefaults.PH3J_TNCTCPPORT
            .Default_PacketLength = AppDefaults.DWS_PKT_PACKETLENGTH
            .Default_MaxFrames = AppDefaults.DWS_PKT_MAX_FRAMES
            .Default_MaxRetries = AppDefaults.DWS_PKT_MAX_RETRIES
            .Default_MaxStreams = AppDefaults.DWS_PKT_MAX_STREAMS
            .Default_PHGPower = AppDefaults.DWS_PHG_POWER
            .Default_PHGHeight = AppDefaults.DWS_PHG_HEIGHT
            .Default_PHGGain = AppDefaults.DWS_PHG_GAIN
            .Default_PHGDirection = AppDefaults.DWS_PHG_DIRECTION
            .PH3J_MonTXPort = AppDefaults.PH3J_MONTXPORT
            .PH3J_RXTXPort = AppDefaults.PH3J_RXTXPORT
            .PH3J_MonRXPort = AppDefaults.PH3J_MONRXPORT
            .PH3J_TXPort = AppDefaults.PH3J_TXPORT

            .Default_MonitorSoundInterfaceUZ7HO = AppDefaults.MONITORSOUNDINTERFACEUZ7HO
            .Default_MonitorSoundInterfaceVARAFM = AppDefaults.MONITORSOUNDINTERFACEVARAFM
            .Default_MonitorSoundInterfaceVARAHF = AppDefaults.MONITORSOUNDINTERFACEVARAHF

            ' Second-instance command ports, so the two dual stations do not share the UZ7HO and
            ' VARA FM ports the first station uses.
            .Default_UZ7HO_CommandPort = AppDefaults.UZ7HO_2ND_COMMAND_PORT
            .Default_VaraFM_CommandPort = AppDefaults.VARAFM_2ND_PORT
            'no defaults for VARAHF as it is not yet supported for a second instance
        End With
        ' Cleared here and set to StrProfileDefault again by IniReadSettings, which Init_app calls
        ' after this routine.
        StrLastProfile = ""
    End Sub
    ''' <summary>
    ''' The default rootfolder from where we want to start
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAppRootFolder() As String

        ' Init_language and SetThisApp append "\language" to this path to locate the language
        ' files.
        Return Application.StartupPath

    End Function
    ''' <summary>
    ''' Determine the languagelist found in the language rootfolder
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Init_language() As Boolean
        Dim LanguageFolder As String
        ' cThisApp.IniFilePath must already be set by SetThisApp, because the translator is given
        ' that path along with the product name and this folder.
        LanguageFolder = GetAppRootFolder() & "\language"
        m_Lang = New ClsLanguage(Application.ProductName, cThisApp.IniFilePath, LanguageFolder)

        ' On success the language submenu is filled; otherwise the Language menu entry is
        ' disabled. The Boolean result tells the caller which of the two happened.
        If m_Lang.Status Then
            Init_LanguageAddMenuOptions()
            Return True
        Else
            Disable_LanguageMenu()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loop through the languagelist to find out which language have to be added to the options menu
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Init_LanguageAddMenuOptions()
        ' LanguageList is comma-separated; each name becomes both Text and Name of a new submenu
        ' item, and the item whose Name equals m_Lang.Language is then checked. Example: list
        ' "A,B" with current language B gives two items, only B checked.
        Dim MySplitLine() = Split(m_Lang.LanguageList, ",")
        Dim mySplit As String
        With Frm_Main
            '
            ' delete all possible old language menu options
            '
            For Each itm As ToolStripDropDownItem In .OptionsToolStripMenuItem.DropDownItems.OfType(Of ToolStripDropDownItem)()
                ' The submenu is emptied first, so calling this again, as Init_app does after
                ' Init_language, does not duplicate entries.
                If itm.Name = "LanguageToolStripMenuItem" Then
                    itm.DropDownItems.Clear()
                    Exit For
                End If
            Next
            '
            ' add the languages found
            '
            For Each mySplit In MySplitLine
                Dim newLangMenuitem As New ToolStripMenuItem
                newLangMenuitem.Text = mySplit
                newLangMenuitem.Name = mySplit
                ' For every language the Options dropdown is searched again for the submenu named
                ' LanguageToolStripMenuItem; the item is added and its click handler attached only
                ' when that submenu is found.
                For Each sm As ToolStripMenuItem In .OptionsToolStripMenuItem.DropDownItems.OfType(Of ToolStripDropDownItem)()
                    If sm.Name = "LanguageToolStripMenuItem" Then
                        sm.DropDownItems.Add(newLangMenuitem)
                        AddHandler newLangMenuitem.Click, AddressOf Frm_Main.MyLanguageMenuItems_Click
                    End If
                Next
            Next
            ' Items are matched by Name, which was set to the language name above, so exactly the
            ' current language ends up checked.
            For Each sm As ToolStripMenuItem In ((.LanguageToolStripMenuItem.DropDownItems))
                If sm.Name = m_Lang.Language Then
                    sm.CheckState = CheckState.Checked
                Else
                    sm.CheckState = CheckState.Unchecked
                End If
            Next
        End With
    End Sub
    Public Sub Disable_LanguageMenu()
        Frm_Main.LanguageToolStripMenuItem.Enabled = False
    End Sub


    Public Sub SetThisApp()

        ' Title is the product name, " V" and the product version; IniWriteSettings also stores it
        ' under AppVersion.
        cThisApp.Title = Application.ProductName & " V" & Application.ProductVersion
        cThisApp.Company = "VELSAVIO"
        cThisApp.SupportTeam = "Radio Helpdesk Group"
        cThisApp.Application = Application.ProductName

        Dim MyFileInfo = New System.IO.FileInfo(Application.ExecutablePath)
        ' BuildDate is the executable file's last write time, formatted with the current culture.
        cThisApp.BuildDate = MyFileInfo.LastWriteTime.ToString()
        ' determine Root DWS Folder
        If Not CheckDWSRoot() Then
            ' Every path built below starts from strDWS_Root, which CheckDWSRoot must have
            ' established.
            MsgBox("Unable to determine DWS folder, DWS Winlink software is not installed", MsgBoxStyle.Critical,
                   cThisApp.Title & " Error")
            ' When the DWS root cannot be found, the installer is started and the End that follows
            ' terminates the process at once; nothing below runs.
            ' Without a root there is no DWC.ini: its box uses the language ClsLanguage falls back to.
            m_Lang = New ClsLanguage(Application.ProductName, cThisApp.IniFilePath, GetAppRootFolder() & "\language")
            InstallDWSSoftware()
            End
        End If
        ' Create a logging area under allusers\logs
        cThisApp.AppDataPath = GetAppDataPath()


        ' At this point AppDataPath holds the all-users product folder; it is created when missing
        ' so the cleanup and the file copies below have a folder to read from.
        If Not System.IO.Directory.Exists(cThisApp.AppDataPath) Then
            System.IO.Directory.CreateDirectory(cThisApp.AppDataPath)
        End If
        '
        ' Remove unused folders; all logs +backup must be kept
        '
        Try
            ' Only the Logs and Backups subfolders are spared, by an exact, case-sensitive
            ' comparison of full paths. Directory.Delete is not recursive, so only empty folders
            ' can be removed; the first folder that cannot be deleted raises, which ends the loop
            ' through the surrounding Try and leaves the folders after it untouched.
            Dim MySubfolders As New System.Collections.ArrayList

            For Each MySubfolder As String In (System.IO.Directory.GetDirectories(cThisApp.AppDataPath))
                ' GetDirectories returns full paths, which is why the comparison adds "\Logs" and
                ' "\Backups" to AppDataPath.
                If MySubfolder <> cThisApp.AppDataPath & "\Logs" And MySubfolder <> cThisApp.AppDataPath & "\Backups" Then
                    System.IO.Directory.Delete(MySubfolder)
                End If
            Next
        Catch ex As Exception
        End Try


        ' The all-users folder is kept as the source of the copies below before AppDataPath is
        ' switched to the configuration folder under strDWS_Root, where the ini, check and KISS
        ' files then live.
        Dim ProgramDataRoot As String = cThisApp.AppDataPath
        ' Create a 2nd configuration folder
        '    in drive\winlink
        cThisApp.AppDataPath = strDWS_Root & System.IO.Path.DirectorySeparatorChar & AppDefaults.DWS_DEFAULT_CONFIGFOLDER
        ' The configuration folder is created when missing before any file is copied into it.
        If Not System.IO.Directory.Exists(cThisApp.AppDataPath) Then
            System.IO.Directory.CreateDirectory(cThisApp.AppDataPath)
        End If

        Try
            Dim SubRoutineDir As String
            SubRoutineDir = ProgramDataRoot
            Dim ConfigDir As String = cThisApp.AppDataPath

            Dim FileName As String
            ' Create some files in the Config directory if not exist
            '
            ' DWC.ini
            '
            FileName = "DWC.ini"
            ' Each of the three files is copied from the all-users folder only when it is missing
            ' in the configuration folder, so an existing configuration file is never replaced; a
            ' file missing in both places is not created.
            If System.IO.File.Exists(ConfigDir & System.IO.Path.DirectorySeparatorChar & FileName) Then
            Else
                If System.IO.File.Exists(SubRoutineDir & System.IO.Path.DirectorySeparatorChar & FileName) Then
                    System.IO.File.Copy(SubRoutineDir & System.IO.Path.DirectorySeparatorChar & FileName, ConfigDir & System.IO.Path.DirectorySeparatorChar & FileName, True)
                End If
            End If

            '
            ' Kisscodes.dat
            '
            FileName = AppDefaults.TNC_KISSCODES_FILENAME
            If System.IO.File.Exists(ConfigDir & System.IO.Path.DirectorySeparatorChar & FileName) Then
            Else
                If System.IO.File.Exists(SubRoutineDir & System.IO.Path.DirectorySeparatorChar & FileName) Then
                    System.IO.File.Copy(SubRoutineDir & System.IO.Path.DirectorySeparatorChar & FileName, ConfigDir & System.IO.Path.DirectorySeparatorChar & FileName, True)
                End If
            End If

            '
            ' checkit.dat
            '
            FileName = AppDefaults.DWS_CHECK_ITEMFILE
            If System.IO.File.Exists(ConfigDir & System.IO.Path.DirectorySeparatorChar & FileName) Then
            Else
                If System.IO.File.Exists(SubRoutineDir & System.IO.Path.DirectorySeparatorChar & FileName) Then
                    System.IO.File.Copy(SubRoutineDir & System.IO.Path.DirectorySeparatorChar & FileName, ConfigDir & System.IO.Path.DirectorySeparatorChar & FileName, True)
                End If
            End If


        Catch ex As Exception
            ' A failing copy is reported but does not stop start-up; the ini path and folders
            ' below are set either way.
            MsgBox("setthisapp() Can't create new config subfolder in " & cThisApp.AppDataPath & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, cThisApp.Title)
        End Try


        ' From here on every ini routine reads and writes "<configuration folder>\<product
        ' name>.ini".
        cThisApp.IniFilePath = cThisApp.AppDataPath & System.IO.Path.DirectorySeparatorChar & Application.ProductName & ".ini"
        cThisApp.DWCCheckFile = cThisApp.AppDataPath & System.IO.Path.DirectorySeparatorChar & AppDefaults.DWS_CHECK_ITEMFILE
        cThisApp.KisscodesFile = cThisApp.AppDataPath & System.IO.Path.DirectorySeparatorChar & AppDefaults.TNC_KISSCODES_FILENAME

        ' Backup Folder
        cThisApp.BackupFolder = cThisApp.AppDataPath & "\Backups"
        ' Backups and Logs are created under the configuration folder, not under the all-users
        ' folder whose own Logs and Backups the cleanup above spared.
        If Not System.IO.Directory.Exists(cThisApp.BackupFolder) Then
            System.IO.Directory.CreateDirectory(cThisApp.BackupFolder)
        End If

        ' Logs Folder
        cThisApp.LogFolder = cThisApp.AppDataPath & "\Logs"
        If Not System.IO.Directory.Exists(cThisApp.LogFolder) Then
            System.IO.Directory.CreateDirectory(cThisApp.LogFolder)
        End If
        ' Beta updates start off; IniReadSettings later replaces this with the stored value.
        cThisApp.UpdateBeta = False

    End Sub
    ''' <summary>
    ''' Readin the language menu's
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Init_app()

        ' Runs before anything is read, so the status strip already shows the versions and the
        ' network colour while the ini is being loaded.
        DisplayVersions()
        ' Must come before the readers below, which pass the Default_ fields as fall-backs for
        ' missing keys.
        Init_SetDefaults()

        '
        ' read in config file
        '

        '
        ' Clear the action summary in tabpage general
        '
        ShowActionSummary("", "")
        '
        ' get the latest inifile version
        '
        IniCheckVersion()
        IniReadTabsVisited()
        ' Has to precede IniReadSiteData and IniReadSingleStation: it sets BasicMode and
        ' StrProfileDefault, which decide the sections both of them read.
        IniReadSettings()
        IniReadSiteData()
        IniReadSingleStation()
        ' Both dual stations are read in every basic mode, so their values are already loaded when
        ' the user switches to dual mode later.
        IniReadDualStation()
        '
        ' If no language is found the language related menu's will not appear 
        ' Between these two inits the language files will be readin
        '
        Switch_basicmode()
        ' Rebuilds the language submenu that Init_language already built; clearing it first keeps
        ' it free of duplicates.
        Init_LanguageAddMenuOptions()
        Init_OrganizationAddMenuOptions()
        Do_translate()


        Toolstripstatus_organization()
        Toolstripstatus_profile()

    End Sub
    Public Sub SetMenuOptions()
        With Frm_Main
            ' Check marks mirror the loaded settings; Switch_mode calls this as its last step.
            .UseBetaVersionToolStripMenuItem.Checked = cThisApp.UpdateBeta
            .UseWELDEDEXBetaVersionsToolStripMenuItem.Checked = Sitedata.UsePH3JBetaVersions
            .OnlyErrorsToolStripMenuItem.Checked = blnShowOnlyErrors
        End With
    End Sub
    Public Sub Switch_mode()
        ' Sizes the tab control before the tabs are filled. Every Fill_ routine runs whatever the
        ' mode, so controls on pages Switch_basicmode has removed are still filled.
        SetTabHeaders()
        Fill_General_Tab()
        Fill_StationInfo_Tab()
        Fill_PH3JPacketTab()
        Fill_ProgramInfo_Tab()
        Fill_SyncFolder_Tab()
        Fill_DualRMS_Tabs()
        Fill_StationInfo_DualRMS_Tab()
        SetMenuOptions()

    End Sub
    ''' <summary>
    ''' Make form visibile for current selected mode
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Switch_basicmode()

        ' Stays raised while pages are removed and radio buttons hidden, until the Fill_ routines
        ' reached through Switch_mode lower it.
        FormFilling = True

        Frm_Main.RefreshForm()
        Select Case Sitedata.BasicMode
            ' Winlink Express removes the three dual-mode pages and shows only the two Winlink
            ' Express startup buttons; RemoveByKey does nothing when the page is already gone.
            Case "Winlink Express"
                With Frm_Main
                    ' hide the RMS tabs
                    .TabControl1.TabPages.RemoveByKey("Tab_VHF_RMS")
                    .TabControl1.TabPages.RemoveByKey("Tab_UHF_RMS")
                    .TabControl1.TabPages.RemoveByKey("Tab_StationInfoDualRMS")
                    ' hide unused radiobuttons
                    .RdbModeWinlinkExpress.Visible = True
                    .RdbModeWinlinkExpressNP.Visible = True


                    .RdbModePacket.Visible = False
                    .RdbModePacketRelay.Visible = False
                    .RdbModeRelayExpress.Visible = False
                    .RdbModeDualUHFOnly.Visible = False
                    .RdbModeDualVHFOnly.Visible = False
                    .RdbModeDualVHFUHF.Visible = False
                    ' hide unused button
                    .BtnCreate2ndRMSFolder.Visible = False
                End With
                ' A startup mode from another family is replaced by the first one of this family;
                ' the empty Case keeps a matching mode. Example: BasicMode Winlink Express with
                ' StartupMode RMSRelay becomes WinlinkExpress.
                Select Case Sitedata.StartupMode
                    Case "WinlinkExpress", "WinlinkExpressNoPacket"
                    Case Else
                        Sitedata.StartupMode = "WinlinkExpress"
                End Select
            ' Normal RMS / Relay hides the Winlink Express and dual buttons and leaves the three
            ' packet and relay buttons as they are, without setting them visible.
            Case "Normal RMS / Relay"
                With Frm_Main
                    .TabControl1.TabPages.RemoveByKey("Tab_VHF_RMS")
                    .TabControl1.TabPages.RemoveByKey("Tab_UHF_RMS")
                    .TabControl1.TabPages.RemoveByKey("Tab_StationInfoDualRMS")
                    ' hide unused radiobuttons
                    .RdbModeWinlinkExpress.Visible = False
                    .RdbModeWinlinkExpressNP.Visible = False

                    .RdbModeDualUHFOnly.Visible = False
                    .RdbModeDualVHFOnly.Visible = False
                    .RdbModeDualVHFUHF.Visible = False
                    ' hide unused button
                    .BtnCreate2ndRMSFolder.Visible = False
                End With
                ' An unmatched startup mode falls back to RMSPacket, the first startup mode of
                ' this family.
                Select Case Sitedata.StartupMode
                    Case "RMSPacket", "RMSRelay", "RMSRelayExpress"
                    Case Else
                        Sitedata.StartupMode = "RMSPacket"
                End Select
            ' Dual mode removes the two single-station pages and hides the single-station startup
            ' buttons; the dual buttons keep their current visibility.
            Case "Dual RMS / Relay Trimode"
                With Frm_Main
                    '
                    ' Hide Normal RMS tabs
                    '
                    .TabControl1.TabPages.RemoveByKey("Tab_StationInfo")
                    .TabControl1.TabPages.RemoveByKey("Tab_WELDEDEX_Packet")
                    ' hide unused radiobuttons
                    .RdbModeWinlinkExpress.Visible = False
                    .RdbModeWinlinkExpressNP.Visible = False
                    .RdbModePacket.Visible = False
                    .RdbModePacketRelay.Visible = False
                    .RdbModeRelayExpress.Visible = False


                    ' The create-folder button is visible only in dual mode; the other two modes
                    ' hide it.
                    .BtnCreate2ndRMSFolder.Visible = True
                End With

                ' An unmatched startup mode falls back to DUAL_RMS_BOTH.
                Select Case Sitedata.StartupMode
                    Case "DUAL_RMS_BOTH", "DUAL_RMS_VHF", "DUAL_RMS_UHF"
                    Case Else
                        Sitedata.StartupMode = "DUAL_RMS_BOTH"
                End Select
        End Select

        ' Cleared here and written again by DisplayVersions on the next line.
        Frm_Main.TSLNetwork.Text = ""

        DisplayVersions()
        ' Refills every tab with the corrected startup mode, which Fill_General_Tab uses to select
        ' a radio button.
        Switch_mode()
        Frm_Main.SetColorMenuStrip()
        Frm_Main.SetMainWindowTitle()

        FormFilling = False
    End Sub
    ''' <summary>
    ''' Show the DWS and DWC versions in the toolstrip
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DisplayVersions()

        ' The text is the registry version with a "DWS " prefix, a space and the application
        ' title.
        Frm_Main.TSLVersions.Text = Get_DWSVersion() & " " & cThisApp.Title
        ' Internet is tested before LAN, so when both flags are set the light-green scheme wins;
        ' with neither flag set every label turns purple except the versions label, which turns
        ' pink.
        If cThisApp.InternetAvailable Then
            '
            ' Internet
            '
            Frm_Main.TSLOrganization.BackColor = System.Drawing.Color.LightGreen
            Frm_Main.TSLProfile.BackColor = System.Drawing.Color.LightGreen
            Frm_Main.TSLNetwork.BackColor = System.Drawing.Color.LightGreen
            Frm_Main.TSLMode.BackColor = System.Drawing.Color.LightGreen
            Frm_Main.TSLSpacer.BackColor = System.Drawing.Color.LightGreen
            Frm_Main.TSLVersions.BackColor = System.Drawing.Color.LightGreen
            Frm_Main.TSLNetwork.Text = m_Lang.Translate_Text("Network_Internet")
        ElseIf cThisApp.NetworkAvailable Then
            '
            'LAN
            '
            Frm_Main.TSLOrganization.BackColor = System.Drawing.Color.LightBlue
            Frm_Main.TSLProfile.BackColor = System.Drawing.Color.LightBlue
            Frm_Main.TSLNetwork.BackColor = System.Drawing.Color.LightBlue
            Frm_Main.TSLMode.BackColor = System.Drawing.Color.LightBlue
            Frm_Main.TSLSpacer.BackColor = System.Drawing.Color.LightBlue
            Frm_Main.TSLVersions.BackColor = System.Drawing.Color.LightBlue

            Frm_Main.TSLNetwork.Text = m_Lang.Translate_Text("Network_LAN")
        Else
            '
            ' No network
            '
            Frm_Main.TSLOrganization.BackColor = System.Drawing.Color.MediumPurple
            Frm_Main.TSLProfile.BackColor = System.Drawing.Color.MediumPurple
            Frm_Main.TSLNetwork.BackColor = System.Drawing.Color.MediumPurple
            Frm_Main.TSLMode.BackColor = System.Drawing.Color.MediumPurple
            Frm_Main.TSLSpacer.BackColor = System.Drawing.Color.MediumPurple
            Frm_Main.TSLVersions.BackColor = System.Drawing.Color.LightPink

            Frm_Main.TSLNetwork.Text = m_Lang.Translate_Text("Network_NoNetwork")
        End If
    End Sub
    ''' <summary>
    ''' Controls the keyboard input in the keypress event for allowable signs (only numbers 0...9.- backspace
    ''' </summary>
    ''' <param name="TheText">The string read in </param>
    ''' <param name="KeyChar">The character pressed by user</param>
    ''' <returns>true if pressed char is acceptable</returns>
    ''' <remarks></remarks>
    Public Function ProcKeyPress(ByVal TheText As String,
                                 ByVal KeyChar As Char) As Boolean
        ' Allows at most one decimal point and a minus sign only as the first character, judged
        ' from the current text alone and not from the caret position. Examples: an empty box
        ' accepts "5", "-" and backspace; "12" accepts digits and "." but not "-"; "12.5" rejects
        ' a second "."; letters are rejected in every case.
        If Len(TheText) >= 1 Then
            If TheText.Contains(".") Then
                Select Case KeyChar
                    Case "0"c To "9"c
                        Return True
                    Case ChrW(Keys.Back)
                        ' le backspace
                        Return True
                    Case Else
                        ' do not react
                        Return False
                End Select
            Else
                Select Case KeyChar
                    Case "0"c To "9"c
                        Return True
                    Case "."c
                        Return True
                    Case ChrW(Keys.Back)
                        ' le backspace
                        Return True
                    Case Else
                        ' do not react
                        Return False
                End Select
            End If
        Else
            ' Textbox is empty
            Select Case KeyChar
                Case "0"c To "9"c
                    Return True
                Case "-"c
                    Return True
                Case ChrW(Keys.Back)
                    ' le backspace
                    Return True
                Case Else
                    ' do not react
                    Return False
            End Select
        End If

    End Function
    Public Function GetIpAddress() As String
        '
        'determine single IP address
        '
        Dim returnIp As String = ""
        ' Each IPv4 entry overwrites the one before, so the last IPv4 address in the DNS list is
        ' returned; IPv6 entries are skipped, and GetHostEntry raises when name resolution fails.
        Dim ipHost As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
        Dim ipAddr() As System.Net.IPAddress = ipHost.AddressList
        For Each Address In ipAddr
            If Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                returnIp = Address.ToString
            End If
        Next
        Return returnIp
    End Function

    ''' <summary>
    ''' True for a dotted IPv4 address such as "127.0.0.1".
    ''' </summary>
    Public Function IsValidIPAddress(ByVal Address As String) As Boolean
        Dim IP As System.Net.IPAddress = Nothing
        ' IPAddress.TryParse alone also accepts short forms such as "5" or "1.2", expanding them
        ' to a full address, so four dot-separated parts are demanded as well. The placeholder
        ' "xxx.xxx.xxx.xxx" has four parts but fails TryParse, and an IPv6 address has no dots, so
        ' both return False.
        Return Split(Address, ".").Length = 4 AndAlso System.Net.IPAddress.TryParse(Address, IP)
    End Function

    Public Function GetIpAddresses() As String
        '
        'determine IP address as string list separated by ;
        '
        Dim returnIp As String = ""
        ' Returns every IPv4 address in DNS order joined by ";" with no trailing separator, for
        ' example "a;b" for two addresses.
        Dim ipHost As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
        Dim ipAddr() As System.Net.IPAddress = ipHost.AddressList
        For Each Address In ipAddr
            If Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                If returnIp = "" Then
                    returnIp = Address.ToString
                Else
                    returnIp = returnIp & ";" & Address.ToString
                End If
            End If
        Next
        Return returnIp
    End Function
    ''' <summary>
    ''' Fill in last modified files with name of files
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowActionSummary(ByVal title As String, ByVal description As String)
        ' A non-empty title or description enables TmrClearShowProgramAction with a 20 000 ms
        ' interval; two empty strings blank both labels and disable the timer, which is how
        ' Init_app and Fill_General_Tab reset this area.
        Frm_Main.LblModifiedFilesHead.Text = title
        Frm_Main.LblModifiedFilesList.Text = description
        ' One non-empty part is enough to start the timer.
        If title <> "" Or description <> "" Then
            With Frm_Main.TmrClearShowProgramAction
                .Interval = 20000
                .Enabled = True
            End With

        Else
            Frm_Main.TmrClearShowProgramAction.Enabled = False

        End If

    End Sub
    ''' <summary>        
    ''' Fill the PH3J packet tab with the single station values
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Fill_PH3JPacketTab()
        ' FormFilling is raised here and lowered at the end of this routine.
        FormFilling = True
        With Frm_Main
            If Sitedata.AllowRemoteAcces Then
                .ChbWELDEDEX_AllowRemoteAcces.Checked = True
                .CmbWELDEDEX_LocalIPaddresses.Visible = True
                .LblWELDEDEX_LocalHost.Visible = True
            Else
                .ChbWELDEDEX_AllowRemoteAcces.Checked = False
                .CmbWELDEDEX_LocalIPaddresses.Visible = False
                .LblWELDEDEX_LocalHost.Visible = False
            End If
            .Fill_LocalIPAddresses(Sitedata.PA_LocalHost)

            Fill_TNCTypes(.CmbWELDEDEX_TNCType, SingleStation.TNCType)
            ' CInt raises on a non-numeric TNCPort; a numeric value outside 1 to 16 becomes "1".
            ' Example: "0" or "17" both end up as "1".
            If CInt(SingleStation.TNCPort) < 1 Or CInt(SingleStation.TNCPort) > 16 Then
                SingleStation.TNCPort = "1"
            End If
            ' FindString returns the first item starting with the port text, or -1 when none does,
            ' which leaves the combo without a selection.
            .CmbOBVIFEN_TNCPortNumber.SelectedIndex = .CmbOBVIFEN_TNCPortNumber.FindString(SingleStation.TNCPort)
            ' For a TNC without multiple ports the port picker is hidden and the stored port is
            ' forced to "1", after the combo selection above was already made from the previous
            ' value.
            If TNCHasMultiplePorts(SingleStation.TNCType) Then
                .Lbl_WELDEDEX_TNC_Port.Visible = True
                .CmbOBVIFEN_TNCPortNumber.Visible = True
            Else
                .Lbl_WELDEDEX_TNC_Port.Visible = False
                .CmbOBVIFEN_TNCPortNumber.Visible = False
                SingleStation.TNCPort = "1"
            End If
            FillComPorts(.CmbPH3JTNCSerialPort, SingleStation.TNCComPort)
            FillBaudRates(.CmbPH3JTNCSerialBaud, SingleStation.TNCComBaud)
            ' For the default TNC type the TCP option is always checked. An empty host box gets
            ' the virtual-ether host constant and the station is switched to TCP; otherwise the
            ' box takes the stored host. For other TNC types the host and port boxes are not
            ' written here.
            If SingleStation.TNCType = AppDefaults.PH3J_TNCTYPE Then
                .RdbSingleWELDEDEX_TNCViaTcp.Checked = True
                If .TxtWELDEDEX_TNC_TCPHost.Text = "" Then
                    .TxtWELDEDEX_TNC_TCPHost.Text = AppDefaults.PH3J_TNCTCPHOST_VIRTUALETHER
                    .TxtWELDEDEX_TNC_TCPPort.Text = SingleStation.TNCTCPPort
                    ' Force virtual ether to via TCP because no serial port exists
                    SingleStation.TNCViaTCP = True
                Else
                    .TxtWELDEDEX_TNC_TCPHost.Text = SingleStation.TNCTCPHost
                    .TxtWELDEDEX_TNC_TCPPort.Text = SingleStation.TNCTCPPort
                End If
            End If
            ' TNCViaTCP alone decides which control group is enabled: serial port, baud rate and
            ' refresh button for COM, host and port for TCP; the two groups are always in opposite
            ' states.
            If SingleStation.TNCViaTCP Then
                .RdbSingleWELDEDEX_TNCViaTcp.Checked = True
                .LblWELDEDEX_TNC_Comport.Enabled = False
                .LblWELDEDEX_TNC_Baudrate.Enabled = False
                .CmbPH3JTNCSerialPort.Enabled = False
                .CmbPH3JTNCSerialBaud.Enabled = False
                .BtnWELDEDEX_RefreshSerialport.Enabled = False
                .LblWELDEDEX_TNC_TCPHost.Enabled = True
                .LblWELDEDEX_TNC_TCPPort.Enabled = True
                .TxtWELDEDEX_TNC_TCPHost.Enabled = True
                .TxtWELDEDEX_TNC_TCPPort.Enabled = True

            Else
                .RdbWELDEDEX_TNCviaCom.Checked = True
                .LblWELDEDEX_TNC_Comport.Enabled = True
                .LblWELDEDEX_TNC_Baudrate.Enabled = True
                .CmbPH3JTNCSerialPort.Enabled = True
                .CmbPH3JTNCSerialBaud.Enabled = True
                .BtnWELDEDEX_RefreshSerialport.Enabled = True
                .LblWELDEDEX_TNC_TCPHost.Enabled = False
                .LblWELDEDEX_TNC_TCPPort.Enabled = False
                .TxtWELDEDEX_TNC_TCPHost.Enabled = False
                .TxtWELDEDEX_TNC_TCPPort.Enabled = False
            End If

        End With
        FormFilling = False
    End Sub

    ''' <summary>
    ''' Read the inifile with language settings
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub IniReadLanguage()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim SectionLanguage As String
        Dim KeyVal As String = ""
        Dim myLanguage As String
        ' m_Lang must already exist, since its LanguageList decides which stored names are
        ' accepted.
        Dim MySplitLine() = Split(m_Lang.LanguageList, ",")
        Dim mySplit As String

        SectionLanguage = "Language"
        myLanguage = MyIniFile.GetString(SectionLanguage, "LastUsed", "")
        For Each mySplit In MySplitLine
            If mySplit = myLanguage Then
                KeyVal = mySplit
                Exit For
            End If
        Next
        ' The stored name is used only when it equals one entry of the list exactly, case
        ' included; a missing key or an unknown name selects DefaultLanguage. Example: list "A,B"
        ' with stored "b" selects the default.
        If KeyVal <> "" Then
            m_Lang.Language = KeyVal
        Else
            m_Lang.Language = m_Lang.DefaultLanguage
        End If
    End Sub
    Public Sub IniWriteLanguage()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim SectionLanguage As String = "Language"
        ' Counterpart of IniReadLanguage, writing the same Language/LastUsed key; Save_Settings
        ' calls it.
        MyIniFile.WriteString(SectionLanguage, "LastUsed", m_Lang.Language)
    End Sub
    ''' <summary>
    ''' Get information about the version of Windows 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOsName() As String
        Dim OsName As String = "Unknown"

        ' Only the versions listed here get a name; every unmatched combination keeps "Unknown".
        ' Win32S returns at once without a service-pack suffix, every other branch gets one
        ' appended below.
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                OsName = "Win 3.1"
                Return OsName
            Case PlatformID.Win32Windows
                Select Case Environment.OSVersion.Version.Minor()
                    Case 0
                        OsName = "Win95"
                    Case 10
                        OsName = "Win98"
                    Case 90
                        OsName = "WinME"
                    Case Else
                        OsName = "Unknown"
                End Select
            Case PlatformID.Win32NT
                ' Example: major 6, minor 1 gives "Windows 7"; major 6, minor 3 and any major
                ' above 6 give "Unknown".
                Select Case Environment.OSVersion.Version.Major()
                    Case 3
                        OsName = "NT 3.51"
                    Case 4
                        OsName = "NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor()
                            Case 0
                                OsName = "Win2000"
                            Case 1
                                OsName = "WinXP"
                            Case 2
                                OsName = "Win2003"
                        End Select
                    Case 6
                        Select Case Environment.OSVersion.Version.Minor()
                            Case 0
                                OsName = "Vista/Win2008Server"
                            Case 1
                                OsName = "Windows 7"
                            Case 2
                                OsName = "Windows 8"
                        End Select
                    Case Else
                        OsName = "Unknown"
                End Select

            Case Else
                OsName = Environment.OSVersion.Platform.ToString()
        End Select
        ' The service-pack text follows the name after a space, for example "Windows 7 Service
        ' Pack 1".
        OsName = OsName & " " & Environment.OSVersion.ServicePack
        Return OsName
    End Function
    ''' <summary>
    ''' Get information about the OS number
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOsVersion() As String
        Dim vmajor, vminor, vbuild, vrevision As Integer
        vmajor = Environment.OSVersion.Version.Major()
        vminor = Environment.OSVersion.Version.Minor()
        vbuild = Environment.OSVersion.Version.Build()
        vrevision = Environment.OSVersion.Version.Revision()

        ' The four parts of Environment.OSVersion.Version are joined with dots in the order major,
        ' minor, build, revision.
        Return CStr(vmajor) & "." & vminor & "." & CStr(vbuild) & "." & CStr(vrevision)
    End Function


    Public Function Get_DWSVersion() As String
        Dim val As String
        ' Registry.GetValue returns Nothing when the key or value is absent, and CStr turns that
        ' into empty text, so only the "DWS " prefix remains in that case.
        val = CStr(My.Computer.Registry.GetValue(AppDefaults.DWS_REGISTRY_KEY, "Version", Nothing))
        Return ("DWS " & val)
    End Function
    Public Function Get_DWSInstallDate() As String
        Dim val As String
        val = CStr(My.Computer.Registry.GetValue(AppDefaults.DWS_REGISTRY_KEY, "InstallDate", Nothing))
        Return (val)
    End Function
    ''' <summary>
    ''' Get the string of problem solving information
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ProblemSolvingInformation() As String

        ' Builds a plain-text report: title and time, build date, memory and per-drive sizes,
        ' operating system, .NET version, user and admin state, then paths and the current
        ' organization, profile and callsign, each detail line indented with four spaces.
        Dim tab4 As String = StrDup(4, " ")
        Dim info As String
        Dim hardwareInfo As String

        Dim Mb As Integer
        Dim Freemb As Integer
        Dim drivename As String
        Dim Drive As System.IO.DriveInfo
        Dim totmem As Integer
        Dim freemem As Integer

        info = "Problem solving information of " & cThisApp.Title
        info &= " at " & Now() & vbCrLf
        info &= "Build date " & cThisApp.BuildDate & vbCrLf

        hardwareInfo = vbCrLf & "Hardware:"
        ' The byte counts are divided by 1 048 576 and rounded to whole megabytes when stored in
        ' an Integer; 8 589 934 592 bytes, for example, give 8192.
        totmem = My.Computer.Info.TotalPhysicalMemory / (1024 * 1024)
        freemem = My.Computer.Info.AvailablePhysicalMemory / (1024 * 1024)
        hardwareInfo &= vbCrLf & tab4 & "total physical memory: " & totmem & " Mb"
        hardwareInfo &= vbCrLf & tab4 & "available physical memory: " & freemem & " Mb"
        ' Every logical drive is listed, including removable and network drives.
        Dim listOfDrives As String() = System.IO.Directory.GetLogicalDrives()
        For Each drivename In listOfDrives
            Drive = My.Computer.FileSystem.GetDriveInfo(drivename)
            Try
                ' A drive that is not ready raises here, and its total size and free space are
                ' then reported as -1.
                Mb = Drive.TotalSize / (1024 * 1024)
                Freemb = Drive.TotalFreeSpace / (1024 * 1024)
            Catch ex As Exception
                Mb = -1
                Freemb = -1
            End Try

            hardwareInfo &= vbCrLf & tab4 & "drive " & drivename & " total size " & Mb & " Mb, free space " & Freemb & " Mb"
        Next


        info &= hardwareInfo
        info &= vbCrLf & vbCrLf & "Operating System:"
        info &= vbCrLf & tab4 & OSFullName()

        info &= vbCrLf & "Dot Net Framework:"
        info &= vbCrLf & tab4 & DotNetVersion()
        info &= vbCrLf & vbCrLf & "User Info:"
        info &= vbCrLf & tab4 & GetUserName()
        ' Administrator state comes from IsAdmin, which tests the current Windows user's role
        ' membership.
        If IsAdmin(GetUserName()) Then
            info &= vbCrLf & tab4 & "Is administrator"
        Else
            info &= vbCrLf & tab4 & "Is a normal user"
        End If
        info &= vbCrLf & vbCrLf & "App information:"
        info &= vbCrLf & tab4 & "Program Path " & Application.StartupPath
        info &= vbCrLf & tab4 & "App Data Path " & cThisApp.AppDataPath
        info &= vbCrLf & tab4 & "Configuration file " & cThisApp.IniFilePath
        info &= vbCrLf & tab4 & "Check file " & cThisApp.DWCCheckFile
        info &= vbCrLf & tab4 & "KISS codes file " & cThisApp.KisscodesFile
        info &= vbCrLf & tab4 & "DWS version " & Get_DWSVersion()
        ' The install-date line ends with an extra line break, leaving a blank line before the
        ' organization, profile and callsign lines.
        info &= vbCrLf & tab4 & "DWS installed on " & Get_DWSInstallDate() & vbCrLf
        info &= vbCrLf & tab4 & "Organization " & Sitedata.Organization
        info &= vbCrLf & tab4 & "Profile " & StrProfileDefault
        info &= vbCrLf & tab4 & "Callsign " & SingleStation.Callsign

        Return info

    End Function
    Public Function IsAdmin(Username As String) As Boolean
        ' True when the current Windows user belongs to the built-in Administrators role.
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            Return (True)
        Else
            Return (False)
        End If

    End Function
    Public Function GetUserName() As String
        Return System.Windows.Forms.SystemInformation.UserName
    End Function
    Public Sub Fill_ProgramInfo_Tab()
        ' Same ProgramStatusSummary text that Do_translate puts in this header.
        Frm_Main.LblTabProgramStatus.Text = ProgramStatusSummary()
        Frm_Main.Build_listView()
        Frm_Main.ListView1.Refresh()
    End Sub
    Public Sub Fill_SyncFolder_Tab()
        ' The sync-folder scan timer is set to 60 000 ms every time the tab is filled.
        Frm_Main.TmrSyncFolderScanInterval.Interval = 60000
        Frm_Main.LblTabSynchronizedFolder.Text = SyncFolderSummary()
        ' Only RemoteFolderUnavailable changes a control, disabling the sync button; the other
        ' listed states leave it as it was, so a button disabled earlier is not enabled again
        ' here.
        Select Case SyncFolder.status
            Case SyncFolderStatusEnum.RemoteFolderUnavailable
                With Frm_Main
                    .BtnSyncSynchronizedFolder.Enabled = False
                End With
            Case SyncFolderStatusEnum.SynchronizedWithObsolete
            Case SyncFolderStatusEnum.NotSynchronized
            Case SyncFolderStatusEnum.NotSynchronizedWithObsolete
        End Select

        BuildTreeview()
    End Sub

    ''' <summary>
    ''' Backup a (ini) file in a folder in program data root
    ''' </summary>
    ''' <param name="filename"></param>
    ''' <remarks></remarks>
    Public Sub Backup_file(ByVal filename As String)

        Dim backupfile As String
        Dim backupFolder As String
        Dim TimeStamp As DateTime

        ' The backup folder is created when missing, so a call before SetThisApp has run would use
        ' an unset folder path.
        backupFolder = cThisApp.BackupFolder

        If Not My.Computer.FileSystem.DirectoryExists(backupFolder) Then
            My.Computer.FileSystem.CreateDirectory(backupFolder)
        End If


        ' A missing source file is skipped without any message.
        If My.Computer.FileSystem.FileExists(filename) Then
            TimeStamp = Now()

            ' Name format is "DWC_<yyyyMMdd_HHmmss_FFF>_<original name>". FFF drops trailing
            ' zeros: 120 ms gives "12" and 0 ms gives nothing after the time's last underscore.
            backupfile = backupFolder & "\DWC_" & TimeStamp.ToString("yyyyMMdd_HHmmss_FFF") & "_" & My.Computer.FileSystem.GetName(filename)

            ' On a clash "_a" is appended once, after the extension; a further clash makes
            ' CopyFile raise, because it does not overwrite an existing file.
            If My.Computer.FileSystem.FileExists(backupfile) Then
                backupfile = backupfile & "_a"
            End If
            My.Computer.FileSystem.CopyFile(filename, backupfile)
        End If

    End Sub

    ''' <summary>
    ''' Save all program settings in files 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Save_Settings()
        ' Settings, language and site data are always written; station data only for the active
        ' basic mode.
        IniWriteSettings()
        IniWriteLanguage()
        IniWriteSiteData()
        ' The two single modes write the single station, dual mode writes both dual stations; an
        ' unknown BasicMode writes no station section. IniWriteSiteData chooses its section by the
        ' same rule.
        Select Case Sitedata.BasicMode
            Case "Winlink Express", "Normal RMS / Relay"
                IniWriteSingleStation()
            Case "Dual RMS / Relay Trimode"
                IniWriteDualStation()
        End Select
        IniWriteTabsVisited()
    End Sub

    Public Sub IniReadSingleStation()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String

        FormFilling = True

        ' Needs StrProfileDefault from IniReadSettings; every missing key falls back to its
        ' Default_ partner from Init_SetDefaults.
        sectionName = StrProfileDefault & "_Profile"
        With SingleStation
            .Callsign = MyIniFile.GetString(sectionName, "Callsign", .Default_Callsign)
            .Frequency = MyIniFile.GetString(sectionName, "Frequency", .Default_Frequency)
            .WinlinkPassword = MyIniFile.GetString(sectionName, "WinlinkPassword", .Default_WinlinkPassword)
            .TNCType = MyIniFile.GetString(sectionName, "TNCType", .Default_TNCType)
            .TNCPort = MyIniFile.GetString(sectionName, "TNCPort", .Default_TNCPort)
            .TNCComPort = MyIniFile.GetString(sectionName, "TNCComPort", .Default_TNCComPort)
            .TNCComBaud = MyIniFile.GetString(sectionName, "TNCComBaud", .Default_TNCComBaud)
            .TNCViaTCP = MyIniFile.GetBoolean(sectionName, "TNC_Via_TCP", .Default_TNCViaTCP)
            .TNCTCPHost = MyIniFile.GetString(sectionName, "TNCTCPHost", .Default_TNCTCPHost)
            ' A stored placeholder host is treated as unset and replaced by the default TCP host.
            If .TNCTCPHost = "xxx.xxx.xxx.xxx" Then
                .TNCTCPHost = .Default_TNCTCPHost
            End If
            .TNCTCPPort = MyIniFile.GetString(sectionName, "TNCTCPPort", .Default_TNCTCPPort)
            .PacketLength = MyIniFile.GetString(sectionName, "PacketLength", .Default_PacketLength)
            .MaxFrames = MyIniFile.GetString(sectionName, "MaxFrames", .Default_MaxFrames)
            .MaxRetries = MyIniFile.GetString(sectionName, "MaxRetries", .Default_MaxRetries)
            .MaxStreams = MyIniFile.GetString(sectionName, "MaxStreams", .Default_MaxStreams)
            .PHGPower = MyIniFile.GetInteger(sectionName, "PHGPower", .Default_PHGPower)
            .PHGHeight = MyIniFile.GetInteger(sectionName, "PHGHeight", .Default_PHGHeight)
            .PHGGain = MyIniFile.GetInteger(sectionName, "PHGGain", .Default_PHGGain)
            .PHGDirection = MyIniFile.GetInteger(sectionName, "PHGDirection", .Default_PHGDirection)
            .MonitorSoundInterfaceUZ7HO = MyIniFile.GetBoolean(sectionName, "MonitorUZ7HO", .Default_MonitorSoundInterfaceUZ7HO)
            .MonitorSoundInterfaceVARAFM = MyIniFile.GetBoolean(sectionName, "MonitorVARAFM", .Default_MonitorSoundInterfaceVARAFM)
            .MonitorSoundInterfaceVARAHF = MyIniFile.GetBoolean(sectionName, "MonitorVARAHF", .Default_MonitorSoundInterfaceVARAHF)

            .UZ7HO_CommandPort = MyIniFile.GetString(sectionName, "UZ7HO_CommandPort", .Default_UZ7HO_CommandPort)
            ' Key names match IniWriteSingleStation exactly, including the _1ST_ suffix; renaming
            ' a key on one side only stops that setting from surviving a save and reload.
            .VaraFM_CommandPort = MyIniFile.GetString(sectionName, "VARAFM_1ST_CommandPort", .Default_VaraFM_CommandPort)
            .VaraHF_CommandPort = MyIniFile.GetString(sectionName, "VARAHF_1ST_CommandPort", .Default_VaraHF_CommandPort)

        End With
    End Sub
    Public Sub IniWriteSettings()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String

        sectionName = "Settings"

        ' AppVersion stores the title with its version; no reader in this module reads it back.
        MyIniFile.WriteString(sectionName, "AppVersion", cThisApp.Title)

        ' Profile default and list go to section Profiles, the section IniReadSettings reads them
        ' from.
        MyIniFile.WriteString("Profiles", "DefaultProfile", StrProfileDefault)
        MyIniFile.WriteString("Profiles", "ProfileList", StrProfileList)

        MyIniFile.WriteString(sectionName, "Organization", Sitedata.Organization)


        MyIniFile.WriteString(sectionName, "Basic Mode", Sitedata.BasicMode)
        MyIniFile.WriteString(sectionName, "Startup Mode", Sitedata.StartupMode)


        MyIniFile.WriteBoolean(sectionName, "ShowDualMode", Sitedata.ShowDualMode)


        MyIniFile.WriteBoolean(sectionName, "UpdateBeta", cThisApp.UpdateBeta)
        MyIniFile.WriteBoolean(sectionName, "PH3J_UpdateBeta", Sitedata.UsePH3JBetaVersions)


        MyIniFile.WriteBoolean(sectionName, "UseBeforeStartupScript", Sitedata.UseDWCBeforeStartupScript)
        MyIniFile.WriteBoolean(sectionName, "UseAfterStartupScript", Sitedata.UseDWCAfterStartupScript)
        MyIniFile.WriteBoolean(sectionName, "UseAfterShutdownScript", Sitedata.UseDWCAfterShutdownScript)


        MyIniFile.WriteBoolean(sectionName, "StartAfterReboot", Sitedata.StartAfterReboot)

    End Sub
    Public Sub IniWriteSingleStation()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)

        ' Written to the section of the current profile, so saving after StrProfileDefault has
        ' changed writes the in-memory station into the new profile's section.
        Dim sectionName As String = StrProfileDefault & "_Profile"
        With SingleStation

            MyIniFile.WriteString(sectionName, "Callsign", .Callsign)
            MyIniFile.WriteString(sectionName, "Frequency", .Frequency)
            MyIniFile.WriteString(sectionName, "WinlinkPassword", .WinlinkPassword)
            MyIniFile.WriteString(sectionName, "TNCType", .TNCType)
            MyIniFile.WriteString(sectionName, "TNCPort", .TNCPort)
            MyIniFile.WriteString(sectionName, "TNCComPort", .TNCComPort)
            MyIniFile.WriteString(sectionName, "TNCComBaud", .TNCComBaud)
            MyIniFile.WriteBoolean(sectionName, "TNC_Via_TCP", .TNCViaTCP)
            MyIniFile.WriteString(sectionName, "TNCTCPHost", .TNCTCPHost)
            MyIniFile.WriteString(sectionName, "TNCTCPPort", .TNCTCPPort)
            MyIniFile.WriteString(sectionName, "PacketLength", .PacketLength)
            MyIniFile.WriteString(sectionName, "MaxFrames", .MaxFrames)
            MyIniFile.WriteString(sectionName, "MaxRetries", .MaxRetries)
            MyIniFile.WriteString(sectionName, "MaxStreams", .MaxStreams)
            MyIniFile.WriteInteger(sectionName, "PHGPower", .PHGPower)
            MyIniFile.WriteInteger(sectionName, "PHGHeight", .PHGHeight)
            MyIniFile.WriteInteger(sectionName, "PHGGain", .PHGGain)
            MyIniFile.WriteInteger(sectionName, "PHGDirection", .PHGDirection)
            MyIniFile.WriteBoolean(sectionName, "MonitorUZ7HO", .MonitorSoundInterfaceUZ7HO)
            MyIniFile.WriteBoolean(sectionName, "MonitorVARAFM", .MonitorSoundInterfaceVARAFM)
            MyIniFile.WriteBoolean(sectionName, "MonitorVARAHF", .MonitorSoundInterfaceVARAHF)

            MyIniFile.WriteString(sectionName, "UZ7HO_CommandPort", .UZ7HO_CommandPort)
            MyIniFile.WriteString(sectionName, "VARAFM_1ST_CommandPort", .VaraFM_CommandPort)
            MyIniFile.WriteString(sectionName, "VARAHF_1ST_CommandPort", .VaraHF_CommandPort)
        End With

    End Sub
    Public Sub IniReadDualStation()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String

        FormFilling = True

        ' Fixed section names that do not depend on the profile, so dual-mode station data is the
        ' same for every profile.
        sectionName = "DUALRMS_FIRST"
        With DualRMS_First
            .Callsign = MyIniFile.GetString(sectionName, "Callsign", .Default_Callsign)
            .Frequency = MyIniFile.GetString(sectionName, "Frequency", .Default_Frequency)
            .WinlinkPassword = MyIniFile.GetString(sectionName, "WinlinkPassword", .Default_WinlinkPassword)
            .TNCType = MyIniFile.GetString(sectionName, "TNCType", .Default_TNCType)
            .TNCPort = MyIniFile.GetString(sectionName, "TNCPort", .Default_TNCPort)
            .TNCComPort = MyIniFile.GetString(sectionName, "TNCComPort", .Default_TNCComPort)
            .TNCComBaud = MyIniFile.GetString(sectionName, "TNCComBaud", .Default_TNCComBaud)
            .TNCViaTCP = MyIniFile.GetBoolean(sectionName, "TNC_Via_TCP", .Default_TNCViaTCP)
            .TNCTCPHost = MyIniFile.GetString(sectionName, "TNCTCPHost", .Default_TNCTCPHost)
            If .TNCTCPHost = "xxx.xxx.xxx.xxx" Then
                .TNCTCPHost = .Default_TNCTCPHost
            End If
            .TNCTCPPort = MyIniFile.GetString(sectionName, "TNCTCPPort", .Default_TNCTCPPort)
            .PacketLength = MyIniFile.GetString(sectionName, "PacketLength", .Default_PacketLength)
            .MaxFrames = MyIniFile.GetString(sectionName, "MaxFrames", .Default_MaxFrames)
            .MaxRetries = MyIniFile.GetString(sectionName, "MaxRetries", .Default_MaxRetries)
            .MaxStreams = MyIniFile.GetString(sectionName, "MaxStreams", .Default_MaxStreams)
            .PHGPower = MyIniFile.GetInteger(sectionName, "PHGPower", .Default_PHGPower)
            .PHGHeight = MyIniFile.GetInteger(sectionName, "PHGHeight", .Default_PHGHeight)
            .PHGGain = MyIniFile.GetInteger(sectionName, "PHGGain", .Default_PHGGain)
            .PHGDirection = MyIniFile.GetInteger(sectionName, "PHGDirection", .Default_PHGDirection)
            .MonitorSoundInterfaceUZ7HO = MyIniFile.GetBoolean(sectionName, "MonitorUZ7HO", .Default_MonitorSoundInterfaceUZ7HO)
            .MonitorSoundInterfaceVARAFM = MyIniFile.GetBoolean(sectionName, "MonitorVARAFM", .Default_MonitorSoundInterfaceVARAFM)
            .MonitorSoundInterfaceVARAHF = MyIniFile.GetBoolean(sectionName, "MonitorVARAHF", .Default_MonitorSoundInterfaceVARAHF)
            .UZ7HO_CommandPort = MyIniFile.GetString(sectionName, "UZ7HO_CommandPort", .Default_UZ7HO_CommandPort)
            .VaraFM_CommandPort = MyIniFile.GetString(sectionName, "VARAFM_1ST_CommandPort", .Default_VaraFM_CommandPort)
            .VaraHF_CommandPort = MyIniFile.GetString(sectionName, "VARAHF_1ST_CommandPort", .Default_VaraHF_CommandPort)


        End With

        ' The second station uses the same key names as the first except its VARA FM command port.
        sectionName = "DUALRMS_SECOND"
        With DualRMS_Second
            .Callsign = MyIniFile.GetString(sectionName, "Callsign", .Default_Callsign)
            .Frequency = MyIniFile.GetString(sectionName, "Frequency", .Default_Frequency)
            .WinlinkPassword = MyIniFile.GetString(sectionName, "WinlinkPassword", .Default_WinlinkPassword)
            .TNCType = MyIniFile.GetString(sectionName, "TNCType", .Default_TNCType)
            .TNCPort = MyIniFile.GetString(sectionName, "TNCPort", .Default_TNCPort)
            .TNCComPort = MyIniFile.GetString(sectionName, "TNCComPort", .Default_TNCComPort)
            .TNCComBaud = MyIniFile.GetString(sectionName, "TNCComBaud", .Default_TNCComBaud)
            .TNCViaTCP = MyIniFile.GetBoolean(sectionName, "TNC_Via_TCP", .Default_TNCViaTCP)
            .TNCTCPHost = MyIniFile.GetString(sectionName, "TNCTCPHost", .Default_TNCTCPHost)
            If .TNCTCPHost = "xxx.xxx.xxx.xxx" Then
                .TNCTCPHost = .Default_TNCTCPHost
            End If
            .TNCTCPPort = MyIniFile.GetString(sectionName, "TNCTCPPort", .Default_TNCTCPPort)
            .PacketLength = MyIniFile.GetString(sectionName, "PacketLength", .Default_PacketLength)
            .MaxFrames = MyIniFile.GetString(sectionName, "MaxFrames", .Default_MaxFrames)
            .MaxRetries = MyIniFile.GetString(sectionName, "MaxRetries", .Default_MaxRetries)
            .MaxStreams = MyIniFile.GetString(sectionName, "MaxStreams", .Default_MaxStreams)
            .PHGPower = MyIniFile.GetInteger(sectionName, "PHGPower", .Default_PHGPower)
            .PHGHeight = MyIniFile.GetInteger(sectionName, "PHGHeight", .Default_PHGHeight)
            .PHGGain = MyIniFile.GetInteger(sectionName, "PHGGain", .Default_PHGGain)
            .PHGDirection = MyIniFile.GetInteger(sectionName, "PHGDirection", .Default_PHGDirection)
            .MonitorSoundInterfaceUZ7HO = MyIniFile.GetBoolean(sectionName, "MonitorUZ7HO", .Default_MonitorSoundInterfaceUZ7HO)
            .MonitorSoundInterfaceVARAFM = MyIniFile.GetBoolean(sectionName, "MonitorVARAFM", .Default_MonitorSoundInterfaceVARAFM)
            .MonitorSoundInterfaceVARAHF = MyIniFile.GetBoolean(sectionName, "MonitorVARAHF", .Default_MonitorSoundInterfaceVARAHF)
            .UZ7HO_CommandPort = MyIniFile.GetString(sectionName, "UZ7HO_CommandPort", .Default_UZ7HO_CommandPort)
            ' Uses the _2ND_ key, matching IniWriteDualStation, while the first station shares the
            ' _1ST_ key name with the single station.
            .VaraFM_CommandPort = MyIniFile.GetString(sectionName, "VARAFM_2ND_CommandPort", .Default_VaraFM_CommandPort)

            'no VARAHF CommandPort entry for the second station

        End With

    End Sub


    Public Sub IniWriteSiteData()

        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String = ""
        ' Site data goes to the profile section in the single modes and to DUALRMS_COMMON in dual
        ' mode, mirroring IniReadSiteData, so single and dual modes keep separate locations, teams
        ' and operating modes.
        Select Case Sitedata.BasicMode
            Case "Winlink Express", "Normal RMS / Relay"
                sectionName = StrProfileDefault & "_Profile"
            Case "Dual RMS / Relay Trimode"
                sectionName = "DUALRMS_COMMON"
        End Select

        With Sitedata

            MyIniFile.WriteString(sectionName, "Locator", Sitedata.Locator)
            MyIniFile.WriteBoolean(sectionName, "LocationUseMH", Sitedata.LocationUseMh)
            ' Coordinates pass through DoubleToString here and StringToDouble in IniReadSiteData,
            ' the two routines that decide their text form.
            MyIniFile.WriteString(sectionName, "APRSISLatitude", DoubleToString(Sitedata.Latitude))
            MyIniFile.WriteString(sectionName, "APRSISLongitude", DoubleToString(Sitedata.Longitude))
            MyIniFile.WriteString(sectionName, "Location", Sitedata.Location)
            MyIniFile.WriteString(sectionName, "Team", Sitedata.Team)
            MyIniFile.WriteBoolean(sectionName, "AllowRemoteAcces", Sitedata.AllowRemoteAcces)
            MyIniFile.WriteBoolean(sectionName, "Trimode", Sitedata.Trimode)
            MyIniFile.WriteString(sectionName, "PA_LocalHost", .PA_LocalHost)
            MyIniFile.WriteString(sectionName, "RMS Relay Operating Mode", .RmsRelayOperatingMode)
        End With


    End Sub
    Public Sub IniDeleteSection(ByVal Name As String)
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)

        ' Uses the "<name>_Profile" naming of the profile readers and writers, passing Nothing as
        ' both key and value.
        Dim sectionName As String = Name & "_Profile"
        MyIniFile.WriteString(sectionName, Nothing, Nothing)
    End Sub

    Public Sub IniWriteDualStation()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)

        ' Both dual stations are written unconditionally whenever this routine is called.
        Dim sectionName As String = "DUALRMS_FIRST"

        With DualRMS_First
            MyIniFile.WriteString(sectionName, "Callsign", .Callsign)
            MyIniFile.WriteString(sectionName, "Frequency", .Frequency)
            MyIniFile.WriteString(sectionName, "WinlinkPassword", .WinlinkPassword)
            MyIniFile.WriteString(sectionName, "TNCType", .TNCType)
            MyIniFile.WriteString(sectionName, "TNCPort", .TNCPort)
            MyIniFile.WriteString(sectionName, "TNCComPort", .TNCComPort)
            MyIniFile.WriteString(sectionName, "TNCComBaud", .TNCComBaud)
            MyIniFile.WriteBoolean(sectionName, "TNC_Via_TCP", .TNCViaTCP)
            MyIniFile.WriteString(sectionName, "TNCTCPHost", .TNCTCPHost)
            MyIniFile.WriteString(sectionName, "TNCTCPPort", .TNCTCPPort)
            MyIniFile.WriteString(sectionName, "PacketLength", .PacketLength)
            MyIniFile.WriteString(sectionName, "MaxFrames", .MaxFrames)
            MyIniFile.WriteString(sectionName, "MaxRetries", .MaxRetries)
            MyIniFile.WriteString(sectionName, "MaxStreams", .MaxStreams)
            MyIniFile.WriteInteger(sectionName, "PHGPower", .PHGPower)
            MyIniFile.WriteInteger(sectionName, "PHGHeight", .PHGHeight)
            MyIniFile.WriteInteger(sectionName, "PHGGain", .PHGGain)
            MyIniFile.WriteInteger(sectionName, "PHGDirection", .PHGDirection)
            MyIniFile.WriteBoolean(sectionName, "MonitorUZ7HO", .MonitorSoundInterfaceUZ7HO)
            MyIniFile.WriteBoolean(sectionName, "MonitorVARAFM", .MonitorSoundInterfaceVARAFM)
            MyIniFile.WriteBoolean(sectionName, "MonitorVARAHF", .MonitorSoundInterfaceVARAHF)
            MyIniFile.WriteString(sectionName, "UZ7HO_CommandPort", .UZ7HO_CommandPort)
            MyIniFile.WriteString(sectionName, "VARAFM_1ST_CommandPort", .VaraFM_CommandPort)
            MyIniFile.WriteString(sectionName, "VARAHF_1ST_CommandPort", .VaraHF_CommandPort)
        End With

        sectionName = "DUALRMS_SECOND"

        With DualRMS_Second
            MyIniFile.WriteString(sectionName, "Callsign", .Callsign)
            MyIniFile.WriteString(sectionName, "Frequency", .Frequency)
            MyIniFile.WriteString(sectionName, "WinlinkPassword", .WinlinkPassword)
            MyIniFile.WriteString(sectionName, "TNCType", .TNCType)
            MyIniFile.WriteString(sectionName, "TNCPort", .TNCPort)
            MyIniFile.WriteString(sectionName, "TNCComPort", .TNCComPort)
            MyIniFile.WriteString(sectionName, "TNCComBaud", .TNCComBaud)
            MyIniFile.WriteBoolean(sectionName, "TNC_Via_TCP", .TNCViaTCP)
            MyIniFile.WriteString(sectionName, "TNCTCPHost", .TNCTCPHost)
            MyIniFile.WriteString(sectionName, "TNCTCPPort", .TNCTCPPort)
            MyIniFile.WriteString(sectionName, "PacketLength", .PacketLength)
            MyIniFile.WriteString(sectionName, "MaxFrames", .MaxFrames)
            MyIniFile.WriteString(sectionName, "MaxRetries", .MaxRetries)
            MyIniFile.WriteString(sectionName, "MaxStreams", .MaxStreams)
            MyIniFile.WriteInteger(sectionName, "PHGPower", .PHGPower)
            MyIniFile.WriteInteger(sectionName, "PHGHeight", .PHGHeight)
            MyIniFile.WriteInteger(sectionName, "PHGGain", .PHGGain)
            MyIniFile.WriteInteger(sectionName, "PHGDirection", .PHGDirection)
            MyIniFile.WriteBoolean(sectionName, "MonitorUZ7HO", .MonitorSoundInterfaceUZ7HO)
            MyIniFile.WriteBoolean(sectionName, "MonitorVARAFM", .MonitorSoundInterfaceVARAFM)
            MyIniFile.WriteBoolean(sectionName, "MonitorVARAHF", .MonitorSoundInterfaceVARAHF)
            MyIniFile.WriteString(sectionName, "UZ7HO_CommandPort", .UZ7HO_CommandPort)
            ' No VARA HF command-port key is written for the second station, matching
            ' IniReadDualStation.
            MyIniFile.WriteString(sectionName, "VARAFM_2ND_CommandPort", .VaraFM_CommandPort)

        End With

    End Sub
    ''' <summary>
    ''' Toolstrip status
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Toolstripstatus_profile()
        ' The text is the translated ITEM0211 prefix, " : " and the profile name; only the prefix
        ' changes with the language.
        Frm_Main.TSLProfile.Text = m_Lang.Translate_Text("ITEM0211") & " : " & StrProfileDefault
    End Sub
    ''' <summary>
    ''' Toolstrip status
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Toolstripstatus_organization()
        ' Same pattern with the translated "Organization" prefix and Sitedata.Organization.
        Frm_Main.TSLOrganization.Text = m_Lang.Translate_Text("Organization") & " : " & Sitedata.Organization
    End Sub
    Public Sub IniReadTabsVisited()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String
        sectionName = "TabsVisited"

        With TabsVisited
            ' Missing keys count as not visited, so with a fresh ini CheckForValidData fails until
            ' these flags are set.
            .Tab0 = MyIniFile.GetBoolean(sectionName, "Tab0", False)
            .Tab1 = MyIniFile.GetBoolean(sectionName, "Tab1", False)
            .Tab2 = MyIniFile.GetBoolean(sectionName, "Tab2", False)
            .Tab3 = MyIniFile.GetBoolean(sectionName, "Tab3", False)
            .Tab4 = MyIniFile.GetBoolean(sectionName, "Tab4", False)
        End With

    End Sub

    Public Sub IniWriteTabsVisited()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String
        sectionName = "TabsVisited"

        With TabsVisited
            ' Same section and key names as IniReadTabsVisited.
            MyIniFile.WriteBoolean(sectionName, "Tab0", .Tab0)
            MyIniFile.WriteBoolean(sectionName, "Tab1", .Tab1)
            MyIniFile.WriteBoolean(sectionName, "Tab2", .Tab2)
            MyIniFile.WriteBoolean(sectionName, "Tab3", .Tab3)
            MyIniFile.WriteBoolean(sectionName, "Tab4", .Tab4)
        End With

    End Sub

    Public Sub IniRead_Modes()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String

        sectionName = "Settings"

        ' Same validation as IniReadSettings: an unknown basic mode becomes "Winlink Express".
        Sitedata.BasicMode = MyIniFile.GetString(sectionName, "Basic Mode", "Winlink Express")
        Select Case Sitedata.BasicMode
            Case "Winlink Express", "Normal RMS / Relay", "Dual RMS / Relay Trimode"

            Case Else
                Sitedata.BasicMode = "Winlink Express"
        End Select

        ' Each mode is checked on its own, so a pair such as "Normal RMS / Relay" with
        ' DUAL_RMS_BOTH passes here and is corrected to RMSPacket only later by Switch_basicmode.
        Sitedata.StartupMode = MyIniFile.GetString(sectionName, "Startup Mode", "WinlinkExpress")
        Select Case Sitedata.StartupMode
            Case "WinlinkExpress",
                 "WinlinkExpressNoPacket",
                 "RMSPacket",
                 "RMSRelay",
                 "RMSRelayExpress",
                 "DUAL_RMS_BOTH",
                 "DUAL_RMS_UHF",
                 "DUAL_RMS_VHF"
            Case Else
                Sitedata.StartupMode = "WinlinkExpress"
        End Select
    End Sub
    Public Sub IniReadSettings()
        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String

        sectionName = "Settings"
        ' Profile default and list both fall back to "Default" when missing.
        StrProfileDefault = MyIniFile.GetString("Profiles", "DefaultProfile", "Default")
        StrProfileList = MyIniFile.GetString("Profiles", "ProfileList", "Default")
        ' StrLastProfile starts equal to the default profile.
        StrLastProfile = StrProfileDefault
        Sitedata.Organization = MyIniFile.GetString(sectionName, "Organization", AppDefaults.DWS_DEFAULT_ORGANIZATION)
        Sitedata.ShowDualMode = MyIniFile.GetBoolean(sectionName, "ShowDualMode", False)

        Sitedata.BasicMode = MyIniFile.GetString(sectionName, "Basic Mode", "Winlink Express")
        Select Case Sitedata.BasicMode
            Case "Winlink Express", "Normal RMS / Relay", "Dual RMS / Relay Trimode"

            Case Else
                Sitedata.BasicMode = "Winlink Express"
        End Select

        Sitedata.StartupMode = MyIniFile.GetString(sectionName, "Startup Mode", "WinlinkExpress")
        Select Case Sitedata.StartupMode
            Case "WinlinkExpress",
                 "WinlinkExpressNoPacket",
                 "RMSPacket",
                 "RMSRelay",
                 "RMSRelayExpress",
                 "DUAL_RMS_BOTH",
                 "DUAL_RMS_UHF",
                 "DUAL_RMS_VHF"
            Case Else
                Sitedata.StartupMode = "WinlinkExpress"
        End Select
        ' StartAfterReboot falls back to DefaultStartAfterReboot, True after Init_SetDefaults, so
        ' that routine must have run; the beta and script flags default to False.
        Sitedata.StartAfterReboot = MyIniFile.GetBoolean(sectionName, "StartAfterReboot", Sitedata.DefaultStartAfterReboot)
        cThisApp.UpdateBeta = MyIniFile.GetBoolean(sectionName, "UpdateBeta", False)
        Sitedata.UsePH3JBetaVersions = MyIniFile.GetBoolean(sectionName, "PH3J_UpdateBeta", False)
        Sitedata.UseDWCBeforeStartupScript = MyIniFile.GetBoolean(sectionName, "UseBeforeStartupScript", False)
        Sitedata.UseDWCAfterStartupScript = MyIniFile.GetBoolean(sectionName, "UseAfterStartupScript", False)
        Sitedata.UseDWCAfterShutdownScript = MyIniFile.GetBoolean(sectionName, "UseAfterShutdownScript", False)


    End Sub

    Public Sub IniReadSiteData()

        Dim MyIniFile As New IniFile(cThisApp.IniFilePath)
        Dim sectionName As String = ""
        ' The section must be chosen exactly as IniWriteSiteData chooses it; BasicMode has already
        ' been limited to the three known values by IniReadSettings.
        Select Case Sitedata.BasicMode
            Case "Winlink Express", "Normal RMS / Relay"
                sectionName = StrProfileDefault & "_Profile"
            Case "Dual RMS / Relay Trimode"
                sectionName = "DUALRMS_COMMON"
        End Select

        Sitedata.Locator = MyIniFile.GetString(sectionName, "Locator", "JO21AX")
        Sitedata.LocationUseMh = MyIniFile.GetBoolean(sectionName, "LocationUseMH", True)
        Sitedata.Latitude = StringToDouble(MyIniFile.GetString(sectionName, "APRSISLatitude", "52.0"))
        ' Out-of-range coordinates are replaced by fixed values: a latitude of 95 becomes 52.123
        ' and a longitude of -200 becomes 4.456, while boundary values such as exactly 90 or -180
        ' are kept.
        If Sitedata.Latitude > 90 Or Sitedata.Latitude < -90 Then
            Sitedata.Latitude = 52.123
        End If
        Sitedata.Longitude = StringToDouble(MyIniFile.GetString(sectionName, "APRSISLongitude", "4.0"))
        If Sitedata.Longitude > 180 Or Sitedata.Longitude < -180 Then
            Sitedata.Longitude = 4.456
        End If
        Sitedata.Location = MyIniFile.GetString(sectionName, "Location", "Oefenlocatie")
        Sitedata.Team = MyIniFile.GetString(sectionName, "Team", "Regio 0")
        Sitedata.AllowRemoteAcces = MyIniFile.GetBoolean(sectionName, "AllowRemoteAcces", False)
        Sitedata.RmsRelayOperatingMode = MyIniFile.GetString(sectionName, "RMS Relay Operating Mode", Sitedata.DefaultRMSRelayOperatingMode)
        Sitedata.Trimode = MyIniFile.GetBoolean(sectionName, "Trimode", False)
        Sitedata.PA_LocalHost = MyIniFile.GetString(sectionName, "PA_LocalHost", Sitedata.Default_PA_LocalHost)

    End Sub

    Public Function CheckFor2RMSFolder() As Boolean
        Dim returnvalue As Boolean

        returnvalue = True
        ' True only when the 2ndRMS folder under strDWS_Root and its ph3j, aprsis32 and rms packet
        ' subfolders all exist; all four are tested even after one has failed.
        If Not System.IO.Directory.Exists(strDWS_Root & "\2ndRMS") Then
            returnvalue = False
        End If
        If Not System.IO.Directory.Exists(strDWS_Root & "\2ndRMS\ph3j") Then
            returnvalue = False
        End If
        If Not System.IO.Directory.Exists(strDWS_Root & "\2ndRMS\aprsis32") Then
            returnvalue = False
        End If
        If Not System.IO.Directory.Exists(strDWS_Root & "\2ndRMS\rms packet") Then
            returnvalue = False
        End If
        Return returnvalue
    End Function
    ''' <summary>
    ''' Check for correct input of user data
    ''' </summary>
    ''' <param name="reason"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckForValidData(ByRef reason As String) As Boolean
        Dim returnvalue As Boolean

        ' Every failing check appends to reason instead of stopping, so the caller gets all
        ' problems at once; the result is False exactly when reason received at least one message.
        returnvalue = True
        reason = ""


        Select Case Sitedata.BasicMode
            Case "Winlink Express"
                With SingleStation
                    ' Callsign and password fail while they still equal the AppDefaults values
                    ' Init_SetDefaults uses as their defaults.
                    If .Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0070") & vbCrLf
                    End If
                    If .WinlinkPassword = AppDefaults.WINLINK_PASSWORD Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0071") & vbCrLf
                    End If

                    ' TNC checks apply only to startup mode WinlinkExpress, not to
                    ' WinlinkExpressNoPacket.
                    Select Case Sitedata.StartupMode
                        Case "WinlinkExpress"
                            'check for Virtual Ether 
                            If .TNCType = "Virtual Ether" Then
                                ' Force naar TCP
                                If Not .TNCViaTCP Then
                                    returnvalue = False
                                    reason &= "- TNC Via TCP niet juist voor gebruik Virtual Ether, moet geselecteerd zijn" & vbCrLf
                                End If

                            End If

                            ' Any TNC other than Virtual Ether needs a host that passes
                            ' IsValidIPAddress, even when the serial port is selected.
                            If .TNCType <> "Virtual Ether" Then
                                'check geldigheid IP
                                If Not IsValidIPAddress(.TNCTCPHost) Then
                                    returnvalue = False
                                    reason &= "- TNC TCP Host " & .TNCTCPHost & " is not a valid ip address "
                                End If
                            End If

                    End Select
                End With
            Case "Normal RMS / Relay"

                ' Normal RMS / Relay does not check TNCViaTCP. A Virtual Ether TNC instead
                ' requires location "Virtual Ether", team "Test" and frequency "101.010", all
                ' compared as exact strings, so "101.01" fails.
                If SingleStation.Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN Then
                    returnvalue = False
                    reason &= m_Lang.Translate_Text("TEXT0070") & vbCrLf
                End If
                If SingleStation.WinlinkPassword = AppDefaults.WINLINK_PASSWORD Then
                    returnvalue = False
                    reason &= m_Lang.Translate_Text("TEXT0071") & vbCrLf
                End If

                'check for Virtual Ether 
                If SingleStation.TNCType = "Virtual Ether" Then
                    '
                    ' Location must be Virtual Ether
                    '
                    If Sitedata.Location <> "Virtual Ether" Then
                        returnvalue = False
                        reason &= "- Locatie niet juist voor gebruik Virtual Ether, moet zijn Virtual Ether" & vbCrLf
                    End If
                    '
                    ' Team must be Test
                    '
                    If Sitedata.Team <> "Test" Then
                        returnvalue = False
                        reason &= "- Team niet juist voor gebruik Virtual Ether, moet zijn Test" & vbCrLf
                    End If
                    '
                    ' Frequency must be 101.010
                    '
                    If SingleStation.Frequency <> "101.010" Then
                        returnvalue = False
                        reason &= "- RMS frequency not set correctly for Virtual Ether, should be 101.010" & vbCrLf
                    End If


                End If


            Case "Dual RMS / Relay Trimode"
                ' Each dual station is checked on its own; the Virtual Ether rules share Sitedata
                ' location and team, and in dual mode also require TNC via TCP.
                With DualRMS_First
                    If .Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0070") & " 1st RMS " & vbCrLf
                    End If
                    If .WinlinkPassword = AppDefaults.WINLINK_PASSWORD Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0071") & vbCrLf
                    End If
                    If .TNCType = "Virtual Ether" Then
                        '
                        ' Location must be Virtual Ether
                        '
                        If Sitedata.Location <> "Virtual Ether" Then
                            returnvalue = False
                            reason &= "- Locatie niet juist voor gebruik Virtual Ether, moet zijn Virtual Ether" & vbCrLf
                        End If
                        '
                        ' Team must be Test
                        '
                        If Sitedata.Team <> "Test" Then
                            returnvalue = False
                            reason &= "- Team niet juist voor gebruik Virtual Ether, moet zijn Test" & vbCrLf
                        End If
                        '
                        ' Frequency must be 101.010
                        '
                        If .Frequency <> "101.010" Then
                            returnvalue = False
                            reason &= "- RMS frequency niet juist voor gebruik Virtual Ether, moet zijn 101.010" & vbCrLf
                        End If
                        '
                        ' TNC via TCP must be enabled
                        '
                        If Not .TNCViaTCP Then
                            returnvalue = False
                            reason &= "- TNC Via TCP niet juist voor gebruik Virtual Ether, moet geselecteerd zijn" & vbCrLf
                        End If
                    End If
                End With
                ' Same rules for the second station, with " 2nd RMS " marking its callsign
                ' message.
                With DualRMS_Second
                    If .Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0070") & " 2nd RMS " & vbCrLf
                    End If
                    If .WinlinkPassword = AppDefaults.WINLINK_PASSWORD Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0071") & vbCrLf
                    End If
                    If .TNCType = "Virtual Ether" Then
                        '
                        ' Locatie moet Virtual Ether zijn
                        '
                        If Sitedata.Location <> "Virtual Ether" Then
                            returnvalue = False
                            reason &= "- Locatie niet juist voor gebruik Virtual Ether, moet zijn Virtual Ether" & vbCrLf
                        End If
                        '
                        ' Team must be Test
                        '
                        If Sitedata.Team <> "Test" Then
                            returnvalue = False
                            reason &= "- Team niet juist voor gebruik Virtual Ether, moet zijn Test" & vbCrLf
                        End If
                        '
                        ' Frequency must be 101.010
                        '
                        If .Frequency <> "101.010" Then
                            returnvalue = False
                            reason &= "- RMS frequency niet juist voor gebruik Virtual Ether, moet zijn 101.010" & vbCrLf
                        End If
                        '
                        ' TNC via TCP must be enabled
                        '
                        If Not .TNCViaTCP Then
                            returnvalue = False
                            reason &= "- TNC Via TCP niet juist voor gebruik Virtual Ether, moet geselecteerd zijn" & vbCrLf
                        End If
                    End If
                End With
        End Select

        ' Every tab should be visited once

        With TabsVisited
            ' Multiplying Booleans turns each True into -1 and each False into 0: four visited
            ' tabs give 1 and five give -1, both non-zero and so True for CBool, while one
            ' unvisited tab makes the product 0. Dual mode counts Tab4 as well.
            Select Case Sitedata.BasicMode
                Case "Dual RMS / Relay Trimode"
                    If Not CBool(.Tab0 * .Tab1 * .Tab2 * .Tab3 * .Tab4) Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0072")
                    End If
                Case Else
                    If Not CBool(.Tab0 * .Tab1 * .Tab2 * .Tab3) Then
                        returnvalue = False
                        reason &= m_Lang.Translate_Text("TEXT0072")
                    End If

            End Select
        End With


        Return returnvalue
    End Function

    ''' <summary>
    ''' Fill the general tab
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Fill_General_Tab()
        FormFilling = True
        ' Controls are stacked on rows: Top = 25 + row × 30, Left = 25, with numControl as the row
        ' counter. Worked for Winlink Express: the two radio buttons sit at 25 and 55, the scripts
        ' group at row 2 (85), the start/stop button at row 5 (175), the summary head at row 7
        ' (235) and its list at row 8 (265).
        Dim cntrlStartTop As Integer = 25
        Dim cntrlStartLeft As Integer = 25
        Dim cntrlSpacingVertical As Integer = 30
        Dim numControl As Integer = 0
        With Frm_Main
            ' Switch_basicmode, which calls this through Switch_mode, corrects the startup mode
            ' first, so the critical box is reached only when this is called without that
            ' correction.
            Select Case Sitedata.StartupMode
                Case "WinlinkExpress"
                    .RdbModeWinlinkExpress.Select()

                Case "WinlinkExpressNoPacket"
                    .RdbModeWinlinkExpressNP.Select()
                Case "RMSPacket"
                    .RdbModePacket.Select()
                Case "RMSRelay"
                    .RdbModePacketRelay.Select()
                Case "RMSRelayExpress"
                    .RdbModeRelayExpress.Select()

                Case "DUAL_RMS_BOTH"
                    .RdbModeDualVHFUHF.Select()
                Case "DUAL_RMS_VHF"
                    .RdbModeDualVHFOnly.Select()
                Case "DUAL_RMS_UHF"
                    .RdbModeDualUHFOnly.Select()
                Case Else
                    MsgBox("5Foute keuze voor Winlink startup mode", MsgBoxStyle.Critical)
            End Select
            Select Case Sitedata.BasicMode
                Case "Winlink Express"

                    With .RdbModeWinlinkExpress
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                        numControl = numControl + 1
                    End With
                    ' numControl is not advanced after this button;
                    ' Fill_Tab_GeneralStartStopScripts advances it before placing its group.
                    With .RdbModeWinlinkExpressNP
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                    End With

                    Fill_Tab_GeneralStartStopScripts(cntrlStartTop, numControl, cntrlSpacingVertical, cntrlStartLeft)
                    .ChbEnableTrimode.Visible = False
                Case "Normal RMS / Relay"

                    ' Normal RMS / Relay: three radio buttons at 25, 55 and 85 and the trimode box
                    ' at 115; the scripts group then starts at row 4 (145), which puts the
                    ' start/stop button at row 7 (235).
                    With .RdbModePacket
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                        numControl = numControl + 1
                    End With

                    With .RdbModePacketRelay
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                        numControl = numControl + 1
                    End With
                    With .RdbModeRelayExpress
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                        numControl = numControl + 1
                    End With
                    With .ChbEnableTrimode
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft

                    End With

                    Fill_Tab_GeneralStartStopScripts(cntrlStartTop, numControl, cntrlSpacingVertical, cntrlStartLeft)

                    ' The trimode box is shown only for the two relay startup modes.
                    Select Case Sitedata.StartupMode
                        Case "RMSPacket"
                            .ChbEnableTrimode.Visible = False
                        Case "RMSRelay", "RMSRelayExpress"
                            .ChbEnableTrimode.Visible = True
                    End Select


                Case "Dual RMS / Relay Trimode"
                    ' Dual mode places only the combined radio button; the trimode box follows at
                    ' row 1 (55) and the scripts group at row 2 (85).
                    With .RdbModeDualVHFUHF
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                        numControl = numControl + 1
                    End With
                    With .ChbEnableTrimode
                        .Visible = True
                        .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                        .Left = cntrlStartLeft
                    End With
                    Fill_Tab_GeneralStartStopScripts(cntrlStartTop, numControl, cntrlSpacingVertical, cntrlStartLeft)

            End Select

            ' Both check states come from Sitedata in every mode, even while the trimode box is
            ' hidden.
            .ChbEnableTrimode.Checked = Sitedata.Trimode
            .ChbEnableStartupAfterReboot.Checked = Sitedata.StartAfterReboot

            ' The caption depends on a live process scan made here.
            Do_translate_button_startstop()
            numControl = numControl + 1
            With .BtnStartStop
                .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                .Left = cntrlStartLeft
            End With

            ' Same row as the start/stop button, 30 pixels to its right; Switch_basicmode makes it
            ' visible only in dual mode.
            With .BtnCreate2ndRMSFolder
                .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                .Left = cntrlStartLeft + Frm_Main.BtnStartStop.Width + cntrlSpacingVertical
            End With


            ' Two rows are skipped, leaving one empty row between the buttons and the summary
            ' labels.
            numControl = numControl + 2
            With .LblModifiedFilesHead
                .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                .Left = cntrlStartLeft
            End With
            numControl = numControl + 1
            With .LblModifiedFilesList
                .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                .Left = cntrlStartLeft
            End With
            ShowActionSummary("", "")

            StartThreadExtraButtons()

        End With
        ' The status strip shows the raw startup-mode key, not a translated text.
        Frm_Main.TSLMode.Text = "Mode : " & Sitedata.StartupMode
        FormFilling = False
    End Sub

    Public Sub Fill_Tab_GeneralStartStopScripts(ByVal cntrlStartTop As Integer,
                                                ByRef numControl As Integer,
                                                ByVal cntrlSpacingVertical As Integer,
                                                ByVal cntrlStartLeft As Integer)
        ' numControl is ByRef: the group box takes the next row and the count then advances once
        ' for each of the last two script boxes, so the caller's count ends three rows higher than
        ' it came in.
        numControl = numControl + 1

        With Frm_Main
            With .GrbAdditionalStartStopScripts
                .Top = cntrlStartTop + numControl * cntrlSpacingVertical
                .Left = cntrlStartLeft
                ' Width is GrbStartStopPrograms.Width minus this box's Left minus 10; with Left 25
                ' and a 600-pixel group that gives 565.
                .Width = Frm_Main.GrbStartStopPrograms.Width - .Left - 10
            End With
            With .ChbBeforeStartup
                ' A script box is enabled only when its file exists in the startup folder under
                ' strDWS_Root, and the stored setting then checks it; a missing file disables the
                ' box without changing Checked.
                If My.Computer.FileSystem.FileExists(strDWS_Root & C_DWC_STARTUP_FOLDER & System.IO.Path.DirectorySeparatorChar & C_DWC_BEFORE_STARTUP) Then
                    .Enabled = True
                    If Sitedata.UseDWCBeforeStartupScript Then
                        .Checked = True
                    End If
                Else
                    .Enabled = False
                End If
            End With
            numControl = numControl + 1
            With .ChbAfterStartup
                If My.Computer.FileSystem.FileExists(strDWS_Root & C_DWC_STARTUP_FOLDER & System.IO.Path.DirectorySeparatorChar & C_DWC_AFTER_STARTUP) Then
                    .Enabled = True
                    If Sitedata.UseDWCAfterStartupScript Then
                        .Checked = True
                    End If
                Else
                    .Enabled = False
                End If
            End With
            numControl = numControl + 1
            With .ChbAfterShutdown
                If My.Computer.FileSystem.FileExists(strDWS_Root & C_DWC_STARTUP_FOLDER & System.IO.Path.DirectorySeparatorChar & C_DWC_AFTER_SHUTDOWN) Then
                    .Enabled = True
                    If Sitedata.UseDWCAfterShutdownScript Then
                        .Checked = True
                    End If
                Else
                    .Enabled = False
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Toggle the Start/Stop Button
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Do_translate_button_startstop()
        With Frm_Main

            ' ITEM0108 when any listed process runs and ITEM0110 otherwise; every call scans all
            ' entries of Build_proglist.
            If (Scan_programs_running()) Then
                .BtnStartStop.Text = m_Lang.Translate_Text("ITEM0108")
            Else
                .BtnStartStop.Text = m_Lang.Translate_Text("ITEM0110")
            End If
        End With

    End Sub
    Public Sub Fill_StationInfo_Tab()
        ' The combo lists StrProfileList split on commas and selects the entry equal to
        ' StrProfileDefault; with no match SelectedIndex is -1 and nothing is selected. Example:
        ' "Default,Field" with default "Field" selects index 1.
        Dim ProfileList() As String = Split(StrProfileList, ",")
        Dim Item As Integer
        Dim ProfileIndex As Integer

        FormFilling = True
        ProfileIndex = -1
        With Frm_Main.CmbProfiles
            .Items.Clear()
            For Item = 0 To UBound(ProfileList)
                If StrProfileDefault = ProfileList(Item) Then
                    ProfileIndex = Item
                End If
                .Items.Add(ProfileList(Item))
            Next
            .SelectedIndex = ProfileIndex
        End With
        ' The PHG text below is computed from the four stored values, not from what the combos end
        ' up showing.
        FillPHGPower(Frm_Main.CmbPHGPower, SingleStation.PHGPower)
        FillPHGHeight(Frm_Main.CmbPHGHeight, SingleStation.PHGHeight)
        FillPHGGain(Frm_Main.CmbPHGGain, SingleStation.PHGGain)
        FillPHGDirection(Frm_Main.CmbPHGDirection, SingleStation.PHGDirection)
        Frm_Main.TxtPHG.Text = PHG_Text(SingleStation.PHGPower, SingleStation.PHGHeight, SingleStation.PHGGain, SingleStation.PHGDirection)
        FormFilling = True
        With Frm_Main
            .TxtCallsign.Text = SingleStation.Callsign
            .TxtLocator.Text = Sitedata.Locator
            .TxtLattitude.Text = Sitedata.Latitude
            .TxtLongitude.Text = Sitedata.Longitude

            If Sitedata.LocationUseMh Then
                .TxtLocator.BackColor = Drawing.Color.LightGreen
                .TxtLattitude.BackColor = Drawing.Color.White
                .TxtLongitude.BackColor = Drawing.Color.White

            Else
                .TxtLocator.BackColor = Drawing.Color.White
                .TxtLattitude.BackColor = Drawing.Color.LightGreen
                .TxtLongitude.BackColor = Drawing.Color.LightGreen
            End If
            .TxbSingleLocation.Text = Sitedata.Location
            .TxbSingleTeam.Text = Sitedata.Team
            .TxtWinlinkPW.Text = SingleStation.WinlinkPassword

            ' The frequency box is visible in every mode, but only outside Winlink Express is it
            ' filled from the station; in Winlink Express its text is left as it was.
            Select Case Sitedata.BasicMode
                Case "Winlink Express"

                    .LblRMSFrequency.Visible = True
                    .LblRMSFrequencyUnit.Visible = True
                    .TxbSingleRMSFrequency.Visible = True
                Case Else
                    .LblRMSFrequency.Visible = True
                    .LblRMSFrequencyUnit.Visible = True
                    .TxbSingleRMSFrequency.Visible = True
                    .TxbSingleRMSFrequency.Text = SingleStation.Frequency
            End Select
        End With

        ' Packet gedeelte
        FillPacketPacketLength(Frm_Main.CmbPacketLength, SingleStation.PacketLength)
        ' The station field takes each fill function's result, so any adjustment the function
        ' makes becomes the stored setting.
        SingleStation.MaxRetries = FillPacketMaxRetries(Frm_Main.NudMaxRetries, SingleStation.MaxRetries)
        SingleStation.MaxStreams = FillPacketMaxStreams(Frm_Main.NudMaxStreams, SingleStation.MaxStreams)
        SingleStation.MaxFrames = FillPacketMaxFrames(Frm_Main.NudMaxFrames, SingleStation.MaxFrames)
        If (Sitedata.BasicMode = "Winlink Express") Then
            Frm_Main.NudMaxStreams.Visible = False
            Frm_Main.LblMaxStreams.Visible = False
        End If

        '
        ' Operating modes
        '
        Select Case Sitedata.RmsRelayOperatingMode
            ' Operating-mode codes 1 to 4 each select one radio button and any other text selects
            ' the same button as "1"; the default code "3" from Init_SetDefaults selects the
            ' hold-for-internet button.
            Case "1"
                Frm_Main.RbtOpmodeOnlyWhenInternetAvailable.Checked = True
            Case "4"
                Frm_Main.RbtOpModeOnlyRadioForwardingNoCMS.Checked = True
            Case "2"
                Frm_Main.RbtOpModeRadioOnlyLocalMessageHub.Checked = True
            Case "3"
                Frm_Main.RbtOpModeHoldForInternetStoreMessages.Checked = True
            Case Else
                Frm_Main.RbtOpmodeOnlyWhenInternetAvailable.Checked = True
        End Select

        With Frm_Main
            .ChkSingleSoundInterfacesUZ7HO.Checked = SingleStation.MonitorSoundInterfaceUZ7HO
            .ChkSingleSoundInterfacesVARAFM.Checked = SingleStation.MonitorSoundInterfaceVARAFM
            .ChkSingleSoundInterfacesVARAHF.Checked = SingleStation.MonitorSoundInterfaceVARAHF
        End With
        FormFilling = False
    End Sub

    Public Sub Fill_StationInfo_DualRMS_Tab()
        FormFilling = True
        With Frm_Main
            ' Sitedata holds the DUALRMS_COMMON values here when BasicMode was dual at read time,
            ' because IniReadSiteData picks that section in dual mode.
            .TxbLocMHLocator.Text = Sitedata.Locator
            .TxbLocLatitude.Text = Sitedata.Latitude
            .TxbLocLongitude.Text = Sitedata.Longitude
            If Sitedata.LocationUseMh Then
                .TxbLocMHLocator.BackColor = Drawing.Color.LightGreen
                .TxbLocLatitude.BackColor = Drawing.Color.White
                .TxbLocLongitude.BackColor = Drawing.Color.White

            Else
                .TxbLocMHLocator.BackColor = Drawing.Color.White
                .TxbLocLatitude.BackColor = Drawing.Color.LightGreen
                .TxbLocLongitude.BackColor = Drawing.Color.LightGreen
            End If
            .TxbDualLocation.Text = Sitedata.Location
            .TxbDualTeam.Text = Sitedata.Team
        End With
        ' Same code mapping as Fill_StationInfo_Tab, applied to the dual-mode radio buttons.
        Select Case Sitedata.RmsRelayOperatingMode
            Case "1"
                Frm_Main.RdbRMSRelayOnlyAcceptWhenInternetAvailable.Checked = True
            Case "4"
                Frm_Main.RdbRMSRelayRadioForwardingNoCMS.Checked = True
            Case "2"
                Frm_Main.RdbRMSRelayRadioOnlyLocalMessageHub.Checked = True
            Case "3"
                Frm_Main.RdbRMSRelayHoldForInternetStoreMessages.Checked = True
            Case Else
                Frm_Main.RdbRMSRelayOnlyAcceptWhenInternetAvailable.Checked = True
        End Select

        ' Remote access shows the local-address picker and its label, as Fill_PH3JPacketTab does
        ' for the single station.
        If Sitedata.AllowRemoteAcces Then
            Frm_Main.ChbAllowRemoteAccess.Checked = True
            Frm_Main.CmbLocalIPAddress.Visible = True
            Frm_Main.LblLocalIPAddress.Visible = True
        Else
            Frm_Main.ChbAllowRemoteAccess.Checked = False
            Frm_Main.CmbLocalIPAddress.Visible = False
            Frm_Main.LblLocalIPAddress.Visible = False
        End If
        Frm_Main.Fill_LocalIPAddresses_DualRMS(Sitedata.PA_LocalHost)

        FormFilling = False

    End Sub
    ''' <summary>
    ''' Fill the dualRMS tabs
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Fill_DualRMS_Tabs()
        FormFilling = True
        With Frm_Main
            ' VHF controls show DualRMS_First and, further down, UHF controls show DualRMS_Second.
            .TxbVHFCallsign.Text = DualRMS_First.Callsign
            .TxbDualVHFFrequency.Text = DualRMS_First.Frequency
            .TxbVHFWinlinkPassword.Text = DualRMS_First.WinlinkPassword
            ' Passwords are masked with "*" every time the tabs are filled.
            .TxbVHFWinlinkPassword.PasswordChar = "*"c

            Fill_TNCTypes(Frm_Main.CmbVHFTNCType, DualRMS_First.TNCType)
            If TNCHasMultiplePorts(DualRMS_First.TNCType) Then

                .LblVHF_TNCPort.Visible = True
                .CmbVHFTNCPort.Visible = True

            Else
                .LblVHF_TNCPort.Visible = False
                .CmbVHFTNCPort.Visible = False
            End If


            ' Same 1 to 16 port rule as the single station; CInt raises on non-numeric text before
            ' the range check applies.
            If CInt(DualRMS_First.TNCPort) < 1 Or CInt(DualRMS_First.TNCPort) > 16 Then
                DualRMS_First.TNCPort = "1"
            End If
            FillTNCPorts(Frm_Main.CmbVHFTNCPort, DualRMS_First.TNCPort)
            If TNCHasMultiplePorts(DualRMS_First.TNCType) Then
                .LblVHF_TNCPort.Visible = True
                .CmbVHFTNCPort.Visible = True

            Else
                .LblVHF_TNCPort.Visible = False
                .CmbVHFTNCPort.Visible = False
            End If

            FillComPorts(Frm_Main.CmbVHFTNCComPort, DualRMS_First.TNCComPort)

            FillBaudRates(Frm_Main.CmbVHFTNCComBaud, DualRMS_First.TNCComBaud)

            .TxbVHFTNCTCPHost.Text = DualRMS_First.TNCTCPHost
            .TxbVHFTNCTCPPort.Text = DualRMS_First.TNCTCPPort

            ' TNCViaTCP alone decides which control group is enabled, with the COM and TCP groups
            ' always in opposite states.
            If Not DualRMS_First.TNCViaTCP Then
                .RdbVHFViaCom.Checked = True
                .LblVHFComport.Enabled = True
                .CmbVHFTNCComPort.Enabled = True
                .LblVHFBaudrate.Enabled = True
                .CmbVHFTNCComBaud.Enabled = True
                .LblVHFTNCTCPHost.Enabled = False
                .TxbVHFTNCTCPHost.Enabled = False
                .LblVHFTNCTCPPort.Enabled = False
                .TxbVHFTNCTCPPort.Enabled = False
            Else
                .RdbDualWELDEDEX_VHFViaTCP.Checked = True
                .LblVHFComport.Enabled = False
                .CmbVHFTNCComPort.Enabled = False
                .LblVHFBaudrate.Enabled = False
                .CmbVHFTNCComBaud.Enabled = False
                .LblVHFTNCTCPHost.Enabled = True
                .TxbVHFTNCTCPHost.Enabled = True
                .LblVHFTNCTCPPort.Enabled = True
                .TxbVHFTNCTCPPort.Enabled = True
            End If


        End With
        ' Packet and PHG values of the first station go to the VHF controls; the retry, stream and
        ' frame results are stored back into DualRMS_First.
        FillPacketPacketLength(Frm_Main.CmbVHFPacketLength, DualRMS_First.PacketLength)
        DualRMS_First.MaxRetries = FillPacketMaxRetries(Frm_Main.NudVHFMaxRetries, DualRMS_First.MaxRetries)
        DualRMS_First.MaxStreams = FillPacketMaxStreams(Frm_Main.NudVHFMaxStreams, DualRMS_First.MaxStreams)
        DualRMS_First.MaxFrames = FillPacketMaxFrames(Frm_Main.NudVHFMaxFrames, DualRMS_First.MaxFrames)
        FillPHGPower(Frm_Main.CmbVHFPHGPower, DualRMS_First.PHGPower)
        FillPHGHeight(Frm_Main.CmbVHFPHGHeight, DualRMS_First.PHGHeight)
        FillPHGGain(Frm_Main.CmbVHFPHGGain, DualRMS_First.PHGGain)
        FillPHGDirection(Frm_Main.CmbVHFPHGDirection, DualRMS_First.PHGDirection)

        With Frm_Main
            .ChkDualRMS1SoundInterfacesUZ7HO.Checked = DualRMS_First.MonitorSoundInterfaceUZ7HO
            .ChkDualRMS1SoundInterfacesVARAFM.Checked = DualRMS_First.MonitorSoundInterfaceVARAFM
            .ChkDualRMS1SoundInterfacesVARAHF.Checked = DualRMS_First.MonitorSoundInterfaceVARAHF
        End With

        With Frm_Main
            ' The second station fills the UHF controls in the same way as the first fills the VHF
            ' ones.
            .TxbUHFCallsign.Text = DualRMS_Second.Callsign
            .TxbDualUHFFrequency.Text = DualRMS_Second.Frequency
            .TxbUHFWinlinkPassword.Text = DualRMS_Second.WinlinkPassword
            .TxbUHFWinlinkPassword.PasswordChar = "*"c

            Fill_TNCTypes(Frm_Main.CmbUHFTNCType, DualRMS_Second.TNCType)
            ' The port is corrected before its visibility is set; unlike the single station, a
            ' single-port TNC keeps its stored port number here.
            If CInt(DualRMS_Second.TNCPort) < 1 Or CInt(DualRMS_Second.TNCPort) > 16 Then
                DualRMS_Second.TNCPort = "1"
            End If
            ' For a TNC without multiple ports the UHF port picker and its label are hidden.
            If TNCHasMultiplePorts(DualRMS_Second.TNCType) Then
                Frm_Main.LblUHF_TNCPort.Visible = True
                Frm_Main.CmbUHFTNCPort.Visible = True

            Else
                Frm_Main.LblUHF_TNCPort.Visible = False
                Frm_Main.CmbUHFTNCPort.Visible = False
            End If

            FillTNCPorts(Frm_Main.CmbUHFTNCPort, DualRMS_Second.TNCPort)

            FillComPorts(Frm_Main.CmbUHFTNCComPort, DualRMS_Second.TNCComPort)
            FillBaudRates(Frm_Main.CmbUHFTNCCOMBaud, DualRMS_Second.TNCComBaud)

            .TxbUHFTNCTCPHost.Text = DualRMS_Second.TNCTCPHost
            .TxbUHFTNCTCPPort.Text = DualRMS_Second.TNCTCPPort

            If Not DualRMS_Second.TNCViaTCP Then
                .RdbUHFViaCom.Checked = True
                .LblUHFComport.Enabled = True
                .CmbUHFTNCComPort.Enabled = True
                .LblUHFBaudRate.Enabled = True
                .CmbUHFTNCCOMBaud.Enabled = True
                .LblUHFTNCTCPHost.Enabled = False
                .TxbUHFTNCTCPHost.Enabled = False
                .LblUHFTNCTCPPort.Enabled = False
                .TxbUHFTNCTCPPort.Enabled = False
            Else
                .RdbDualWELDEDEX_UHFViaTCP.Checked = True
                .LblUHFComport.Enabled = False
                .CmbUHFTNCComPort.Enabled = False
                .LblUHFBaudRate.Enabled = False
                .CmbUHFTNCCOMBaud.Enabled = False
                .LblUHFTNCTCPHost.Enabled = True
                .TxbUHFTNCTCPHost.Enabled = True
                .LblUHFTNCTCPPort.Enabled = True
                .TxbUHFTNCTCPPort.Enabled = True
            End If

        End With
        FillPacketPacketLength(Frm_Main.CmbUHFPacketLength, DualRMS_Second.PacketLength)
        DualRMS_Second.MaxRetries = FillPacketMaxRetries(Frm_Main.NudUHFMaxRetries, DualRMS_Second.MaxRetries)
        DualRMS_Second.MaxStreams = FillPacketMaxStreams(Frm_Main.NudUHFMaxStreams, DualRMS_Second.MaxStreams)
        DualRMS_Second.MaxFrames = FillPacketMaxFrames(Frm_Main.NudUHFMaxFrames, DualRMS_Second.MaxFrames)

        FillPHGPower(Frm_Main.CmbUHFPHGPower, DualRMS_Second.PHGPower)
        FillPHGHeight(Frm_Main.CmbUHFPHGHeight, DualRMS_Second.PHGHeight)
        FillPHGGain(Frm_Main.CmbUHFPHGGain, DualRMS_Second.PHGGain)
        FillPHGDirection(Frm_Main.CmbUHFPHGDirection, DualRMS_Second.PHGDirection)

        With Frm_Main
            .ChkDualRMS2SoundInterfacesUZ7HO.Checked = DualRMS_Second.MonitorSoundInterfaceUZ7HO
            .ChkDualRMS2SoundInterfacesVARAFM.Checked = DualRMS_Second.MonitorSoundInterfaceVARAFM
        End With


        FormFilling = False
    End Sub

    ''' <summary>
    ''' Set the headers at the required size
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetTabHeaders()

        ' Each header label sits at the top-left of its page, 36 pixels high and 22 pixels
        ' narrower than the tab control, so an 800-pixel-wide form gives labels 778 pixels wide.
        Dim cntrlHeight As Integer = 36
        Dim cntrlMargin As Integer = 5
        Dim cntrlMarginRight As Integer = 22


        With Frm_Main
            '
            ' Tabcontrol1
            '
            With .TabControl1
                ' The tab control starts below the main menu strip and spans the form's full width
                ' and remaining height.
                .Top = Frm_Main.MainMenuStrip.Height
                .Left = 0
                .Width = Frm_Main.Width
                .Height = Frm_Main.Height - Frm_Main.MainMenuStrip.Height

            End With
            ' General info
            With .LblTabGeneral
                ' All eight header labels are sized and coloured, whether or not their page is
                ' currently in TabControl1.
                .Top = 0
                .Left = 0
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With

            With .LblTabStationInfo
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With
            With .LblTabWELDEDEXPacketInfo
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With

            With .LblTabProgramStatus
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With
            With .LblTabSynchronizedFolder
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With
            With .LblTabStationInfoDualRMS
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor

            End With
            With .LblTabVHFRMS
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With
            With .LblTabUHFRMS
                .Top = 0
                .Left = 0
                .Margin = New Padding(cntrlMargin, cntrlMargin, cntrlMargin, cntrlMargin)
                .Width = Frm_Main.TabControl1.Width - cntrlMarginRight
                .Height = cntrlHeight
                .BackColor = TabLabelBackColor
                .ForeColor = TabLabelForeColor
            End With
        End With


    End Sub


End Module
