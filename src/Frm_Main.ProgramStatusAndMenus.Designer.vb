Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Main))
        CmbUHFTNCPort.Location = New System.Drawing.Point(96, 51)
        CmbUHFTNCPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFTNCPort.Name = "CmbUHFTNCPort"
        CmbUHFTNCPort.Size = New System.Drawing.Size(41, 21)
        CmbUHFTNCPort.TabIndex = 3
        LblUHF_TNCPort.AutoSize = True
        LblUHF_TNCPort.Location = New System.Drawing.Point(13, 52)
        LblUHF_TNCPort.Name = "LblUHF_TNCPort"
        LblUHF_TNCPort.Size = New System.Drawing.Size(78, 13)
        LblUHF_TNCPort.TabIndex = 2
        LblUHF_TNCPort.Text = "TNC KISS Port"
        LblUHFComport.AutoSize = True
        LblUHFComport.Location = New System.Drawing.Point(38, 110)
        LblUHFComport.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblUHFComport.Name = "LblUHFComport"
        LblUHFComport.Size = New System.Drawing.Size(46, 13)
        LblUHFComport.TabIndex = 5
        LblUHFComport.Text = "Comport"
        Label39.AutoSize = True
        Label39.Location = New System.Drawing.Point(13, 20)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(56, 13)
        Label39.TabIndex = 0
        Label39.Text = "TNC Type"
        CmbUHFTNCType.AllowDrop = True
        CmbUHFTNCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFTNCType.FormattingEnabled = True
        CmbUHFTNCType.Location = New System.Drawing.Point(96, 18)
        CmbUHFTNCType.Name = "CmbUHFTNCType"
        CmbUHFTNCType.Size = New System.Drawing.Size(196, 21)
        CmbUHFTNCType.TabIndex = 1
        CmbUHFTNCCOMBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFTNCCOMBaud.FormattingEnabled = True
        CmbUHFTNCCOMBaud.Location = New System.Drawing.Point(96, 133)
        CmbUHFTNCCOMBaud.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFTNCCOMBaud.Name = "CmbUHFTNCCOMBaud"
        CmbUHFTNCCOMBaud.Size = New System.Drawing.Size(71, 21)
        CmbUHFTNCCOMBaud.TabIndex = 9
        CmbUHFTNCComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFTNCComPort.FormattingEnabled = True
        CmbUHFTNCComPort.Location = New System.Drawing.Point(96, 108)
        CmbUHFTNCComPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFTNCComPort.Name = "CmbUHFTNCComPort"
        CmbUHFTNCComPort.Size = New System.Drawing.Size(184, 21)
        CmbUHFTNCComPort.TabIndex = 6
        GroupBox6.Controls.Add(CmbUHFPHGHeight)
        GroupBox6.Controls.Add(Label40)
        GroupBox6.Controls.Add(CmbUHFPHGDirection)
        GroupBox6.Controls.Add(Label41)
        GroupBox6.Controls.Add(CmbUHFPHGGain)
        GroupBox6.Controls.Add(Label42)
        GroupBox6.Controls.Add(Label43)
        GroupBox6.Controls.Add(CmbUHFPHGPower)
        GroupBox6.Location = New System.Drawing.Point(390, 265)
        GroupBox6.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox6.Size = New System.Drawing.Size(237, 183)
        GroupBox6.TabIndex = 0
        GroupBox6.TabStop = False
        GroupBox6.Text = "PHG"
        CmbUHFPHGHeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFPHGHeight.FormattingEnabled = True
        CmbUHFPHGHeight.Items.AddRange(New Object() {"10 feet 3,3 meters", "20 feet 6,7 meters", "40 feet 13,3 meters", "80 feet 26,7 meters", "160 feet 53,3 meters", "320 feet 106,7 meters", "640 feet 213,3 meters", "1280 feet 426,7 meters", "2560 feet 853,3 meters", "5120 feet 1706,7 meters", "10240 feet 3413,3 meters", "20480 feet 6826,7 meters", "40960 feet 13653,3 meters", "81920 feet 27306,7 meters"})
        CmbUHFPHGHeight.Location = New System.Drawing.Point(84, 61)
        CmbUHFPHGHeight.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFPHGHeight.Name = "CmbUHFPHGHeight"
        CmbUHFPHGHeight.Size = New System.Drawing.Size(150, 21)
        CmbUHFPHGHeight.TabIndex = 3
        Label40.AutoSize = True
        Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label40.Location = New System.Drawing.Point(27, 25)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(37, 13)
        Label40.TabIndex = 0
        Label40.Text = "Power"
        CmbUHFPHGDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFPHGDirection.FormattingEnabled = True
        CmbUHFPHGDirection.Items.AddRange(New Object() {"OMNI", "North", "Noth East", "East", "South East", "South", "South West", "West", "North West"})
        CmbUHFPHGDirection.Location = New System.Drawing.Point(85, 132)
        CmbUHFPHGDirection.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFPHGDirection.Name = "CmbUHFPHGDirection"
        CmbUHFPHGDirection.Size = New System.Drawing.Size(96, 21)
        CmbUHFPHGDirection.TabIndex = 7
        Label41.AutoSize = True
        Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label41.Location = New System.Drawing.Point(26, 64)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(38, 13)
        Label41.TabIndex = 2
        Label41.Text = "Height"
        CmbUHFPHGGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFPHGGain.FormattingEnabled = True
        CmbUHFPHGGain.Items.AddRange(New Object() {"0 dBi", "1 dBi", "2 dBi", "3 dBi", "4 dBi", "5 dBi", "6 dBi", "7 dBi", "8 dBi", "9 dBi"})
        CmbUHFPHGGain.Location = New System.Drawing.Point(83, 95)
        CmbUHFPHGGain.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFPHGGain.Name = "CmbUHFPHGGain"
        CmbUHFPHGGain.Size = New System.Drawing.Size(97, 21)
        CmbUHFPHGGain.TabIndex = 5
        Label42.AutoSize = True
        Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label42.Location = New System.Drawing.Point(26, 98)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(29, 13)
        Label42.TabIndex = 4
        Label42.Text = "Gain"
        Label43.AutoSize = True
        Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label43.Location = New System.Drawing.Point(26, 135)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(49, 13)
        Label43.TabIndex = 6
        Label43.Text = "Direction"
        CmbUHFPHGPower.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFPHGPower.FormattingEnabled = True
        CmbUHFPHGPower.Items.AddRange(New Object() {"0 Watt", "1 Watt", "4 Watts", "9 Watts", "16 Watts", "25 Watts", "36 Watts", "49 Watts", "64 Watts", "81 Watts"})
        CmbUHFPHGPower.Location = New System.Drawing.Point(84, 22)
        CmbUHFPHGPower.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFPHGPower.Name = "CmbUHFPHGPower"
        CmbUHFPHGPower.Size = New System.Drawing.Size(70, 21)
        CmbUHFPHGPower.TabIndex = 1
        GroupBox7.Controls.Add(CmbUHFPacketLength)
        GroupBox7.Controls.Add(NudUHFMaxRetries)
        GroupBox7.Controls.Add(Label44)
        GroupBox7.Controls.Add(NudUHFMaxStreams)
        GroupBox7.Controls.Add(NudUHFMaxFrames)
        GroupBox7.Controls.Add(Label45)
        GroupBox7.Controls.Add(Label46)
        GroupBox7.Controls.Add(Label47)
        GroupBox7.Location = New System.Drawing.Point(390, 96)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New System.Drawing.Size(236, 165)
        GroupBox7.TabIndex = 10
        GroupBox7.TabStop = False
        GroupBox7.Text = "Packet Settings"
        CmbUHFPacketLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbUHFPacketLength.FormattingEnabled = True
        CmbUHFPacketLength.Location = New System.Drawing.Point(159, 19)
        CmbUHFPacketLength.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbUHFPacketLength.Name = "CmbUHFPacketLength"
        CmbUHFPacketLength.Size = New System.Drawing.Size(47, 21)
        CmbUHFPacketLength.TabIndex = 1
        NudUHFMaxRetries.Location = New System.Drawing.Point(159, 87)
        NudUHFMaxRetries.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        NudUHFMaxRetries.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        NudUHFMaxRetries.Name = "NudUHFMaxRetries"
        NudUHFMaxRetries.ReadOnly = True
        NudUHFMaxRetries.Size = New System.Drawing.Size(46, 20)
        NudUHFMaxRetries.TabIndex = 5
        NudUHFMaxRetries.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Label44.AutoSize = True
        Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label44.Location = New System.Drawing.Point(27, 89)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(63, 13)
        Label44.TabIndex = 4
        Label44.Text = "Max Retries"
        NudUHFMaxStreams.Location = New System.Drawing.Point(160, 123)
        NudUHFMaxStreams.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        NudUHFMaxStreams.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NudUHFMaxStreams.Name = "NudUHFMaxStreams"
        NudUHFMaxStreams.ReadOnly = True
        NudUHFMaxStreams.Size = New System.Drawing.Size(46, 20)
        NudUHFMaxStreams.TabIndex = 7
        NudUHFMaxStreams.Value = New Decimal(New Integer() {3, 0, 0, 0})
        NudUHFMaxFrames.Location = New System.Drawing.Point(160, 51)
        NudUHFMaxFrames.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        NudUHFMaxFrames.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NudUHFMaxFrames.Name = "NudUHFMaxFrames"
        NudUHFMaxFrames.ReadOnly = True
        NudUHFMaxFrames.Size = New System.Drawing.Size(46, 20)
        NudUHFMaxFrames.TabIndex = 3
        NudUHFMaxFrames.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Label45.AutoSize = True
        Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label45.Location = New System.Drawing.Point(27, 125)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(68, 13)
        Label45.TabIndex = 6
        Label45.Text = "Max Streams"
        Label46.AutoSize = True
        Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label46.Location = New System.Drawing.Point(30, 53)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(67, 13)
        Label46.TabIndex = 2
        Label46.Text = "Max Frames:"
        Label47.AutoSize = True
        Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label47.Location = New System.Drawing.Point(26, 22)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(77, 13)
        Label47.TabIndex = 0
        Label47.Text = "Packet Length"
        Label49.AutoSize = True
        Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label49.Location = New System.Drawing.Point(32, 51)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(68, 13)
        Label49.TabIndex = 1
        Label49.Text = "UHF Callsign"
        TxbUHFCallsign.Location = New System.Drawing.Point(104, 49)
        TxbUHFCallsign.Name = "TxbUHFCallsign"
        TxbUHFCallsign.Size = New System.Drawing.Size(119, 20)
        TxbUHFCallsign.TabIndex = 2
        Tab_ProgramStatus.Controls.Add(ListView1)
        Tab_ProgramStatus.Controls.Add(LblTabProgramStatus)
        Tab_ProgramStatus.Location = New System.Drawing.Point(4, 22)
        Tab_ProgramStatus.Name = "Tab_ProgramStatus"
        Tab_ProgramStatus.Size = New System.Drawing.Size(648, 492)
        Tab_ProgramStatus.TabIndex = 2
        Tab_ProgramStatus.Text = "Program Status"
        Tab_ProgramStatus.UseVisualStyleBackColor = True
        'ListView1
        '
        ListView1.HideSelection = False
        ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem3, ListViewItem4})
        ListView1.Location = New System.Drawing.Point(0, 40)
        ListView1.Name = "ListView1"
        ListView1.Size = New System.Drawing.Size(640, 449)
        ListView1.TabIndex = 41
        ListView1.UseCompatibleStateImageBehavior = False
        'LblTabProgramStatus
        '
        LblTabProgramStatus.BackColor = System.Drawing.Color.PaleGoldenrod
        LblTabProgramStatus.Location = New System.Drawing.Point(-2, 1)
        LblTabProgramStatus.Name = "LblTabProgramStatus"
        LblTabProgramStatus.Size = New System.Drawing.Size(623, 36)
        LblTabProgramStatus.TabIndex = 0
        LblTabProgramStatus.Text = "----"
        'Tab_SyncFolder
        '
        Tab_SyncFolder.Controls.Add(BtnOpenSynchronizedFolder)
        Tab_SyncFolder.Controls.Add(BtnSyncSynchronizedFolder)
        Tab_SyncFolder.Controls.Add(LblTabSynchronizedFolder)
        Tab_SyncFolder.Controls.Add(TrvSyncedFolder)
        Tab_SyncFolder.Location = New System.Drawing.Point(4, 22)
        Tab_SyncFolder.Name = "Tab_SyncFolder"
        Tab_SyncFolder.Padding = New System.Windows.Forms.Padding(3)
        Tab_SyncFolder.Size = New System.Drawing.Size(648, 492)
        Tab_SyncFolder.TabIndex = 9
        Tab_SyncFolder.Text = "Synchronized Folder"
        Tab_SyncFolder.UseVisualStyleBackColor = True
        'BtnOpenSynchronizedFolder
        '
        BtnOpenSynchronizedFolder.Location = New System.Drawing.Point(426, 50)
        BtnOpenSynchronizedFolder.Margin = New System.Windows.Forms.Padding(2)
        BtnOpenSynchronizedFolder.Name = "BtnOpenSynchronizedFolder"
        BtnOpenSynchronizedFolder.Size = New System.Drawing.Size(177, 24)
        BtnOpenSynchronizedFolder.TabIndex = 8
        BtnOpenSynchronizedFolder.Text = "OpenSynchronizedFolder"
        BtnOpenSynchronizedFolder.UseVisualStyleBackColor = False
        'BtnSyncSynchronizedFolder
        '
        BtnSyncSynchronizedFolder.Location = New System.Drawing.Point(20, 53)
        BtnSyncSynchronizedFolder.Name = "BtnSyncSynchronizedFolder"
        BtnSyncSynchronizedFolder.Size = New System.Drawing.Size(133, 23)
        BtnSyncSynchronizedFolder.TabIndex = 5
        BtnSyncSynchronizedFolder.Text = "Synchronize the map"
        BtnSyncSynchronizedFolder.UseVisualStyleBackColor = True
        '
        'LblTabSynchronizedFolder
        '
        LblTabSynchronizedFolder.BackColor = System.Drawing.Color.PaleGoldenrod
        LblTabSynchronizedFolder.Location = New System.Drawing.Point(-2, 0)
        LblTabSynchronizedFolder.Name = "LblTabSynchronizedFolder"
        LblTabSynchronizedFolder.Size = New System.Drawing.Size(623, 36)
        LblTabSynchronizedFolder.TabIndex = 4
        LblTabSynchronizedFolder.Text = "----"
        'TrvSyncedFolder
        '
        TrvSyncedFolder.Location = New System.Drawing.Point(20, 82)
        TrvSyncedFolder.Name = "TrvSyncedFolder"
        TrvSyncedFolder.Size = New System.Drawing.Size(608, 370)
        TrvSyncedFolder.TabIndex = 0
        'MenuStrip1
        '
        MenuStrip1.BackColor = System.Drawing.Color.Olive
        MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {FileToolStripMenuItem, OptionsToolStripMenuItem, ToolsToolStripMenuItem, HelpToolStripMenuItem})
        MenuStrip1.Location = New System.Drawing.Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Padding = New System.Windows.Forms.Padding(4, 1, 0, 1)
        MenuStrip1.Size = New System.Drawing.Size(656, 24)
        MenuStrip1.TabIndex = 0
        MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SaveSettingsToolStripMenuItem, ToolStripSeparator1, ExitToolStripMenuItem})
        FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        FileToolStripMenuItem.Size = New System.Drawing.Size(37, 22)
        FileToolStripMenuItem.Text = "File"
        '
        'SaveSettingsToolStripMenuItem
        '
        SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
        SaveSettingsToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        SaveSettingsToolStripMenuItem.Text = "Save Settings"
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(140, 6)
        '
        'ExitToolStripMenuItem
        '
        ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        ExitToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        ExitToolStripMenuItem.Text = "Exit"
        '
        'OptionsToolStripMenuItem
        '
        OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ShowMessagesToolStripMenuItem, ToolStripSeparator4, LanguageToolStripMenuItem, ToolStripSeparator6, SwitchBasicModeToolStripMenuItem, ToolStripSeparator7, UseBetaVersionToolStripMenuItem, UseWELDEDEXBetaVersionsToolStripMenuItem, ToolStripSeparator8, InstallReleasedDWCVersionToolStripMenuItem, OrganizationToolStripMenuItem})
        OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 22)
        OptionsToolStripMenuItem.Text = "Options"
        '
        'ShowMessagesToolStripMenuItem
        '
        ShowMessagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {OnlyErrorsToolStripMenuItem})
        ShowMessagesToolStripMenuItem.Name = "ShowMessagesToolStripMenuItem"
        ShowMessagesToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        ShowMessagesToolStripMenuItem.Text = "Show Messages"
        '
        'OnlyErrorsToolStripMenuItem
        '
        OnlyErrorsToolStripMenuItem.Checked = True
        OnlyErrorsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        OnlyErrorsToolStripMenuItem.Name = "OnlyErrorsToolStripMenuItem"
        OnlyErrorsToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        OnlyErrorsToolStripMenuItem.Text = "Only Errors"
        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(222, 6)
        '
        'LanguageToolStripMenuItem
        '
        LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        LanguageToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        LanguageToolStripMenuItem.Text = "Language"
        '
        'ToolStripSeparator6
        '
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New System.Drawing.Size(222, 6)
        '
        'SwitchBasicModeToolStripMenuItem
        '
        SwitchBasicModeToolStripMenuItem.Name = "SwitchBasicModeToolStripMenuItem"
        SwitchBasicModeToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        SwitchBasicModeToolStripMenuItem.Text = "Switch Basic Mode"
        '
        'ToolStripSeparator7
        '
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New System.Drawing.Size(222, 6)
        '
        'UseBetaVersionToolStripMenuItem
        '
        UseBetaVersionToolStripMenuItem.Name = "UseBetaVersionToolStripMenuItem"
        UseBetaVersionToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        UseBetaVersionToolStripMenuItem.Text = "Use DWC Beta version"
        '
        'UseWELDEDEXBetaVersionsToolStripMenuItem
        '
        UseWELDEDEXBetaVersionsToolStripMenuItem.Name = "UseWELDEDEXBetaVersionsToolStripMenuItem"
        UseWELDEDEXBetaVersionsToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        UseWELDEDEXBetaVersionsToolStripMenuItem.Text = "Use WELDEDEX Beta versions"
        '
        'ToolStripSeparator8
        '
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New System.Drawing.Size(222, 6)
        '
        'InstallReleasedDWCVersionToolStripMenuItem
        '
        InstallReleasedDWCVersionToolStripMenuItem.Name = "InstallReleasedDWCVersionToolStripMenuItem"
        InstallReleasedDWCVersionToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        InstallReleasedDWCVersionToolStripMenuItem.Text = "Install Released DWC version"
        '
        'OrganizationToolStripMenuItem
        '
        OrganizationToolStripMenuItem.Name = "OrganizationToolStripMenuItem"
        OrganizationToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        OrganizationToolStripMenuItem.Text = "Organization"
        '
        'ToolsToolStripMenuItem
        '
        ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {CheckEnvironmentToolStripMenuItem, ShowLastLogfileToolStripMenuItem, ToolStripSeparator5, CleanupOldLogfilesToolStripMenuItem, OpenBackupFolderToolStripMenuItem, OpenLogsFolderToolStripMenuItem, ToolStripSeparator9, CreateDesktopShortcutsToolStripMenuItem, CreateExtraProgramsDesktopShortcutsToolStripMenuItem})
        ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 22)
        ToolsToolStripMenuItem.Text = "Tools"
        '
        'CheckEnvironmentToolStripMenuItem
        '
        CheckEnvironmentToolStripMenuItem.Name = "CheckEnvironmentToolStripMenuItem"
        CheckEnvironmentToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        CheckEnvironmentToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        CheckEnvironmentToolStripMenuItem.Text = "Check environment"
        '
        'ShowLastLogfileToolStripMenuItem
        '
        ShowLastLogfileToolStripMenuItem.Name = "ShowLastLogfileToolStripMenuItem"
        ShowLastLogfileToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        ShowLastLogfileToolStripMenuItem.Text = "Show last logfile"
        '
        'ToolStripSeparator5
        '
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New System.Drawing.Size(286, 6)
        '
        'CleanupOldLogfilesToolStripMenuItem
        '
        CleanupOldLogfilesToolStripMenuItem.Name = "CleanupOldLogfilesToolStripMenuItem"
        CleanupOldLogfilesToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        CleanupOldLogfilesToolStripMenuItem.Text = "Cleanup old logfiles"
        '
        'OpenBackupFolderToolStripMenuItem
        '
        OpenBackupFolderToolStripMenuItem.Name = "OpenBackupFolderToolStripMenuItem"
        OpenBackupFolderToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        OpenBackupFolderToolStripMenuItem.Text = "Open Backup folder"
        '
        'OpenLogsFolderToolStripMenuItem
        '
        OpenLogsFolderToolStripMenuItem.Name = "OpenLogsFolderToolStripMenuItem"
        OpenLogsFolderToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        OpenLogsFolderToolStripMenuItem.Text = "Open Logs folder"
        '
        'ToolStripSeparator9
        '
        ToolStripSeparator9.Name = "ToolStripSeparator9"
        ToolStripSeparator9.Size = New System.Drawing.Size(286, 6)
        '
        'CreateDesktopShortcutsToolStripMenuItem
        '
        CreateDesktopShortcutsToolStripMenuItem.Name = "CreateDesktopShortcutsToolStripMenuItem"
        CreateDesktopShortcutsToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        CreateDesktopShortcutsToolStripMenuItem.Text = "Create TELROTIA Desktop shortcuts"
        '
        'CreateExtraProgramsDesktopShortcutsToolStripMenuItem
        '
        CreateExtraProgramsDesktopShortcutsToolStripMenuItem.Name = "CreateExtraProgramsDesktopShortcutsToolStripMenuItem"
        CreateExtraProgramsDesktopShortcutsToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        CreateExtraProgramsDesktopShortcutsToolStripMenuItem.Text = "Create Extra Programs Desktop shortcuts"
        '
        'HelpToolStripMenuItem
        '
        HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {AboutToolStripMenuItem, RevisionHistoryToolStripMenuItem, ToolStripSeparator3, UserManualPDFToolStripMenuItem, YoutubeChannelToolStripMenuItem, TELROTIAWebsiteToolStripMenuItem, ToolStripSeparator2, ProbleemoplossingsinformatieToolStripMenuItem, DebugStartupScriptToolStripMenuItem})
        HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        AboutToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        AboutToolStripMenuItem.Text = "About"
        '
        'RevisionHistoryToolStripMenuItem
        '
        RevisionHistoryToolStripMenuItem.Name = "RevisionHistoryToolStripMenuItem"
        RevisionHistoryToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        RevisionHistoryToolStripMenuItem.Text = "Revision History"
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(233, 6)
        '
        'UserManualPDFToolStripMenuItem
        '
        UserManualPDFToolStripMenuItem.Name = "UserManualPDFToolStripMenuItem"
        UserManualPDFToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        UserManualPDFToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        UserManualPDFToolStripMenuItem.Text = "User Manual (PDF)"
        '
        'YoutubeChannelToolStripMenuItem
        '
        YoutubeChannelToolStripMenuItem.Name = "YoutubeChannelToolStripMenuItem"
        YoutubeChannelToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        YoutubeChannelToolStripMenuItem.Text = "TELROTIA Youtube Channel"
        '
        'TELROTIAWebsiteToolStripMenuItem
        '
        TELROTIAWebsiteToolStripMenuItem.Name = "TELROTIAWebsiteToolStripMenuItem"
        TELROTIAWebsiteToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        TELROTIAWebsiteToolStripMenuItem.Text = "TELROTIA Website"
        '
        'ToolStripSeparator2
        '
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(233, 6)
        '
        'ProbleemoplossingsinformatieToolStripMenuItem
        '
        ProbleemoplossingsinformatieToolStripMenuItem.Name = "ProbleemoplossingsinformatieToolStripMenuItem"
        ProbleemoplossingsinformatieToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        ProbleemoplossingsinformatieToolStripMenuItem.Text = "Probleemoplossingsinformatie"
        '
        'DebugStartupScriptToolStripMenuItem
        '
        DebugStartupScriptToolStripMenuItem.Name = "DebugStartupScriptToolStripMenuItem"
        DebugStartupScriptToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        DebugStartupScriptToolStripMenuItem.Text = "Debug Startup Script"
        '
        'OpenFileDialog1
        '
        OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'StatusStrip
        '
        StatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {TSLOrganization, TSLProfile, TSLMode, TSLNetwork, TSLSpacer, TSLVersions})
        StatusStrip.Location = New System.Drawing.Point(0, 540)
        StatusStrip.Name = "StatusStrip"
        StatusStrip.Size = New System.Drawing.Size(656, 24)
        StatusStrip.SizingGrip = False
        StatusStrip.TabIndex = 2
        StatusStrip.Text = "StatusStrip2"
        '
        'TSLOrganization
        '
        TSLOrganization.Name = "TSLOrganization"
        TSLOrganization.Size = New System.Drawing.Size(93, 19)
        TSLOrganization.Text = "TSLOrganization"
        '
        'TSLProfile
        '
        TSLProfile.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        TSLProfile.Name = "TSLProfile"
        TSLProfile.Size = New System.Drawing.Size(63, 19)
        TSLProfile.Text = "TSLProfile"
        '
        'TSLMode
        '
        TSLMode.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        TSLMode.Name = "TSLMode"
        TSLMode.Size = New System.Drawing.Size(60, 19)
        TSLMode.Text = "TSLMode"
        '
        'TSLNetwork
        '
        TSLNetwork.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        TSLNetwork.Name = "TSLNetwork"
        TSLNetwork.Size = New System.Drawing.Size(74, 19)
        TSLNetwork.Text = "TSLNetwork"
        '
        'TSLSpacer
        '
        TSLSpacer.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        TSLSpacer.Name = "TSLSpacer"
        TSLSpacer.Size = New System.Drawing.Size(280, 19)
        TSLSpacer.Spring = True
        '
        'TSLVersions
        '
        TSLVersions.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        TSLVersions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        TSLVersions.Name = "TSLVersions"
        TSLVersions.Size = New System.Drawing.Size(71, 19)
        TSLVersions.Text = "TSLVersions"
        TSLVersions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Frm_Main
        '
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(656, 564)
        Controls.Add(StatusStrip)
        Controls.Add(TabControl1)
        Controls.Add(MenuStrip1)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MainMenuStrip = MenuStrip1
        MaximizeBox = False
        Name = "Frm_Main"
        Text = "frmMain"
        TabControl1.ResumeLayout(False)
        Tab_General.ResumeLayout(False)
        GrbExtraPrograms.ResumeLayout(False)
        GrbExtraPrograms.PerformLayout()
        GrbStartStopPrograms.ResumeLayout(False)
        GrbStartStopPrograms.PerformLayout()
        GrbAdditionalStartStopScripts.ResumeLayout(False)
        GrbAdditionalStartStopScripts.PerformLayout()
        Tab_StationInfo.ResumeLayout(False)
        GrbSingleSoundInterfaces.ResumeLayout(False)
        GrbSingleSoundInterfaces.PerformLayout()
        GroupBox8.ResumeLayout(False)
        GroupBox8.PerformLayout()
        GrbRMSRelay.ResumeLayout(False)
        GrbRMSRelay.PerformLayout()
        grbPacketParameters.ResumeLayout(False)
        grbPacketParameters.PerformLayout()
        CType(NudMaxRetries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NudMaxStreams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NudMaxFrames, System.ComponentModel.ISupportInitialize).EndInit()
        GrbSelectProfile.ResumeLayout(False)
        GrbSelectProfile.PerformLayout()
        GrbPasswordCodes.ResumeLayout(False)
        GrbPasswordCodes.PerformLayout()
        GrbUserLocation.ResumeLayout(False)
        GrbUserLocation.PerformLayout()
        Tab_WELDEDEX_Packet.ResumeLayout(False)
        Tab_WELDEDEX_Packet.PerformLayout()
        Tab_StationInfoDualRMS.ResumeLayout(False)
        GrbStationInfo_AllowAccess.ResumeLayout(False)
        GrbStationInfo_AllowAccess.PerformLayout()
        GrbStationInfo_RMSRelay.ResumeLayout(False)
        GrbStationInfo_RMSRelay.PerformLayout()
        GrbStationInfo_UserLocation.ResumeLayout(False)
        GrbStationInfo_UserLocation.PerformLayout()
        Tab_VHF_RMS.ResumeLayout(False)
        Tab_VHF_RMS.PerformLayout()
        GrbDualRMS1SoundInterfaces.ResumeLayout(False)
        GrbDualRMS1SoundInterfaces.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(NudVHFMaxRetries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NudVHFMaxStreams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NudVHFMaxFrames, System.ComponentModel.ISupportInitialize).EndInit()
        Tab_UHF_RMS.ResumeLayout(False)
        Tab_UHF_RMS.PerformLayout()
        GrbDualRMS2SoundInterfaces.ResumeLayout(False)
        GrbDualRMS2SoundInterfaces.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        GroupBox6.ResumeLayout(False)
        GroupBox6.PerformLayout()
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        CType(NudUHFMaxRetries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NudUHFMaxStreams, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NudUHFMaxFrames, System.ComponentModel.ISupportInitialize).EndInit()
        Tab_ProgramStatus.ResumeLayout(False)
        Tab_SyncFolder.ResumeLayout(False)
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        StatusStrip.ResumeLayout(False)
        StatusStrip.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
