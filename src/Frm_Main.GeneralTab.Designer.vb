Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrNetworkStatus = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_General = New System.Windows.Forms.TabPage()
        Me.GrbExtraPrograms = New System.Windows.Forms.GroupBox()
        Me.LblExtraProgramsStatus = New System.Windows.Forms.Label()
        Me.GrbStartStopPrograms = New System.Windows.Forms.GroupBox()
        Me.GrbAdditionalStartStopScripts = New System.Windows.Forms.GroupBox()
        Me.ChbBeforeStartup = New System.Windows.Forms.CheckBox()
        Me.ChbAfterShutdown = New System.Windows.Forms.CheckBox()
        Me.ChbAfterStartup = New System.Windows.Forms.CheckBox()
        Me.LblModifiedFilesList = New System.Windows.Forms.Label()
        Me.BtnCreate2ndRMSFolder = New System.Windows.Forms.Button()
        Me.LblModifiedFilesHead = New System.Windows.Forms.Label()
        Me.BtnStartStop = New System.Windows.Forms.Button()
        Me.RdbModeWinlinkExpressNP = New System.Windows.Forms.RadioButton()
        Me.RdbModeWinlinkExpress = New System.Windows.Forms.RadioButton()
        Me.ChbEnableStartupAfterReboot = New System.Windows.Forms.CheckBox()
        Me.ChbEnableTrimode = New System.Windows.Forms.CheckBox()
        Me.RdbModeDualUHFOnly = New System.Windows.Forms.RadioButton()
        Me.RdbModeDualVHFOnly = New System.Windows.Forms.RadioButton()
        Me.RdbModeDualVHFUHF = New System.Windows.Forms.RadioButton()
        Me.RdbModeRelayExpress = New System.Windows.Forms.RadioButton()
        Me.RdbModePacket = New System.Windows.Forms.RadioButton()
        Me.RdbModePacketRelay = New System.Windows.Forms.RadioButton()
        Me.LblTabGeneral = New System.Windows.Forms.Label()
        Me.Tab_StationInfo = New System.Windows.Forms.TabPage()
        Me.GrbSingleSoundInterfaces = New System.Windows.Forms.GroupBox()
        Me.BtnConfigSoundInterfaceSingleStationVARAHF = New System.Windows.Forms.Button()
        Me.BtnConfigSoundInterfaceSingleStationVARAFM = New System.Windows.Forms.Button()
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO = New System.Windows.Forms.Button()
        Me.ChkSingleSoundInterfacesVARAHF = New System.Windows.Forms.CheckBox()
        Me.ChkSingleSoundInterfacesVARAFM = New System.Windows.Forms.CheckBox()
        Me.ChkSingleSoundInterfacesUZ7HO = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TxtPHG = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CmbPHGHeight = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmbPHGDirection = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CmbPHGGain = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.CmbPHGPower = New System.Windows.Forms.ComboBox()
        Me.GrbRMSRelay = New System.Windows.Forms.GroupBox()
        Me.RbtOpModeOnlyRadioForwardingNoCMS = New System.Windows.Forms.RadioButton()
        Me.RbtOpModeHoldForInternetStoreMessages = New System.Windows.Forms.RadioButton()
        Me.RbtOpModeRadioOnlyLocalMessageHub = New System.Windows.Forms.RadioButton()
        Me.RbtOpmodeOnlyWhenInternetAvailable = New System.Windows.Forms.RadioButton()
        Me.grbPacketParameters = New System.Windows.Forms.GroupBox()
        Me.CmbPacketLength = New System.Windows.Forms.ComboBox()
        Me.NudMaxRetries = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.NudMaxStreams = New System.Windows.Forms.NumericUpDown()
        Me.NudMaxFrames = New System.Windows.Forms.NumericUpDown()
        Me.LblMaxStreams = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GrbSelectProfile = New System.Windows.Forms.GroupBox()
        Me.CmbProfiles = New System.Windows.Forms.ComboBox()
        Me.BtnDeleteProfile = New System.Windows.Forms.Button()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.GrbPasswordCodes = New System.Windows.Forms.GroupBox()
        Me.CkbShowPasswords = New System.Windows.Forms.CheckBox()
        Me.TxtWinlinkPW = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LblTabStationInfo = New System.Windows.Forms.Label()
        Me.GrbUserLocation = New System.Windows.Forms.GroupBox()
        Me.LblRMSFrequencyUnit = New System.Windows.Forms.Label()
        Me.TxbSingleRMSFrequency = New System.Windows.Forms.TextBox()
        Me.LblRMSFrequency = New System.Windows.Forms.Label()
        Me.BtnGetAPRSISPosition = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtLattitude = New System.Windows.Forms.TextBox()
        Me.TxtLongitude = New System.Windows.Forms.TextBox()
        Me.TxbSingleTeam = New System.Windows.Forms.TextBox()
        Me.lblTeam = New System.Windows.Forms.Label()
        Me.TxtCallsign = New System.Windows.Forms.TextBox()
        Me.lblCallsign = New System.Windows.Forms.Label()
        Me.TxtLocator = New System.Windows.Forms.TextBox()
        Me.TxbSingleLocation = New System.Windows.Forms.TextBox()
        Me.LblLocation = New System.Windows.Forms.Label()
        Me.lblLocator = New System.Windows.Forms.Label()
        Me.Tab_WELDEDEX_Packet = New System.Windows.Forms.TabPage()
        Me.LblWELDEDEX_TNC_TCPPort = New System.Windows.Forms.Label()
        Me.CmbWELDEDEX_LocalIPaddresses = New System.Windows.Forms.ComboBox()
        Me.RdbSingleWELDEDEX_TNCViaTcp = New System.Windows.Forms.RadioButton()
        Me.LblTabWELDEDEXPacketInfo = New System.Windows.Forms.Label()
        Me.ChbWELDEDEX_AllowRemoteAcces = New System.Windows.Forms.CheckBox()
        Me.CmbWELDEDEX_TNCType = New System.Windows.Forms.ComboBox()
        Me.LblWELDEDEX_LocalHost = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LblWELDEDEX_TNC_TCPHost = New System.Windows.Forms.Label()
        Me.RdbWELDEDEX_TNCviaCom = New System.Windows.Forms.RadioButton()
        Me.TxtWELDEDEX_TNC_TCPHost = New System.Windows.Forms.TextBox()
        Me.CmbPH3JTNCSerialPort = New System.Windows.Forms.ComboBox()
        Me.TxtWELDEDEX_TNC_TCPPort = New System.Windows.Forms.TextBox()
        Me.LblWELDEDEX_TNC_Comport = New System.Windows.Forms.Label()
        Me.Lbl_WELDEDEX_TNC_Port = New System.Windows.Forms.Label()
        Me.CmbOBVIFEN_TNCPortNumber = New System.Windows.Forms.ComboBox()
        Me.CmbPH3JTNCSerialBaud = New System.Windows.Forms.ComboBox()
        Me.LblWELDEDEX_TNC_Baudrate = New System.Windows.Forms.Label()
        Me.BtnWELDEDEX_RefreshSerialport = New System.Windows.Forms.Button()
        Me.Tab_StationInfoDualRMS = New System.Windows.Forms.TabPage()
        Me.GrbStationInfo_AllowAccess = New System.Windows.Forms.GroupBox()
        Me.CmbLocalIPAddress = New System.Windows.Forms.ComboBox()
        Me.LblLocalIPAddress = New System.Windows.Forms.Label()
        Me.ChbAllowRemoteAccess = New System.Windows.Forms.CheckBox()
        Me.GrbStationInfo_RMSRelay = New System.Windows.Forms.GroupBox()
        Me.RdbRMSRelayRadioForwardingNoCMS = New System.Windows.Forms.RadioButton()
        Me.RdbRMSRelayHoldForInternetStoreMessages = New System.Windows.Forms.RadioButton()
        Me.RdbRMSRelayRadioOnlyLocalMessageHub = New System.Windows.Forms.RadioButton()
        Me.RdbRMSRelayOnlyAcceptWhenInternetAvailable = New System.Windows.Forms.RadioButton()
        Me.LblTabStationInfoDualRMS = New System.Windows.Forms.Label()
        Me.GrbStationInfo_UserLocation = New System.Windows.Forms.GroupBox()
        Me.BtnLocGetAPRSISPosition = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxbLocLatitude = New System.Windows.Forms.TextBox()
        Me.TxbLocLongitude = New System.Windows.Forms.TextBox()
        Me.TxbDualTeam = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxbLocMHLocator = New System.Windows.Forms.TextBox()
        Me.TxbDualLocation = New System.Windows.Forms.TextBox()
        Me.LblStationInfo_Location = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Tab_VHF_RMS = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GrbDualRMS1SoundInterfaces = New System.Windows.Forms.GroupBox()
        Me.BtnConfigSoundInterfaceDualRMSVHFVARAHF = New System.Windows.Forms.Button()
        Me.BtnConfigSoundInterfaceDualRMSVHFVARAFM = New System.Windows.Forms.Button()
        Me.BtnConfigSoundInterfaceDualRMSVHFUZ7HO = New System.Windows.Forms.Button()
        Me.ChkDualRMS1SoundInterfacesVARAHF = New System.Windows.Forms.CheckBox()
        Me.ChkDualRMS1SoundInterfacesVARAFM = New System.Windows.Forms.CheckBox()
        Me.ChkDualRMS1SoundInterfacesUZ7HO = New System.Windows.Forms.CheckBox()
        Me.ChbRMS1_ShowPassword = New System.Windows.Forms.CheckBox()
        Me.LblVHFRMSFrequency = New System.Windows.Forms.Label()
        Me.TxbDualVHFFrequency = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxbVHFWinlinkPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.BtnVHF_RefreshComPort = New System.Windows.Forms.Button()
        Me.LblVHFTNCTCPPort = New System.Windows.Forms.Label()
        Me.RdbDualWELDEDEX_VHFViaTCP = New System.Windows.Forms.RadioButton()
        Me.RdbVHFViaCom = New System.Windows.Forms.RadioButton()
        Me.LblVHFTNCTCPHost = New System.Windows.Forms.Label()
        Me.TxbVHFTNCTCPHost = New System.Windows.Forms.TextBox()
        Me.TxbVHFTNCTCPPort = New System.Windows.Forms.TextBox()
        Me.LblVHFBaudrate = New System.Windows.Forms.Label()
        Me.CmbVHFTNCPort = New System.Windows.Forms.ComboBox()
        Me.LblVHF_TNCPort = New System.Windows.Forms.Label()
        Me.LblVHFComport = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CmbVHFTNCType = New System.Windows.Forms.ComboBox()
        Me.CmbVHFTNCComBaud = New System.Windows.Forms.ComboBox()
        Me.CmbVHFTNCComPort = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CmbVHFPHGHeight = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CmbVHFPHGDirection = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CmbVHFPHGGain = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CmbVHFPHGPower = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CmbVHFPacketLength = New System.Windows.Forms.ComboBox()
        Me.NudVHFMaxRetries = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NudVHFMaxStreams = New System.Windows.Forms.NumericUpDown()
        Me.NudVHFMaxFrames = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LblTabVHFRMS = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxbVHFCallsign = New System.Windows.Forms.TextBox()
        Me.Tab_UHF_RMS = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GrbDualRMS2SoundInterfaces = New System.Windows.Forms.GroupBox()
        Me.BtnConfigSoundInterfaceDualRMSUHFVARAFM = New System.Windows.Forms.Button()
        Me.BtnConfigSoundInterfaceDualRMSUHFUZ7HO = New System.Windows.Forms.Button()
        Me.ChkDualRMS2SoundInterfacesVARAFM = New System.Windows.Forms.CheckBox()
        Me.ChkDualRMS2SoundInterfacesUZ7HO = New System.Windows.Forms.CheckBox()
        Me.ChbRMS2_ShowPassword = New System.Windows.Forms.CheckBox()
        Me.LblUHFRMSFrequency = New System.Windows.Forms.Label()
        Me.TxbDualUHFFrequency = New System.Windows.Forms.TextBox()
        Me.LblTabUHFRMS = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxbUHFWinlinkPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Btn_UHF_RefreshComPorts = New System.Windows.Forms.Button()
        Me.LblUHFTNCTCPPort = New System.Windows.Forms.Label()
        Me.RdbDualWELDEDEX_UHFViaTCP = New System.Windows.Forms.RadioButton()
        Me.RdbUHFViaCom = New System.Windows.Forms.RadioButton()
        Me.LblUHFTNCTCPHost = New System.Windows.Forms.Label()
        Me.TxbUHFTNCTCPHost = New System.Windows.Forms.TextBox()
        Me.TxbUHFTNCTCPPort = New System.Windows.Forms.TextBox()
        Me.LblUHFBaudRate = New System.Windows.Forms.Label()
        Me.CmbUHFTNCPort = New System.Windows.Forms.ComboBox()
        Me.LblUHF_TNCPort = New System.Windows.Forms.Label()
        Me.LblUHFComport = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CmbUHFTNCType = New System.Windows.Forms.ComboBox()
        Me.CmbUHFTNCCOMBaud = New System.Windows.Forms.ComboBox()
        Me.CmbUHFTNCComPort = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CmbUHFPHGHeight = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.CmbUHFPHGDirection = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CmbUHFPHGGain = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.CmbUHFPHGPower = New System.Windows.Forms.ComboBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.CmbUHFPacketLength = New System.Windows.Forms.ComboBox()
        Me.NudUHFMaxRetries = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.NudUHFMaxStreams = New System.Windows.Forms.NumericUpDown()
        Me.NudUHFMaxFrames = New System.Windows.Forms.NumericUpDown()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TxbUHFCallsign = New System.Windows.Forms.TextBox()
        Me.Tab_ProgramStatus = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.LblTabProgramStatus = New System.Windows.Forms.Label()
        Me.Tab_SyncFolder = New System.Windows.Forms.TabPage()
        Me.BtnOpenSynchronizedFolder = New System.Windows.Forms.Button()
        Me.BtnSyncSynchronizedFolder = New System.Windows.Forms.Button()
        Me.LblTabSynchronizedFolder = New System.Windows.Forms.Label()
        Me.TrvSyncedFolder = New System.Windows.Forms.TreeView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMessagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlyErrorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SwitchBasicModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.UseBetaVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseWELDEDEXBetaVersionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.InstallReleasedDWCVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckEnvironmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowLastLogfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CleanupOldLogfilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenBackupFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenLogsFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateDesktopShortcutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateExtraProgramsDesktopShortcutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RevisionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UserManualPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YoutubeChannelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TELROTIAWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProbleemoplossingsinformatieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugStartupScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.TSLOrganization = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSLProfile = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSLMode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSLNetwork = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSLSpacer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSLVersions = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TmrClearShowProgramAction = New System.Windows.Forms.Timer(Me.components)
        Me.TmrSyncFolderScanInterval = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.Tab_General.SuspendLayout()
        Me.GrbExtraPrograms.SuspendLayout()
        Me.GrbStartStopPrograms.SuspendLayout()
        Me.GrbAdditionalStartStopScripts.SuspendLayout()
        Me.Tab_StationInfo.SuspendLayout()
        Me.GrbSingleSoundInterfaces.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GrbRMSRelay.SuspendLayout()
        Me.grbPacketParameters.SuspendLayout()
        CType(Me.NudMaxRetries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudMaxStreams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudMaxFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrbSelectProfile.SuspendLayout()
        Me.GrbPasswordCodes.SuspendLayout()
        Me.GrbUserLocation.SuspendLayout()
        Me.Tab_WELDEDEX_Packet.SuspendLayout()
        Me.Tab_StationInfoDualRMS.SuspendLayout()
        Me.GrbStationInfo_AllowAccess.SuspendLayout()
        Me.GrbStationInfo_RMSRelay.SuspendLayout()
        Me.GrbStationInfo_UserLocation.SuspendLayout()
        Me.Tab_VHF_RMS.SuspendLayout()
        Me.GrbDualRMS1SoundInterfaces.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NudVHFMaxRetries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudVHFMaxStreams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudVHFMaxFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_UHF_RMS.SuspendLayout()
        Me.GrbDualRMS2SoundInterfaces.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.NudUHFMaxRetries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudUHFMaxStreams, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudUHFMaxFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_ProgramStatus.SuspendLayout()
        Me.Tab_SyncFolder.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrNetworkStatus
        '
        Me.tmrNetworkStatus.Enabled = True
        Me.tmrNetworkStatus.Interval = 60000
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_General)
        Me.TabControl1.Controls.Add(Me.Tab_StationInfo)
        Me.TabControl1.Controls.Add(Me.Tab_WELDEDEX_Packet)
        Me.TabControl1.Controls.Add(Me.Tab_StationInfoDualRMS)
        Me.TabControl1.Controls.Add(Me.Tab_VHF_RMS)
        Me.TabControl1.Controls.Add(Me.Tab_UHF_RMS)
        Me.TabControl1.Controls.Add(Me.Tab_ProgramStatus)
        Me.TabControl1.Controls.Add(Me.Tab_SyncFolder)
        Me.TabControl1.ItemSize = New System.Drawing.Size(49, 18)
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(656, 518)
        Me.TabControl1.TabIndex = 1
        '
        'Tab_General
        '
        Me.Tab_General.Controls.Add(Me.GrbExtraPrograms)
        Me.Tab_General.Controls.Add(Me.GrbStartStopPrograms)
        Me.Tab_General.Controls.Add(Me.LblTabGeneral)
        Me.Tab_General.Location = New System.Drawing.Point(4, 22)
        Me.Tab_General.Name = "Tab_General"
        Me.Tab_General.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_General.Size = New System.Drawing.Size(648, 492)
        Me.Tab_General.TabIndex = 0
        Me.Tab_General.Text = "General"
        Me.Tab_General.UseVisualStyleBackColor = True
        '
        'GrbExtraPrograms
        '
        Me.GrbExtraPrograms.Controls.Add(Me.LblExtraProgramsStatus)
        Me.GrbExtraPrograms.Location = New System.Drawing.Point(314, 40)
        Me.GrbExtraPrograms.Name = "GrbExtraPrograms"
        Me.GrbExtraPrograms.Size = New System.Drawing.Size(326, 411)
        Me.GrbExtraPrograms.TabIndex = 2
        Me.GrbExtraPrograms.TabStop = False
        Me.GrbExtraPrograms.Text = "Extra programs"
        '
        'LblExtraProgramsStatus
        '
        Me.LblExtraProgramsStatus.AutoSize = True
        Me.LblExtraProgramsStatus.Location = New System.Drawing.Point(61, 64)
        Me.LblExtraProgramsStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblExtraProgramsStatus.Name = "LblExtraProgramsStatus"
        Me.LblExtraProgramsStatus.Size = New System.Drawing.Size(39, 13)
        Me.LblExtraProgramsStatus.TabIndex = 99
        Me.LblExtraProgramsStatus.Text = "Label5"
        '
        'GrbStartStopPrograms
        '
        Me.GrbStartStopPrograms.Controls.Add(Me.GrbAdditionalStartStopScripts)
        Me.GrbStartStopPrograms.Controls.Add(Me.LblModifiedFilesList)
        Me.GrbStartStopPrograms.Controls.Add(Me.BtnCreate2ndRMSFolder)
        Me.GrbStartStopPrograms.Controls.Add(Me.LblModifiedFilesHead)
        Me.GrbStartStopPrograms.Controls.Add(Me.BtnStartStop)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModeWinlinkExpressNP)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModeWinlinkExpress)
        Me.GrbStartStopPrograms.Controls.Add(Me.ChbEnableStartupAfterReboot)
        Me.GrbStartStopPrograms.Controls.Add(Me.ChbEnableTrimode)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModeDualUHFOnly)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModeDualVHFOnly)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModeDualVHFUHF)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModeRelayExpress)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModePacket)
        Me.GrbStartStopPrograms.Controls.Add(Me.RdbModePacketRelay)
        Me.GrbStartStopPrograms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrbStartStopPrograms.Location = New System.Drawing.Point(8, 40)
        Me.GrbStartStopPrograms.Name = "GrbStartStopPrograms"
        Me.GrbStartStopPrograms.Size = New System.Drawing.Size(300, 411)
        Me.GrbStartStopPrograms.TabIndex = 2
        Me.GrbStartStopPrograms.TabStop = False
        Me.GrbStartStopPrograms.Text = "Select Operational Mode"
        '
        'GrbAdditionalStartStopScripts
        '
        Me.GrbAdditionalStartStopScripts.Controls.Add(Me.ChbBeforeStartup)
        Me.GrbAdditionalStartStopScripts.Controls.Add(Me.ChbAfterShutdown)
        Me.GrbAdditionalStartStopScripts.Controls.Add(Me.ChbAfterStartup)
        Me.GrbAdditionalStartStopScripts.Location = New System.Drawing.Point(7, 305)
        Me.GrbAdditionalStartStopScripts.Name = "GrbAdditionalStartStopScripts"
        Me.GrbAdditionalStartStopScripts.Size = New System.Drawing.Size(267, 81)
        Me.GrbAdditionalStartStopScripts.TabIndex = 32
        Me.GrbAdditionalStartStopScripts.TabStop = False
        Me.GrbAdditionalStartStopScripts.Text = "GroupBox1"
        '
        'ChbBeforeStartup
        '
        Me.ChbBeforeStartup.AutoSize = True
        Me.ChbBeforeStartup.Location = New System.Drawing.Point(14, 17)
        Me.ChbBeforeStartup.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.ChbBeforeStartup.Name = "ChbBeforeStartup"
        Me.ChbBeforeStartup.Size = New System.Drawing.Size(164, 17)
        Me.ChbBeforeStartup.TabIndex = 29
        Me.ChbBeforeStartup.Text = "Use the Before Startup Script"
        Me.ChbBeforeStartup.UseVisualStyleBackColor = True
        '
        'ChbAfterShutdown
        '
        Me.ChbAfterShutdown.AutoSize = True
        Me.ChbAfterShutdown.Location = New System.Drawing.Point(14, 55)
        Me.ChbAfterShutdown.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.ChbAfterShutdown.Name = "ChbAfterShutdown"
        Me.ChbAfterShutdown.Size = New System.Drawing.Size(169, 17)
        Me.ChbAfterShutdown.TabIndex = 31
        Me.ChbAfterShutdown.Text = "Use the After Shutdown Script"
        Me.ChbAfterShutdown.UseVisualStyleBackColor = True
        '
        'ChbAfterStartup
        '
        Me.ChbAfterStartup.AutoSize = True
        Me.ChbAfterStartup.Location = New System.Drawing.Point(14, 36)
        Me.ChbAfterStartup.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.ChbAfterStartup.Name = "ChbAfterStartup"
        Me.ChbAfterStartup.Size = New System.Drawing.Size(155, 17)
        Me.ChbAfterStartup.TabIndex = 30
        Me.ChbAfterStartup.Text = "Use the After Startup Script"
        Me.ChbAfterStartup.UseVisualStyleBackColor = True
        '
        'LblModifiedFilesList
        '
        Me.LblModifiedFilesList.AutoSize = True
        Me.LblModifiedFilesList.Location = New System.Drawing.Point(13, 280)
        Me.LblModifiedFilesList.Name = "LblModifiedFilesList"
        Me.LblModifiedFilesList.Size = New System.Drawing.Size(82, 13)
        Me.LblModifiedFilesList.TabIndex = 28
        Me.LblModifiedFilesList.Text = "affected files list"
        '
        'BtnCreate2ndRMSFolder
        '
        Me.BtnCreate2ndRMSFolder.Location = New System.Drawing.Point(198, 188)
        Me.BtnCreate2ndRMSFolder.Name = "BtnCreate2ndRMSFolder"
        Me.BtnCreate2ndRMSFolder.Size = New System.Drawing.Size(76, 62)
        Me.BtnCreate2ndRMSFolder.TabIndex = 11
        Me.BtnCreate2ndRMSFolder.Text = "create 2ndRMS Folder"
        Me.BtnCreate2ndRMSFolder.UseVisualStyleBackColor = True
        '
        'LblModifiedFilesHead
        '
        Me.LblModifiedFilesHead.AutoSize = True
        Me.LblModifiedFilesHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifiedFilesHead.Location = New System.Drawing.Point(11, 250)
        Me.LblModifiedFilesHead.Name = "LblModifiedFilesHead"
        Me.LblModifiedFilesHead.Size = New System.Drawing.Size(124, 13)
        Me.LblModifiedFilesHead.TabIndex = 27
        Me.LblModifiedFilesHead.Text = "affected files header"
        '
        'BtnStartStop
        '
        Me.BtnStartStop.Location = New System.Drawing.Point(5, 211)
        Me.BtnStartStop.Name = "BtnStartStop"
        Me.BtnStartStop.Size = New System.Drawing.Size(150, 36)
        Me.BtnStartStop.TabIndex = 10
        Me.BtnStartStop.Text = "start/stop programs"
        Me.BtnStartStop.UseVisualStyleBackColor = True
        '
        'RdbModeWinlinkExpressNP
        '
        Me.RdbModeWinlinkExpressNP.AutoSize = True
        Me.RdbModeWinlinkExpressNP.Location = New System.Drawing.Point(5, 37)
        Me.RdbModeWinlinkExpressNP.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.RdbModeWinlinkExpressNP.Name = "RdbModeWinlinkExpressNP"
        Me.RdbModeWinlinkExpressNP.Size = New System.Drawing.Size(160, 17)
        Me.RdbModeWinlinkExpressNP.TabIndex = 2
        Me.RdbModeWinlinkExpressNP.TabStop = True
        Me.RdbModeWinlinkExpressNP.Text = "Winlink Express (No Packet)"
        Me.RdbModeWinlinkExpressNP.UseVisualStyleBackColor = True
        '
        'RdbModeWinlinkExpress
        '
        Me.RdbModeWinlinkExpress.AutoSize = True
        Me.RdbModeWinlinkExpress.Location = New System.Drawing.Point(4, 17)
        Me.RdbModeWinlinkExpress.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.RdbModeWinlinkExpress.Name = "RdbModeWinlinkExpress"
        Me.RdbModeWinlinkExpress.Size = New System.Drawing.Size(100, 17)
        Me.RdbModeWinlinkExpress.TabIndex = 1
        Me.RdbModeWinlinkExpress.TabStop = True
        Me.RdbModeWinlinkExpress.Text = "Winlink Express"
        Me.RdbModeWinlinkExpress.UseVisualStyleBackColor = True
        '
        'ChbEnableStartupAfterReboot
        '
        Me.ChbEnableStartupAfterReboot.AutoSize = True
        Me.ChbEnableStartupAfterReboot.Location = New System.Drawing.Point(16, 390)
        Me.ChbEnableStartupAfterReboot.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.ChbEnableStartupAfterReboot.Name = "ChbEnableStartupAfterReboot"
        Me.ChbEnableStartupAfterReboot.Size = New System.Drawing.Size(191, 17)
        Me.ChbEnableStartupAfterReboot.TabIndex = 15
        Me.ChbEnableStartupAfterReboot.Text = "Enable Winlink Startup after reboot"
        Me.ChbEnableStartupAfterReboot.UseVisualStyleBackColor = True
        '
        'ChbEnableTrimode
        '
        Me.ChbEnableTrimode.AutoSize = True
        Me.ChbEnableTrimode.Location = New System.Drawing.Point(63, 121)
        Me.ChbEnableTrimode.Name = "ChbEnableTrimode"
        Me.ChbEnableTrimode.Size = New System.Drawing.Size(179, 17)
        Me.ChbEnableTrimode.TabIndex = 6
        Me.ChbEnableTrimode.Text = "Enable Trimode ( Hybrid station )"
        Me.ChbEnableTrimode.UseVisualStyleBackColor = True
        '
        'RdbModeDualUHFOnly
        '
        Me.RdbModeDualUHFOnly.AutoSize = True
        Me.RdbModeDualUHFOnly.Location = New System.Drawing.Point(5, 188)
        Me.RdbModeDualUHFOnly.Name = "RdbModeDualUHFOnly"
        Me.RdbModeDualUHFOnly.Size = New System.Drawing.Size(123, 17)
        Me.RdbModeDualUHFOnly.TabIndex = 9
        Me.RdbModeDualUHFOnly.TabStop = True
        Me.RdbModeDualUHFOnly.Text = "Dual RMS UHF Only"
        Me.RdbModeDualUHFOnly.UseVisualStyleBackColor = True
        Me.RdbModeDualUHFOnly.Visible = False
        '
        'RdbModeDualVHFOnly
        '
        Me.RdbModeDualVHFOnly.AutoSize = True
        Me.RdbModeDualVHFOnly.Location = New System.Drawing.Point(5, 165)
        Me.RdbModeDualVHFOnly.Name = "RdbModeDualVHFOnly"
        Me.RdbModeDualVHFOnly.Size = New System.Drawing.Size(122, 17)
        Me.RdbModeDualVHFOnly.TabIndex = 8
        Me.RdbModeDualVHFOnly.TabStop = True
        Me.RdbModeDualVHFOnly.Text = "Dual RMS VHF Only"
        Me.RdbModeDualVHFOnly.UseVisualStyleBackColor = True
        Me.RdbModeDualVHFOnly.Visible = False
        '
        'RdbModeDualVHFUHF
        '
        Me.RdbModeDualVHFUHF.AutoSize = True
        Me.RdbModeDualVHFUHF.Location = New System.Drawing.Point(5, 142)
        Me.RdbModeDualVHFUHF.Name = "RdbModeDualVHFUHF"
        Me.RdbModeDualVHFUHF.Size = New System.Drawing.Size(132, 17)
        Me.RdbModeDualVHFUHF.TabIndex = 7
        Me.RdbModeDualVHFUHF.TabStop = True
        Me.RdbModeDualVHFUHF.Text = "Dual RMS VHF + UHF"
        Me.RdbModeDualVHFUHF.UseVisualStyleBackColor = True
        '
        'RdbModeRelayExpress
        '
        Me.RdbModeRelayExpress.AutoSize = True
        Me.RdbModeRelayExpress.Location = New System.Drawing.Point(5, 102)
        Me.RdbModeRelayExpress.Name = "RdbModeRelayExpress"
        Me.RdbModeRelayExpress.Size = New System.Drawing.Size(239, 17)
        Me.RdbModeRelayExpress.TabIndex = 5
        Me.RdbModeRelayExpress.TabStop = True
        Me.RdbModeRelayExpress.Text = "RMS Packet + RMS Relay + Winlink Express"
        Me.RdbModeRelayExpress.UseVisualStyleBackColor = True
        '
        'RdbModePacket
        '
        Me.RdbModePacket.AutoSize = True
        Me.RdbModePacket.Location = New System.Drawing.Point(5, 56)
        Me.RdbModePacket.Name = "RdbModePacket"
        Me.RdbModePacket.Size = New System.Drawing.Size(86, 17)
        Me.RdbModePacket.TabIndex = 3
        Me.RdbModePacket.TabStop = True
        Me.RdbModePacket.Text = "RMS Packet"
        Me.RdbModePacket.UseVisualStyleBackColor = True
        '
        'RdbModePacketRelay
        '
        Me.RdbModePacketRelay.AutoSize = True
        Me.RdbModePacketRelay.Location = New System.Drawing.Point(5, 80)
        Me.RdbModePacketRelay.Name = "RdbModePacketRelay"
        Me.RdbModePacketRelay.Size = New System.Drawing.Size(152, 17)
        Me.RdbModePacketRelay.TabIndex = 4
        Me.RdbModePacketRelay.TabStop = True
        Me.RdbModePacketRelay.Text = "RMS Packet + RMS Relay"
        Me.RdbModePacketRelay.UseVisualStyleBackColor = True
        '
        'LblTabGeneral
        '
        Me.LblTabGeneral.AccessibleDescription = "Dit is een test"
        Me.LblTabGeneral.AccessibleName = "test"
        Me.LblTabGeneral.BackColor = System.Drawing.Color.Gold
        Me.LblTabGeneral.Location = New System.Drawing.Point(7, 0)
        Me.LblTabGeneral.Name = "LblTabGeneral"
        Me.LblTabGeneral.Size = New System.Drawing.Size(620, 36)
        Me.LblTabGeneral.TabIndex = 200
        Me.LblTabGeneral.Text = "Kies hier de operationele mode van Winlink, en update de .INI files met gekozen C" &
    "allsign. locator, etc. "
        '
        'Tab_StationInfo
        '
        Me.Tab_StationInfo.Controls.Add(Me.GrbSingleSoundInterfaces)
        Me.Tab_StationInfo.Controls.Add(Me.GroupBox8)
        Me.Tab_StationInfo.Controls.Add(Me.GrbRMSRelay)
        Me.Tab_StationInfo.Controls.Add(Me.grbPacketParameters)
        Me.Tab_StationInfo.Controls.Add(Me.GrbSelectProfile)
        Me.Tab_StationInfo.Controls.Add(Me.GrbPasswordCodes)
        Me.Tab_StationInfo.Controls.Add(Me.LblTabStationInfo)
        Me.Tab_StationInfo.Controls.Add(Me.GrbUserLocation)
        Me.Tab_StationInfo.Location = New System.Drawing.Point(4, 22)
        Me.Tab_StationInfo.Name = "Tab_StationInfo"
        Me.Tab_StationInfo.Size = New System.Drawing.Size(648, 492)
        Me.Tab_StationInfo.TabIndex = 3
        Me.Tab_StationInfo.Text = "StationInfo "
        Me.Tab_StationInfo.UseVisualStyleBackColor = True
        '
        'GrbSingleSoundInterfaces
        '
        Me.GrbSingleSoundInterfaces.Controls.Add(Me.BtnConfigSoundInterfaceSingleStationVARAHF)
        Me.GrbSingleSoundInterfaces.Controls.Add(Me.BtnConfigSoundInterfaceSingleStationVARAFM)
        Me.GrbSingleSoundInterfaces.Controls.Add(Me.BtnConfigSoundInterfaceSingleStationUZ7HO)
        Me.GrbSingleSoundInterfaces.Controls.Add(Me.ChkSingleSoundInterfacesVARAHF)
        Me.GrbSingleSoundInterfaces.Controls.Add(Me.ChkSingleSoundInterfacesVARAFM)
        Me.GrbSingleSoundInterfaces.Controls.Add(Me.ChkSingleSoundInterfacesUZ7HO)
        Me.GrbSingleSoundInterfaces.Location = New System.Drawing.Point(8, 370)
        Me.GrbSingleSoundInterfaces.Name = "GrbSingleSoundInterfaces"
        Me.GrbSingleSoundInterfaces.Size = New System.Drawing.Size(359, 119)
        Me.GrbSingleSoundInterfaces.TabIndex = 20
        Me.GrbSingleSoundInterfaces.TabStop = False
        Me.GrbSingleSoundInterfaces.Text = "Monitor/Reset Sound Interfaces"
        '
        'BtnConfigSoundInterfaceSingleStationVARAHF
        '
        Me.BtnConfigSoundInterfaceSingleStationVARAHF.Location = New System.Drawing.Point(162, 81)
        Me.BtnConfigSoundInterfaceSingleStationVARAHF.Name = "BtnConfigSoundInterfaceSingleStationVARAHF"
        Me.BtnConfigSoundInterfaceSingleStationVARAHF.Size = New System.Drawing.Size(67, 24)
        Me.BtnConfigSoundInterfaceSingleStationVARAHF.TabIndex = 5
        Me.BtnConfigSoundInterfaceSingleStationVARAHF.Text = "Button3"
        Me.BtnConfigSoundInterfaceSingleStationVARAHF.UseVisualStyleBackColor = True
        '
        'BtnConfigSoundInterfaceSingleStationVARAFM
        '
        Me.BtnConfigSoundInterfaceSingleStationVARAFM.Location = New System.Drawing.Point(162, 51)
        Me.BtnConfigSoundInterfaceSingleStationVARAFM.Name = "BtnConfigSoundInterfaceSingleStationVARAFM"
        Me.BtnConfigSoundInterfaceSingleStationVARAFM.Size = New System.Drawing.Size(67, 24)
        Me.BtnConfigSoundInterfaceSingleStationVARAFM.TabIndex = 4
        Me.BtnConfigSoundInterfaceSingleStationVARAFM.Text = "Button2"
        Me.BtnConfigSoundInterfaceSingleStationVARAFM.UseVisualStyleBackColor = True
        '
        'BtnConfigSoundInterfaceSingleStationUZ7HO
        '
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO.Location = New System.Drawing.Point(162, 21)
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO.Name = "BtnConfigSoundInterfaceSingleStationUZ7HO"
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO.Size = New System.Drawing.Size(67, 24)
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO.TabIndex = 3
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO.Text = "Button1"
        Me.BtnConfigSoundInterfaceSingleStationUZ7HO.UseVisualStyleBackColor = True
        '
        'ChkSingleSoundInterfacesVARAHF
        '
        Me.ChkSingleSoundInterfacesVARAHF.AutoSize = True
        Me.ChkSingleSoundInterfacesVARAHF.Location = New System.Drawing.Point(23, 87)
        Me.ChkSingleSoundInterfacesVARAHF.Name = "ChkSingleSoundInterfacesVARAHF"
        Me.ChkSingleSoundInterfacesVARAHF.Size = New System.Drawing.Size(72, 17)
        Me.ChkSingleSoundInterfacesVARAHF.TabIndex = 2
        Me.ChkSingleSoundInterfacesVARAHF.Text = "VARA HF"
        Me.ChkSingleSoundInterfacesVARAHF.UseVisualStyleBackColor = True
        '
        'ChkSingleSoundInterfacesVARAFM
        '
        Me.ChkSingleSoundInterfacesVARAFM.AutoSize = True
        Me.ChkSingleSoundInterfacesVARAFM.Location = New System.Drawing.Point(23, 56)
        Me.ChkSingleSoundInterfacesVARAFM.Name = "ChkSingleSoundInterfacesVARAFM"
        Me.ChkSingleSoundInterfacesVARAFM.Size = New System.Drawing.Size(73, 17)
        Me.ChkSingleSoundInterfacesVARAFM.TabIndex = 1
        Me.ChkSingleSoundInterfacesVARAFM.Text = "VARA FM"
        Me.ChkSingleSoundInterfacesVARAFM.UseVisualStyleBackColor = True
        '
        'ChkSingleSoundInterfacesUZ7HO
        '
        Me.ChkSingleSoundInterfacesUZ7HO.AutoSize = True
        Me.ChkSingleSoundInterfacesUZ7HO.Location = New System.Drawing.Point(23, 26)
        Me.ChkSingleSoundInterfacesUZ7HO.Name = "ChkSingleSoundInterfacesUZ7HO"
        Me.ChkSingleSoundInterfacesUZ7HO.Size = New System.Drawing.Size(63, 17)
        Me.ChkSingleSoundInterfacesUZ7HO.TabIndex = 0
        Me.ChkSingleSoundInterfacesUZ7HO.Text = "UZ7HO"
        Me.ChkSingleSoundInterfacesUZ7HO.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TxtPHG)
        Me.GroupBox8.Controls.Add(Me.Label36)
        Me.GroupBox8.Controls.Add(Me.CmbPHGHeight)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.CmbPHGDirection)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.CmbPHGGain)
        Me.GroupBox8.Controls.Add(Me.Label34)
        Me.GroupBox8.Controls.Add(Me.Label35)
        Me.GroupBox8.Controls.Add(Me.CmbPHGPower)
        Me.GroupBox8.Location = New System.Drawing.Point(374, 38)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.GroupBox8.Size = New System.Drawing.Size(258, 157)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "PHG"
        '
        'TxtPHG
        '
        Me.TxtPHG.Location = New System.Drawing.Point(77, 133)
        Me.TxtPHG.Name = "TxtPHG"
        Me.TxtPHG.ReadOnly = True
        Me.TxtPHG.Size = New System.Drawing.Size(109, 20)
        Me.TxtPHG.TabIndex = 9
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 136)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(59, 13)
        Me.Label36.TabIndex = 8
        Me.Label36.Text = "PHG value"
        '
        'CmbPHGHeight
        '
        Me.CmbPHGHeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPHGHeight.FormattingEnabled = True
        Me.CmbPHGHeight.Items.AddRange(New Object() {"10 feet 3,3 meters", "20 feet 6,7 meters", "40 feet 13,3 meters", "80 feet 26,7 meters", "160 feet 53,3 meters", "320 feet 106,7 meters", "640 feet 213,3 meters", "1280 feet 426,7 meters", "2560 feet 853,3 meters", "5120 feet 1706,7 meters", "10240 feet 3413,3 meters", "20480 feet 6826,7 meters", "40960 feet 13653,3 meters", "81920 feet 27306,7 meters"})
        Me.CmbPHGHeight.Location = New System.Drawing.Point(73, 42)
        Me.CmbPHGHeight.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.CmbPHGHeight.Name = "CmbPHGHeight"
        Me.CmbPHGHeight.Size = New System.Drawing.Size(150, 21)
        Me.CmbPHGHeight.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Power"
        '
        'CmbPHGDirection
        '
        Me.CmbPHGDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPHGDirection.FormattingEnabled = True
        Me.CmbPHGDirection.Items.AddRange(New Object() {"OMNI", "North", "Noth East", "East", "South East", "South", "South West", "West", "North West"})
        Me.CmbPHGDirection.Location = New System.Drawing.Point(77, 104)
        Me.CmbPHGDirection.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.CmbPHGDirection.Name = "CmbPHGDirection"
        Me.CmbPHGDirection.Size = New System.Drawing.Size(96, 21)
        Me.CmbPHGDirection.TabIndex = 7
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(12, 45)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(38, 13)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Height"
        '
        'CmbPHGGain
        '
        Me.CmbPHGGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPHGGain.FormattingEnabled = True
        Me.CmbPHGGain.Items.AddRange(New Object() {"0 dBi", "1 dBi", "2 dBi", "3 dBi", "4 dBi", "5 dBi", "6 dBi", "7 dBi", "8 dBi", "9 dBi"})
        Me.CmbPHGGain.Location = New System.Drawing.Point(73, 71)
        Me.CmbPHGGain.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.CmbPHGGain.Name = "CmbPHGGain"
        Me.CmbPHGGain.Size = New System.Drawing.Size(97, 21)
        Me.CmbPHGGain.TabIndex = 5
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(7, 74)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 13)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Gain"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()

    End Sub

End Class
