Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        TxbLocLongitude.Name = "TxbLocLongitude"
        TxbLocLongitude.Size = New System.Drawing.Size(74, 20)
        TxbLocLongitude.TabIndex = 5
        '
        'TxbDualTeam
        '
        TxbDualTeam.Location = New System.Drawing.Point(128, 142)
        TxbDualTeam.Name = "TxbDualTeam"
        TxbDualTeam.Size = New System.Drawing.Size(136, 20)
        TxbDualTeam.TabIndex = 10
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label23.Location = New System.Drawing.Point(17, 144)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(34, 13)
        Label23.TabIndex = 9
        Label23.Text = "Team"
        '
        'TxbLocMHLocator
        '
        TxbLocMHLocator.Location = New System.Drawing.Point(128, 35)
        TxbLocMHLocator.MaxLength = 10
        TxbLocMHLocator.Name = "TxbLocMHLocator"
        TxbLocMHLocator.Size = New System.Drawing.Size(119, 20)
        TxbLocMHLocator.TabIndex = 1
        '
        'TxbDualLocation
        '
        TxbDualLocation.Location = New System.Drawing.Point(128, 116)
        TxbDualLocation.Name = "TxbDualLocation"
        TxbDualLocation.Size = New System.Drawing.Size(136, 20)
        TxbDualLocation.TabIndex = 8
        '
        'LblStationInfo_Location
        '
        LblStationInfo_Location.AutoSize = True
        LblStationInfo_Location.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblStationInfo_Location.Location = New System.Drawing.Point(16, 118)
        LblStationInfo_Location.Name = "LblStationInfo_Location"
        LblStationInfo_Location.Size = New System.Drawing.Size(76, 13)
        LblStationInfo_Location.TabIndex = 7
        LblStationInfo_Location.Text = "Location (city):"
        '
        'Label51
        '
        Label51.AutoSize = True
        Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label51.Location = New System.Drawing.Point(38, 39)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(69, 13)
        Label51.TabIndex = 0
        Label51.Text = "Locator (MH)"
        '
        'Tab_VHF_RMS
        '
        Tab_VHF_RMS.Controls.Add(Label6)
        Tab_VHF_RMS.Controls.Add(GrbDualRMS1SoundInterfaces)
        Tab_VHF_RMS.Controls.Add(ChbRMS1_ShowPassword)
        Tab_VHF_RMS.Controls.Add(LblVHFRMSFrequency)
        Tab_VHF_RMS.Controls.Add(TxbDualVHFFrequency)
        Tab_VHF_RMS.Controls.Add(Label32)
        Tab_VHF_RMS.Controls.Add(TxbVHFWinlinkPassword)
        Tab_VHF_RMS.Controls.Add(GroupBox4)
        Tab_VHF_RMS.Controls.Add(GroupBox3)
        Tab_VHF_RMS.Controls.Add(GroupBox2)
        Tab_VHF_RMS.Controls.Add(LblTabVHFRMS)
        Tab_VHF_RMS.Controls.Add(Label1)
        Tab_VHF_RMS.Controls.Add(TxbVHFCallsign)
        Tab_VHF_RMS.Location = New System.Drawing.Point(4, 22)
        Tab_VHF_RMS.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Tab_VHF_RMS.Name = "Tab_VHF_RMS"
        Tab_VHF_RMS.Size = New System.Drawing.Size(648, 492)
        Tab_VHF_RMS.TabIndex = 6
        Tab_VHF_RMS.Text = "VHF RMS"
        Tab_VHF_RMS.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(547, 52)
        Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(29, 13)
        Label6.TabIndex = 21
        Label6.Text = "MHz"
        '
        'GrbDualRMS1SoundInterfaces
        '
        GrbDualRMS1SoundInterfaces.Controls.Add(BtnConfigSoundInterfaceDualRMSVHFVARAHF)
        GrbDualRMS1SoundInterfaces.Controls.Add(BtnConfigSoundInterfaceDualRMSVHFVARAFM)
        GrbDualRMS1SoundInterfaces.Controls.Add(BtnConfigSoundInterfaceDualRMSVHFUZ7HO)
        GrbDualRMS1SoundInterfaces.Controls.Add(ChkDualRMS1SoundInterfacesVARAHF)
        GrbDualRMS1SoundInterfaces.Controls.Add(ChkDualRMS1SoundInterfacesVARAFM)
        GrbDualRMS1SoundInterfaces.Controls.Add(ChkDualRMS1SoundInterfacesUZ7HO)
        GrbDualRMS1SoundInterfaces.Location = New System.Drawing.Point(10, 352)
        GrbDualRMS1SoundInterfaces.Name = "GrbDualRMS1SoundInterfaces"
        GrbDualRMS1SoundInterfaces.Size = New System.Drawing.Size(376, 121)
        GrbDualRMS1SoundInterfaces.TabIndex = 20
        GrbDualRMS1SoundInterfaces.TabStop = False
        GrbDualRMS1SoundInterfaces.Text = "Sound Interfaces"
        '
        'BtnConfigSoundInterfaceDualRMSVHFVARAHF
        '
        BtnConfigSoundInterfaceDualRMSVHFVARAHF.Location = New System.Drawing.Point(151, 77)
        BtnConfigSoundInterfaceDualRMSVHFVARAHF.Name = "BtnConfigSoundInterfaceDualRMSVHFVARAHF"
        BtnConfigSoundInterfaceDualRMSVHFVARAHF.Size = New System.Drawing.Size(75, 23)
        BtnConfigSoundInterfaceDualRMSVHFVARAHF.TabIndex = 5
        BtnConfigSoundInterfaceDualRMSVHFVARAHF.Text = "Button3"
        BtnConfigSoundInterfaceDualRMSVHFVARAHF.UseVisualStyleBackColor = True
        '
        'BtnConfigSoundInterfaceDualRMSVHFVARAFM
        '
        BtnConfigSoundInterfaceDualRMSVHFVARAFM.Location = New System.Drawing.Point(151, 48)
        BtnConfigSoundInterfaceDualRMSVHFVARAFM.Name = "BtnConfigSoundInterfaceDualRMSVHFVARAFM"
        BtnConfigSoundInterfaceDualRMSVHFVARAFM.Size = New System.Drawing.Size(75, 23)
        BtnConfigSoundInterfaceDualRMSVHFVARAFM.TabIndex = 4
        BtnConfigSoundInterfaceDualRMSVHFVARAFM.Text = "Button2"
        BtnConfigSoundInterfaceDualRMSVHFVARAFM.UseVisualStyleBackColor = True
        '
        'BtnConfigSoundInterfaceDualRMSVHFUZ7HO
        '
        BtnConfigSoundInterfaceDualRMSVHFUZ7HO.Location = New System.Drawing.Point(151, 21)
        BtnConfigSoundInterfaceDualRMSVHFUZ7HO.Name = "BtnConfigSoundInterfaceDualRMSVHFUZ7HO"
        BtnConfigSoundInterfaceDualRMSVHFUZ7HO.Size = New System.Drawing.Size(75, 23)
        BtnConfigSoundInterfaceDualRMSVHFUZ7HO.TabIndex = 3
        BtnConfigSoundInterfaceDualRMSVHFUZ7HO.Text = "Button1"
        BtnConfigSoundInterfaceDualRMSVHFUZ7HO.UseVisualStyleBackColor = True
        '
        'ChkDualRMS1SoundInterfacesVARAHF
        '
        ChkDualRMS1SoundInterfacesVARAHF.AutoSize = True
        ChkDualRMS1SoundInterfacesVARAHF.Location = New System.Drawing.Point(22, 81)
        ChkDualRMS1SoundInterfacesVARAHF.Name = "ChkDualRMS1SoundInterfacesVARAHF"
        ChkDualRMS1SoundInterfacesVARAHF.Size = New System.Drawing.Size(72, 17)
        ChkDualRMS1SoundInterfacesVARAHF.TabIndex = 2
        ChkDualRMS1SoundInterfacesVARAHF.Text = "VARA HF"
        ChkDualRMS1SoundInterfacesVARAHF.UseVisualStyleBackColor = True
        '
        'ChkDualRMS1SoundInterfacesVARAFM
        '
        ChkDualRMS1SoundInterfacesVARAFM.AutoSize = True
        ChkDualRMS1SoundInterfacesVARAFM.Location = New System.Drawing.Point(22, 52)
        ChkDualRMS1SoundInterfacesVARAFM.Name = "ChkDualRMS1SoundInterfacesVARAFM"
        ChkDualRMS1SoundInterfacesVARAFM.Size = New System.Drawing.Size(73, 17)
        ChkDualRMS1SoundInterfacesVARAFM.TabIndex = 1
        ChkDualRMS1SoundInterfacesVARAFM.Text = "VARA FM"
        ChkDualRMS1SoundInterfacesVARAFM.UseVisualStyleBackColor = True
        '
        'ChkDualRMS1SoundInterfacesUZ7HO
        '
        ChkDualRMS1SoundInterfacesUZ7HO.AutoSize = True
        ChkDualRMS1SoundInterfacesUZ7HO.Location = New System.Drawing.Point(22, 25)
        ChkDualRMS1SoundInterfacesUZ7HO.Name = "ChkDualRMS1SoundInterfacesUZ7HO"
        ChkDualRMS1SoundInterfacesUZ7HO.Size = New System.Drawing.Size(63, 17)
        ChkDualRMS1SoundInterfacesUZ7HO.TabIndex = 0
        ChkDualRMS1SoundInterfacesUZ7HO.Text = "UZ7HO"
        ChkDualRMS1SoundInterfacesUZ7HO.UseVisualStyleBackColor = True
        '
        'ChbRMS1_ShowPassword
        '
        ChbRMS1_ShowPassword.AutoSize = True
        ChbRMS1_ShowPassword.Location = New System.Drawing.Point(224, 69)
        ChbRMS1_ShowPassword.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        ChbRMS1_ShowPassword.Name = "ChbRMS1_ShowPassword"
        ChbRMS1_ShowPassword.Size = New System.Drawing.Size(102, 17)
        ChbRMS1_ShowPassword.TabIndex = 5
        ChbRMS1_ShowPassword.Text = "Show Password"
        ChbRMS1_ShowPassword.UseVisualStyleBackColor = True
        '
        'LblVHFRMSFrequency
        '
        LblVHFRMSFrequency.AutoSize = True
        LblVHFRMSFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblVHFRMSFrequency.Location = New System.Drawing.Point(313, 53)
        LblVHFRMSFrequency.Name = "LblVHFRMSFrequency"
        LblVHFRMSFrequency.Size = New System.Drawing.Size(84, 13)
        LblVHFRMSFrequency.TabIndex = 7
        LblVHFRMSFrequency.Text = "RMS Frequency"
        '
        'TxbDualVHFFrequency
        '
        TxbDualVHFFrequency.Location = New System.Drawing.Point(424, 50)
        TxbDualVHFFrequency.Name = "TxbDualVHFFrequency"
        TxbDualVHFFrequency.Size = New System.Drawing.Size(110, 20)
        TxbDualVHFFrequency.TabIndex = 8
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label32.Location = New System.Drawing.Point(43, 70)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(53, 13)
        Label32.TabIndex = 3
        Label32.Text = "Password"
        '
        'TxbVHFWinlinkPassword
        '
        TxbVHFWinlinkPassword.Location = New System.Drawing.Point(100, 69)
        TxbVHFWinlinkPassword.Name = "TxbVHFWinlinkPassword"
        TxbVHFWinlinkPassword.Size = New System.Drawing.Size(119, 20)
        TxbVHFWinlinkPassword.TabIndex = 4
        '
        'GroupBox4
        '
        GroupBox4.Controls.Add(BtnVHF_RefreshComPort)
        GroupBox4.Controls.Add(LblVHFTNCTCPPort)
        GroupBox4.Controls.Add(RdbDualWELDEDEX_VHFViaTCP)
        GroupBox4.Controls.Add(RdbVHFViaCom)
        GroupBox4.Controls.Add(LblVHFTNCTCPHost)
        GroupBox4.Controls.Add(TxbVHFTNCTCPHost)
        GroupBox4.Controls.Add(TxbVHFTNCTCPPort)
        GroupBox4.Controls.Add(LblVHFBaudrate)
        GroupBox4.Controls.Add(CmbVHFTNCPort)
        GroupBox4.Controls.Add(LblVHF_TNCPort)
        GroupBox4.Controls.Add(LblVHFComport)
        GroupBox4.Controls.Add(Label31)
        GroupBox4.Controls.Add(CmbVHFTNCType)
        GroupBox4.Controls.Add(CmbVHFTNCComBaud)
        GroupBox4.Controls.Add(CmbVHFTNCComPort)
        GroupBox4.Location = New System.Drawing.Point(5, 98)
        GroupBox4.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox4.Size = New System.Drawing.Size(381, 248)
        GroupBox4.TabIndex = 6
        GroupBox4.TabStop = False
        GroupBox4.Text = "TNC"
        '
        'BtnVHF_RefreshComPort
        '
        BtnVHF_RefreshComPort.Location = New System.Drawing.Point(295, 120)
        BtnVHF_RefreshComPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        BtnVHF_RefreshComPort.Name = "BtnVHF_RefreshComPort"
        BtnVHF_RefreshComPort.Size = New System.Drawing.Size(68, 21)
        BtnVHF_RefreshComPort.TabIndex = 7
        BtnVHF_RefreshComPort.Text = "Refresh"
        BtnVHF_RefreshComPort.UseVisualStyleBackColor = True
        '
        'LblVHFTNCTCPPort
        '
        LblVHFTNCTCPPort.AutoSize = True
        LblVHFTNCTCPPort.Location = New System.Drawing.Point(33, 225)
        LblVHFTNCTCPPort.Name = "LblVHFTNCTCPPort"
        LblVHFTNCTCPPort.Size = New System.Drawing.Size(75, 13)
        LblVHFTNCTCPPort.TabIndex = 13
        LblVHFTNCTCPPort.Text = "TNC TCP Port"
        '
        'RdbDualWELDEDEX_VHFViaTCP
        '
        RdbDualWELDEDEX_VHFViaTCP.AutoSize = True
        RdbDualWELDEDEX_VHFViaTCP.Location = New System.Drawing.Point(10, 181)
        RdbDualWELDEDEX_VHFViaTCP.Name = "RdbDualWELDEDEX_VHFViaTCP"
        RdbDualWELDEDEX_VHFViaTCP.Size = New System.Drawing.Size(159, 17)
        RdbDualWELDEDEX_VHFViaTCP.TabIndex = 10
        RdbDualWELDEDEX_VHFViaTCP.TabStop = True
        RdbDualWELDEDEX_VHFViaTCP.Text = "TNC connected via network"
        RdbDualWELDEDEX_VHFViaTCP.UseVisualStyleBackColor = True
        '
        'RdbVHFViaCom
        '
        RdbVHFViaCom.AutoSize = True
        RdbVHFViaCom.Location = New System.Drawing.Point(10, 92)
        RdbVHFViaCom.Name = "RdbVHFViaCom"
        RdbVHFViaCom.Size = New System.Drawing.Size(160, 17)
        RdbVHFViaCom.TabIndex = 4
        RdbVHFViaCom.TabStop = True
        RdbVHFViaCom.Text = "TNC connected via Comport"
        RdbVHFViaCom.UseVisualStyleBackColor = True
        '
        'LblVHFTNCTCPHost
        '
        LblVHFTNCTCPHost.AutoSize = True
        LblVHFTNCTCPHost.Location = New System.Drawing.Point(33, 202)
        LblVHFTNCTCPHost.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblVHFTNCTCPHost.Name = "LblVHFTNCTCPHost"
        LblVHFTNCTCPHost.Size = New System.Drawing.Size(78, 13)
        LblVHFTNCTCPHost.TabIndex = 11
        LblVHFTNCTCPHost.Text = "TNC TCP Host"
        '
        'TxbVHFTNCTCPHost
        '
        TxbVHFTNCTCPHost.Location = New System.Drawing.Point(126, 198)
        TxbVHFTNCTCPHost.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        TxbVHFTNCTCPHost.Name = "TxbVHFTNCTCPHost"
        TxbVHFTNCTCPHost.Size = New System.Drawing.Size(135, 20)
        TxbVHFTNCTCPHost.TabIndex = 12
        '
        'TxbVHFTNCTCPPort
        '
        TxbVHFTNCTCPPort.Location = New System.Drawing.Point(126, 222)
        TxbVHFTNCTCPPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        TxbVHFTNCTCPPort.Name = "TxbVHFTNCTCPPort"
        TxbVHFTNCTCPPort.Size = New System.Drawing.Size(71, 20)
        TxbVHFTNCTCPPort.TabIndex = 14
        '
        'LblVHFBaudrate
        '
        LblVHFBaudrate.AutoSize = True
        LblVHFBaudrate.Location = New System.Drawing.Point(33, 150)
        LblVHFBaudrate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblVHFBaudrate.Name = "LblVHFBaudrate"
        LblVHFBaudrate.Size = New System.Drawing.Size(50, 13)
        LblVHFBaudrate.TabIndex = 8
        LblVHFBaudrate.Text = "Baudrate"
        '
        'CmbVHFTNCPort
        '
        CmbVHFTNCPort.AllowDrop = True
        CmbVHFTNCPort.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFTNCPort.FormattingEnabled = True
        CmbVHFTNCPort.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        CmbVHFTNCPort.Location = New System.Drawing.Point(95, 48)
        CmbVHFTNCPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFTNCPort.Name = "CmbVHFTNCPort"
        CmbVHFTNCPort.Size = New System.Drawing.Size(36, 21)
        CmbVHFTNCPort.TabIndex = 3
        '
        'LblVHF_TNCPort
        '
        LblVHF_TNCPort.AutoSize = True
        LblVHF_TNCPort.Location = New System.Drawing.Point(7, 51)
        LblVHF_TNCPort.Name = "LblVHF_TNCPort"
        LblVHF_TNCPort.Size = New System.Drawing.Size(78, 13)
        LblVHF_TNCPort.TabIndex = 2
        LblVHF_TNCPort.Text = "TNC KISS Port"
        '
        'LblVHFComport
        '
        LblVHFComport.AutoSize = True
        LblVHFComport.Location = New System.Drawing.Point(33, 124)
        LblVHFComport.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblVHFComport.Name = "LblVHFComport"
        LblVHFComport.Size = New System.Drawing.Size(46, 13)
        LblVHFComport.TabIndex = 5
        LblVHFComport.Text = "Comport"
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Location = New System.Drawing.Point(7, 20)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(56, 13)
        Label31.TabIndex = 0
        Label31.Text = "TNC Type"
        '
        'CmbVHFTNCType
        '
        CmbVHFTNCType.AllowDrop = True
        CmbVHFTNCType.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFTNCType.FormattingEnabled = True
        CmbVHFTNCType.Location = New System.Drawing.Point(95, 20)
        CmbVHFTNCType.Name = "CmbVHFTNCType"
        CmbVHFTNCType.Size = New System.Drawing.Size(196, 21)
        CmbVHFTNCType.TabIndex = 1
        '
        'CmbVHFTNCComBaud
        '
        CmbVHFTNCComBaud.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFTNCComBaud.FormattingEnabled = True
        CmbVHFTNCComBaud.Location = New System.Drawing.Point(95, 148)
        CmbVHFTNCComBaud.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFTNCComBaud.Name = "CmbVHFTNCComBaud"
        CmbVHFTNCComBaud.Size = New System.Drawing.Size(71, 21)
        CmbVHFTNCComBaud.TabIndex = 9
        '
        'CmbVHFTNCComPort
        '
        CmbVHFTNCComPort.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFTNCComPort.FormattingEnabled = True
        CmbVHFTNCComPort.Location = New System.Drawing.Point(95, 122)
        CmbVHFTNCComPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFTNCComPort.Name = "CmbVHFTNCComPort"
        CmbVHFTNCComPort.Size = New System.Drawing.Size(184, 21)
        CmbVHFTNCComPort.TabIndex = 6
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(CmbVHFPHGHeight)
        GroupBox3.Controls.Add(Label16)
        GroupBox3.Controls.Add(CmbVHFPHGDirection)
        GroupBox3.Controls.Add(Label15)
        GroupBox3.Controls.Add(CmbVHFPHGGain)
        GroupBox3.Controls.Add(Label13)
        GroupBox3.Controls.Add(Label11)
        GroupBox3.Controls.Add(CmbVHFPHGPower)
        GroupBox3.Location = New System.Drawing.Point(390, 262)
        GroupBox3.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox3.Size = New System.Drawing.Size(231, 159)
        GroupBox3.TabIndex = 10
        GroupBox3.TabStop = False
        GroupBox3.Text = "PHG"
        '
        'CmbVHFPHGHeight
        '
        CmbVHFPHGHeight.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFPHGHeight.FormattingEnabled = True
        CmbVHFPHGHeight.Items.AddRange(New Object() {"10 feet 3,3 meters", "20 feet 6,7 meters", "40 feet 13,3 meters", "80 feet 26,7 meters", "160 feet 53,3 meters", "320 feet 106,7 meters", "640 feet 213,3 meters", "1280 feet 426,7 meters", "2560 feet 853,3 meters", "5120 feet 1706,7 meters", "10240 feet 3413,3 meters", "20480 feet 6826,7 meters", "40960 feet 13653,3 meters", "81920 feet 27306,7 meters"})
        CmbVHFPHGHeight.Location = New System.Drawing.Point(89, 56)
        CmbVHFPHGHeight.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFPHGHeight.Name = "CmbVHFPHGHeight"
        CmbVHFPHGHeight.Size = New System.Drawing.Size(136, 21)
        CmbVHFPHGHeight.TabIndex = 3
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label16.Location = New System.Drawing.Point(27, 21)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(37, 13)
        Label16.TabIndex = 0
        Label16.Text = "Power"
        '
        'CmbVHFPHGDirection
        '
        CmbVHFPHGDirection.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFPHGDirection.FormattingEnabled = True
        CmbVHFPHGDirection.Items.AddRange(New Object() {"OMNI", "North", "Noth East", "East", "South East", "South", "South West", "West", "North West"})
        CmbVHFPHGDirection.Location = New System.Drawing.Point(89, 130)
        CmbVHFPHGDirection.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFPHGDirection.Name = "CmbVHFPHGDirection"
        CmbVHFPHGDirection.Size = New System.Drawing.Size(96, 21)
        CmbVHFPHGDirection.TabIndex = 7
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label15.Location = New System.Drawing.Point(27, 59)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(38, 13)
        Label15.TabIndex = 2
        Label15.Text = "Height"
        '
        'CmbVHFPHGGain
        '
        CmbVHFPHGGain.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFPHGGain.FormattingEnabled = True
        CmbVHFPHGGain.Items.AddRange(New Object() {"0 dBi", "1 dBi", "2 dBi", "3 dBi", "4 dBi", "5 dBi", "6 dBi", "7 dBi", "8 dBi", "9 dBi"})
        CmbVHFPHGGain.Location = New System.Drawing.Point(89, 93)
        CmbVHFPHGGain.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFPHGGain.Name = "CmbVHFPHGGain"
        CmbVHFPHGGain.Size = New System.Drawing.Size(97, 21)
        CmbVHFPHGGain.TabIndex = 5
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label13.Location = New System.Drawing.Point(27, 96)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(29, 13)
        Label13.TabIndex = 4
        Label13.Text = "Gain"
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.Location = New System.Drawing.Point(27, 133)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(49, 13)
        Label11.TabIndex = 6
        Label11.Text = "Direction"
        '
        'CmbVHFPHGPower
        '
        CmbVHFPHGPower.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFPHGPower.FormattingEnabled = True
        CmbVHFPHGPower.Items.AddRange(New Object() {"0 Watt", "1 Watt", "4 Watts", "9 Watts", "16 Watts", "25 Watts", "36 Watts", "49 Watts", "64 Watts", "81 Watts"})
        CmbVHFPHGPower.Location = New System.Drawing.Point(89, 18)
        CmbVHFPHGPower.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFPHGPower.Name = "CmbVHFPHGPower"
        CmbVHFPHGPower.Size = New System.Drawing.Size(70, 21)
        CmbVHFPHGPower.TabIndex = 1
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(CmbVHFPacketLength)
        GroupBox2.Controls.Add(NudVHFMaxRetries)
        GroupBox2.Controls.Add(Label24)
        GroupBox2.Controls.Add(NudVHFMaxStreams)
        GroupBox2.Controls.Add(NudVHFMaxFrames)
        GroupBox2.Controls.Add(Label25)
        GroupBox2.Controls.Add(Label26)
        GroupBox2.Controls.Add(Label27)
        GroupBox2.Location = New System.Drawing.Point(390, 98)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(231, 160)
        GroupBox2.TabIndex = 9
        GroupBox2.TabStop = False
        GroupBox2.Text = "Packet Settings"
        '
        'CmbVHFPacketLength
        '
        CmbVHFPacketLength.DropDownStyle = ComboBoxStyle.DropDownList
        CmbVHFPacketLength.FormattingEnabled = True
        CmbVHFPacketLength.Location = New System.Drawing.Point(161, 20)
        CmbVHFPacketLength.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbVHFPacketLength.Name = "CmbVHFPacketLength"
        CmbVHFPacketLength.Size = New System.Drawing.Size(47, 21)
        CmbVHFPacketLength.TabIndex = 1
        '
        'NudVHFMaxRetries
        '
        NudVHFMaxRetries.Location = New System.Drawing.Point(161, 84)
        NudVHFMaxRetries.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        NudVHFMaxRetries.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        NudVHFMaxRetries.Name = "NudVHFMaxRetries"
        NudVHFMaxRetries.ReadOnly = True
        NudVHFMaxRetries.Size = New System.Drawing.Size(46, 20)
        NudVHFMaxRetries.TabIndex = 5
        NudVHFMaxRetries.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label24.Location = New System.Drawing.Point(27, 91)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(63, 13)
        Label24.TabIndex = 4
        Label24.Text = "Max Retries"
        '
        'NudVHFMaxStreams
        '
        NudVHFMaxStreams.Location = New System.Drawing.Point(162, 117)
        NudVHFMaxStreams.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        NudVHFMaxStreams.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NudVHFMaxStreams.Name = "NudVHFMaxStreams"
        NudVHFMaxStreams.ReadOnly = True
        NudVHFMaxStreams.Size = New System.Drawing.Size(46, 20)
        NudVHFMaxStreams.TabIndex = 7
        NudVHFMaxStreams.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'NudVHFMaxFrames
        '
        NudVHFMaxFrames.Location = New System.Drawing.Point(161, 51)
        NudVHFMaxFrames.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        NudVHFMaxFrames.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NudVHFMaxFrames.Name = "NudVHFMaxFrames"
        NudVHFMaxFrames.ReadOnly = True
        NudVHFMaxFrames.Size = New System.Drawing.Size(46, 20)
        NudVHFMaxFrames.TabIndex = 3
        NudVHFMaxFrames.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label25
        '
        Label25.AutoSize = True
        Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label25.Location = New System.Drawing.Point(27, 120)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(68, 13)
        Label25.TabIndex = 6
        Label25.Text = "Max Streams"
        '
        'Label26
        '
        Label26.AutoSize = True
        Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label26.Location = New System.Drawing.Point(27, 53)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(67, 13)
        Label26.TabIndex = 2
        Label26.Text = "Max Frames:"
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label27.Location = New System.Drawing.Point(27, 23)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(77, 13)
        Label27.TabIndex = 0
        Label27.Text = "Packet Length"
        '
        'LblTabVHFRMS
        '
        LblTabVHFRMS.BackColor = System.Drawing.Color.Gold
        LblTabVHFRMS.Location = New System.Drawing.Point(0, 0)
        LblTabVHFRMS.Name = "LblTabVHFRMS"
        LblTabVHFRMS.Size = New System.Drawing.Size(615, 36)
        LblTabVHFRMS.TabIndex = 0
        LblTabVHFRMS.Text = "Kies hier de best passende antenne beschrijving."
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.Location = New System.Drawing.Point(29, 53)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(67, 13)
        Label1.TabIndex = 1
        Label1.Text = "VHF Callsign"
        '
        'TxbVHFCallsign
        '
        TxbVHFCallsign.Location = New System.Drawing.Point(100, 49)
        TxbVHFCallsign.Name = "TxbVHFCallsign"
        TxbVHFCallsign.Size = New System.Drawing.Size(119, 20)
        TxbVHFCallsign.TabIndex = 2
        '
        'Tab_UHF_RMS
        '
        Tab_UHF_RMS.Controls.Add(Label3)
        Tab_UHF_RMS.Controls.Add(GrbDualRMS2SoundInterfaces)
        Tab_UHF_RMS.Controls.Add(ChbRMS2_ShowPassword)
        Tab_UHF_RMS.Controls.Add(LblUHFRMSFrequency)
        Tab_UHF_RMS.Controls.Add(TxbDualUHFFrequency)
        Tab_UHF_RMS.Controls.Add(LblTabUHFRMS)
        Tab_UHF_RMS.Controls.Add(Label33)
        Tab_UHF_RMS.Controls.Add(TxbUHFWinlinkPassword)
        Tab_UHF_RMS.Controls.Add(GroupBox5)
        Tab_UHF_RMS.Controls.Add(GroupBox6)
        Tab_UHF_RMS.Controls.Add(GroupBox7)
        Tab_UHF_RMS.Controls.Add(Label49)
        Tab_UHF_RMS.Controls.Add(TxbUHFCallsign)
        Tab_UHF_RMS.Location = New System.Drawing.Point(4, 22)
        Tab_UHF_RMS.Name = "Tab_UHF_RMS"
        Tab_UHF_RMS.Size = New System.Drawing.Size(648, 492)
        Tab_UHF_RMS.TabIndex = 7
        Tab_UHF_RMS.Text = "UHF RMS"
        Tab_UHF_RMS.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(538, 55)
        Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(29, 13)
        Label3.TabIndex = 21
        Label3.Text = "MHz"
        '
        'GrbDualRMS2SoundInterfaces
        '
        GrbDualRMS2SoundInterfaces.Controls.Add(BtnConfigSoundInterfaceDualRMSUHFVARAFM)
        GrbDualRMS2SoundInterfaces.Controls.Add(BtnConfigSoundInterfaceDualRMSUHFUZ7HO)
        GrbDualRMS2SoundInterfaces.Controls.Add(ChkDualRMS2SoundInterfacesVARAFM)
        GrbDualRMS2SoundInterfaces.Controls.Add(ChkDualRMS2SoundInterfacesUZ7HO)
        GrbDualRMS2SoundInterfaces.Location = New System.Drawing.Point(12, 348)
        GrbDualRMS2SoundInterfaces.Name = "GrbDualRMS2SoundInterfaces"
        GrbDualRMS2SoundInterfaces.Size = New System.Drawing.Size(373, 100)
        GrbDualRMS2SoundInterfaces.TabIndex = 20
        GrbDualRMS2SoundInterfaces.TabStop = False
        GrbDualRMS2SoundInterfaces.Text = "Sound Interfaces"
        '
        'BtnConfigSoundInterfaceDualRMSUHFVARAFM
        '
        BtnConfigSoundInterfaceDualRMSUHFVARAFM.Location = New System.Drawing.Point(175, 48)
        BtnConfigSoundInterfaceDualRMSUHFVARAFM.Name = "BtnConfigSoundInterfaceDualRMSUHFVARAFM"
        BtnConfigSoundInterfaceDualRMSUHFVARAFM.Size = New System.Drawing.Size(75, 23)
        BtnConfigSoundInterfaceDualRMSUHFVARAFM.TabIndex = 3
        BtnConfigSoundInterfaceDualRMSUHFVARAFM.Text = "Button2"
        BtnConfigSoundInterfaceDualRMSUHFVARAFM.UseVisualStyleBackColor = True
        '
        'BtnConfigSoundInterfaceDualRMSUHFUZ7HO
        '
        BtnConfigSoundInterfaceDualRMSUHFUZ7HO.Location = New System.Drawing.Point(175, 21)
        BtnConfigSoundInterfaceDualRMSUHFUZ7HO.Name = "BtnConfigSoundInterfaceDualRMSUHFUZ7HO"
        BtnConfigSoundInterfaceDualRMSUHFUZ7HO.Size = New System.Drawing.Size(75, 23)
        BtnConfigSoundInterfaceDualRMSUHFUZ7HO.TabIndex = 2
        BtnConfigSoundInterfaceDualRMSUHFUZ7HO.Text = "Button1"
        BtnConfigSoundInterfaceDualRMSUHFUZ7HO.UseVisualStyleBackColor = True
        '
        'ChkDualRMS2SoundInterfacesVARAFM
        '
        ChkDualRMS2SoundInterfacesVARAFM.AutoSize = True
        ChkDualRMS2SoundInterfacesVARAFM.Location = New System.Drawing.Point(25, 52)
        ChkDualRMS2SoundInterfacesVARAFM.Name = "ChkDualRMS2SoundInterfacesVARAFM"
        ChkDualRMS2SoundInterfacesVARAFM.Size = New System.Drawing.Size(73, 17)
        ChkDualRMS2SoundInterfacesVARAFM.TabIndex = 1
        ChkDualRMS2SoundInterfacesVARAFM.Text = "VARA FM"
        ChkDualRMS2SoundInterfacesVARAFM.UseVisualStyleBackColor = True
        '
        'ChkDualRMS2SoundInterfacesUZ7HO
        '
        ChkDualRMS2SoundInterfacesUZ7HO.AutoSize = True
        ChkDualRMS2SoundInterfacesUZ7HO.Location = New System.Drawing.Point(25, 25)
        ChkDualRMS2SoundInterfacesUZ7HO.Name = "ChkDualRMS2SoundInterfacesUZ7HO"
        ChkDualRMS2SoundInterfacesUZ7HO.Size = New System.Drawing.Size(63, 17)
        ChkDualRMS2SoundInterfacesUZ7HO.TabIndex = 0
        ChkDualRMS2SoundInterfacesUZ7HO.Text = "UZ7HO"
        ChkDualRMS2SoundInterfacesUZ7HO.UseVisualStyleBackColor = True
        '
        'ChbRMS2_ShowPassword
        '
        ChbRMS2_ShowPassword.AutoSize = True
        ChbRMS2_ShowPassword.Location = New System.Drawing.Point(227, 75)
        ChbRMS2_ShowPassword.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        ChbRMS2_ShowPassword.Name = "ChbRMS2_ShowPassword"
        ChbRMS2_ShowPassword.Size = New System.Drawing.Size(102, 17)
        ChbRMS2_ShowPassword.TabIndex = 5
        ChbRMS2_ShowPassword.Text = "Show Password"
        ChbRMS2_ShowPassword.UseVisualStyleBackColor = True
        '
        'LblUHFRMSFrequency
        '
        LblUHFRMSFrequency.AutoSize = True
        LblUHFRMSFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblUHFRMSFrequency.Location = New System.Drawing.Point(310, 52)
        LblUHFRMSFrequency.Name = "LblUHFRMSFrequency"
        LblUHFRMSFrequency.Size = New System.Drawing.Size(84, 13)
        LblUHFRMSFrequency.TabIndex = 8
        LblUHFRMSFrequency.Text = "RMS Frequency"
        '
        'TxbDualUHFFrequency
        '
        TxbDualUHFFrequency.Location = New System.Drawing.Point(418, 49)
        TxbDualUHFFrequency.Name = "TxbDualUHFFrequency"
        TxbDualUHFFrequency.Size = New System.Drawing.Size(95, 20)
        TxbDualUHFFrequency.TabIndex = 9
        '
        'LblTabUHFRMS
        '
        LblTabUHFRMS.BackColor = System.Drawing.Color.Gold
        LblTabUHFRMS.Location = New System.Drawing.Point(9, 0)
        LblTabUHFRMS.Name = "LblTabUHFRMS"
        LblTabUHFRMS.Size = New System.Drawing.Size(615, 36)
        LblTabUHFRMS.TabIndex = 0
        LblTabUHFRMS.Text = "Kies hier de best passende antenne beschrijving."
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label33.Location = New System.Drawing.Point(46, 73)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(53, 13)
        Label33.TabIndex = 3
        Label33.Text = "Password"
        '
        'TxbUHFWinlinkPassword
        '
        TxbUHFWinlinkPassword.Location = New System.Drawing.Point(104, 73)
        TxbUHFWinlinkPassword.Name = "TxbUHFWinlinkPassword"
        TxbUHFWinlinkPassword.Size = New System.Drawing.Size(119, 20)
        TxbUHFWinlinkPassword.TabIndex = 4
        '
        'GroupBox5
        '
        GroupBox5.Controls.Add(Btn_UHF_RefreshComPorts)
        GroupBox5.Controls.Add(LblUHFTNCTCPPort)
        GroupBox5.Controls.Add(RdbDualWELDEDEX_UHFViaTCP)
        GroupBox5.Controls.Add(RdbUHFViaCom)
        GroupBox5.Controls.Add(LblUHFTNCTCPHost)
        GroupBox5.Controls.Add(TxbUHFTNCTCPHost)
        GroupBox5.Controls.Add(TxbUHFTNCTCPPort)
        GroupBox5.Controls.Add(LblUHFBaudRate)
        GroupBox5.Controls.Add(CmbUHFTNCPort)
        GroupBox5.Controls.Add(LblUHF_TNCPort)
        GroupBox5.Controls.Add(LblUHFComport)
        GroupBox5.Controls.Add(Label39)
        GroupBox5.Controls.Add(CmbUHFTNCType)
        GroupBox5.Controls.Add(CmbUHFTNCCOMBaud)
        GroupBox5.Controls.Add(CmbUHFTNCComPort)
        GroupBox5.Location = New System.Drawing.Point(12, 96)
        GroupBox5.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GroupBox5.Size = New System.Drawing.Size(373, 248)
        GroupBox5.TabIndex = 7
        GroupBox5.TabStop = False
        GroupBox5.Text = "TNC"
        '
        'Btn_UHF_RefreshComPorts
        '
        Btn_UHF_RefreshComPorts.Location = New System.Drawing.Point(293, 108)
        Btn_UHF_RefreshComPorts.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Btn_UHF_RefreshComPorts.Name = "Btn_UHF_RefreshComPorts"
        Btn_UHF_RefreshComPorts.Size = New System.Drawing.Size(68, 21)
        Btn_UHF_RefreshComPorts.TabIndex = 7
        Btn_UHF_RefreshComPorts.Text = "Refresh"
        Btn_UHF_RefreshComPorts.UseVisualStyleBackColor = True
        '
        'LblUHFTNCTCPPort
        '
        LblUHFTNCTCPPort.AutoSize = True
        LblUHFTNCTCPPort.Location = New System.Drawing.Point(38, 213)
        LblUHFTNCTCPPort.Name = "LblUHFTNCTCPPort"
        LblUHFTNCTCPPort.Size = New System.Drawing.Size(75, 13)
        LblUHFTNCTCPPort.TabIndex = 13
        LblUHFTNCTCPPort.Text = "TNC TCP Port"
        '
        'RdbDualWELDEDEX_UHFViaTCP
        '
        RdbDualWELDEDEX_UHFViaTCP.AutoSize = True
        RdbDualWELDEDEX_UHFViaTCP.Location = New System.Drawing.Point(16, 169)
        RdbDualWELDEDEX_UHFViaTCP.Name = "RdbDualWELDEDEX_UHFViaTCP"
        RdbDualWELDEDEX_UHFViaTCP.Size = New System.Drawing.Size(159, 17)
        RdbDualWELDEDEX_UHFViaTCP.TabIndex = 10
        RdbDualWELDEDEX_UHFViaTCP.TabStop = True
        RdbDualWELDEDEX_UHFViaTCP.Text = "TNC connected via network"
        RdbDualWELDEDEX_UHFViaTCP.UseVisualStyleBackColor = True
        '
        'RdbUHFViaCom
        '
        RdbUHFViaCom.AutoSize = True
        RdbUHFViaCom.Location = New System.Drawing.Point(16, 82)
        RdbUHFViaCom.Name = "RdbUHFViaCom"
        RdbUHFViaCom.Size = New System.Drawing.Size(160, 17)
        RdbUHFViaCom.TabIndex = 4
        RdbUHFViaCom.TabStop = True
        RdbUHFViaCom.Text = "TNC connected via Comport"
        RdbUHFViaCom.UseVisualStyleBackColor = True
        '
        'LblUHFTNCTCPHost
        '
        LblUHFTNCTCPHost.AutoSize = True
        LblUHFTNCTCPHost.Location = New System.Drawing.Point(38, 189)
        LblUHFTNCTCPHost.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblUHFTNCTCPHost.Name = "LblUHFTNCTCPHost"
        LblUHFTNCTCPHost.Size = New System.Drawing.Size(78, 13)
        LblUHFTNCTCPHost.TabIndex = 11
        LblUHFTNCTCPHost.Text = "TNC TCP Host"
        '
        'TxbUHFTNCTCPHost
        '
        TxbUHFTNCTCPHost.Location = New System.Drawing.Point(131, 186)
        TxbUHFTNCTCPHost.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        TxbUHFTNCTCPHost.Name = "TxbUHFTNCTCPHost"
        TxbUHFTNCTCPHost.Size = New System.Drawing.Size(135, 20)
        TxbUHFTNCTCPHost.TabIndex = 12
        '
        'TxbUHFTNCTCPPort
        '
        TxbUHFTNCTCPPort.Location = New System.Drawing.Point(131, 209)
        TxbUHFTNCTCPPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        TxbUHFTNCTCPPort.Name = "TxbUHFTNCTCPPort"
        TxbUHFTNCTCPPort.Size = New System.Drawing.Size(71, 20)
        TxbUHFTNCTCPPort.TabIndex = 14
        '
        'LblUHFBaudRate
        '
        LblUHFBaudRate.AutoSize = True
        LblUHFBaudRate.Location = New System.Drawing.Point(38, 135)
        LblUHFBaudRate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblUHFBaudRate.Name = "LblUHFBaudRate"
        LblUHFBaudRate.Size = New System.Drawing.Size(50, 13)
        LblUHFBaudRate.TabIndex = 8
        LblUHFBaudRate.Text = "Baudrate"
        '
        'CmbUHFTNCPort
        '
        CmbUHFTNCPort.AllowDrop = True
        CmbUHFTNCPort.DropDownStyle = ComboBoxStyle.DropDownList
        CmbUHFTNCPort.FormattingEnabled = True
        CmbUHFTNCPort.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
    End Sub

End Class
