Partial Class Frm_Main
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        '=============================================================================================================
        '   Labels and Textboxes and comboboxes on screen
        '=============================================================================================================
        '
        Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label35.Location = New System.Drawing.Point(7, 107)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(58, 13)
        Label35.TabIndex = 6
        Label35.Text = "Direction"
        '
        '   CmbPHGPower
        '
        CmbPHGPower.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbPHGPower.FormattingEnabled = True
        CmbPHGPower.Items.AddRange(New Object() {"0 Watt", "1 Watt", "4 Watts", "9 Watts", "16 Watts", "25 Watts", "36 Watts", "49 Watts", "64 Watts", "81 Watts"})
        CmbPHGPower.Location = New System.Drawing.Point(73, 14)
        CmbPHGPower.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbPHGPower.Name = "CmbPHGPower"
        CmbPHGPower.Size = New System.Drawing.Size(70, 21)
        CmbPHGPower.TabIndex = 1
        '
        '   GrbRMSRelay
        '
        GrbRMSRelay.Controls.Add(RbtOpModeOnlyRadioForwardingNoCMS)
        GrbRMSRelay.Controls.Add(RbtOpModeHoldForInternetStoreMessages)
        GrbRMSRelay.Controls.Add(RbtOpModeRadioOnlyLocalMessageHub)
        GrbRMSRelay.Controls.Add(RbtOpmodeOnlyWhenInternetAvailable)
        GrbRMSRelay.Location = New System.Drawing.Point(375, 364)
        GrbRMSRelay.Name = "GrbRMSRelay"
        GrbRMSRelay.Size = New System.Drawing.Size(257, 125)
        GrbRMSRelay.TabIndex = 6
        GrbRMSRelay.TabStop = False
        GrbRMSRelay.Text = "RMS Relay Operating Mode"
        '
        '   RbtOpModeOnlyRadioForwardingNoCMS
        '
        RbtOpModeOnlyRadioForwardingNoCMS.AutoSize = True
        RbtOpModeOnlyRadioForwardingNoCMS.Location = New System.Drawing.Point(9, 70)
        RbtOpModeOnlyRadioForwardingNoCMS.Name = "RbtOpModeOnlyRadioForwardingNoCMS"
        RbtOpModeOnlyRadioForwardingNoCMS.Size = New System.Drawing.Size(229, 17)
        RbtOpModeOnlyRadioForwardingNoCMS.TabIndex = 2
        RbtOpModeOnlyRadioForwardingNoCMS.TabStop = True
        RbtOpModeOnlyRadioForwardingNoCMS.Text = "Only radio forwarding connections, no CMS"
        RbtOpModeOnlyRadioForwardingNoCMS.UseVisualStyleBackColor = True
        '
        '   RbtOpModeHoldForInternetStoreMessages
        '
        RbtOpModeHoldForInternetStoreMessages.AutoSize = True
        RbtOpModeHoldForInternetStoreMessages.Location = New System.Drawing.Point(9, 26)
        RbtOpModeHoldForInternetStoreMessages.Name = "RbtOpModeHoldForInternetStoreMessages"
        RbtOpModeHoldForInternetStoreMessages.Size = New System.Drawing.Size(180, 17)
        RbtOpModeHoldForInternetStoreMessages.TabIndex = 0
        RbtOpModeHoldForInternetStoreMessages.TabStop = True
        RbtOpModeHoldForInternetStoreMessages.Text = "Hold for Internet, store messages"
        RbtOpModeHoldForInternetStoreMessages.UseVisualStyleBackColor = True
        '
        '   RbtOpModeRadioOnlyLocalMessageHub
        '
        RbtOpModeRadioOnlyLocalMessageHub.AutoSize = True
        RbtOpModeRadioOnlyLocalMessageHub.Location = New System.Drawing.Point(9, 92)
        RbtOpModeRadioOnlyLocalMessageHub.Name = "RbtOpModeRadioOnlyLocalMessageHub"
        RbtOpModeRadioOnlyLocalMessageHub.Size = New System.Drawing.Size(171, 17)
        RbtOpModeRadioOnlyLocalMessageHub.TabIndex = 3
        RbtOpModeRadioOnlyLocalMessageHub.TabStop = True
        RbtOpModeRadioOnlyLocalMessageHub.Text = "Radio Only, local message hub"
        RbtOpModeRadioOnlyLocalMessageHub.UseVisualStyleBackColor = True
        '
        '   RbtOpmodeOnlyWhenInternetAvailable
        '
        RbtOpmodeOnlyWhenInternetAvailable.AutoSize = True
        RbtOpmodeOnlyWhenInternetAvailable.Location = New System.Drawing.Point(9, 48)
        RbtOpmodeOnlyWhenInternetAvailable.Name = "RbtOpmodeOnlyWhenInternetAvailable"
        RbtOpmodeOnlyWhenInternetAvailable.Size = New System.Drawing.Size(205, 17)
        RbtOpmodeOnlyWhenInternetAvailable.TabIndex = 1
        RbtOpmodeOnlyWhenInternetAvailable.TabStop = True
        RbtOpmodeOnlyWhenInternetAvailable.Text = "Only accept when Internet is available"
        RbtOpmodeOnlyWhenInternetAvailable.UseVisualStyleBackColor = True
        '
        '   grbPacketParameters
        '
        grbPacketParameters.Controls.Add(CmbPacketLength)
        grbPacketParameters.Controls.Add(NudMaxRetries)
        grbPacketParameters.Controls.Add(Label19)
        grbPacketParameters.Controls.Add(NudMaxStreams)
        grbPacketParameters.Controls.Add(NudMaxFrames)
        grbPacketParameters.Controls.Add(LblMaxStreams)
        grbPacketParameters.Controls.Add(Label22)
        grbPacketParameters.Controls.Add(Label21)
        grbPacketParameters.Location = New System.Drawing.Point(384, 205)
        grbPacketParameters.Name = "grbPacketParameters"
        grbPacketParameters.Size = New System.Drawing.Size(248, 153)
        grbPacketParameters.TabIndex = 5
        grbPacketParameters.TabStop = False
        grbPacketParameters.Text = "Packet Settings"
        '
        '   CmbPacketLength
        '
        CmbPacketLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbPacketLength.FormattingEnabled = True
        CmbPacketLength.Location = New System.Drawing.Point(139, 17)
        CmbPacketLength.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbPacketLength.Name = "CmbPacketLength"
        CmbPacketLength.Size = New System.Drawing.Size(47, 21)
        CmbPacketLength.TabIndex = 1
        '
        '   NudMaxRetries
        '
        NudMaxRetries.Location = New System.Drawing.Point(140, 88)
        NudMaxRetries.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        NudMaxRetries.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        NudMaxRetries.Name = "NudMaxRetries"
        NudMaxRetries.ReadOnly = True
        NudMaxRetries.Size = New System.Drawing.Size(46, 20)
        NudMaxRetries.TabIndex = 5
        NudMaxRetries.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        '   Label19
        '
        Label19.AutoSize = True
        Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label19.Location = New System.Drawing.Point(16, 90)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(63, 13)
        Label19.TabIndex = 4
        Label19.Text = "Max Retries"
        '
        '   NudMaxStreams
        '
        NudMaxStreams.Location = New System.Drawing.Point(139, 125)
        NudMaxStreams.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        NudMaxStreams.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NudMaxStreams.Name = "NudMaxStreams"
        NudMaxStreams.ReadOnly = True
        NudMaxStreams.Size = New System.Drawing.Size(46, 20)
        NudMaxStreams.TabIndex = 7
        NudMaxStreams.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        '   NudMaxFrames
        '
        NudMaxFrames.Location = New System.Drawing.Point(140, 54)
        NudMaxFrames.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        NudMaxFrames.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NudMaxFrames.Name = "NudMaxFrames"
        NudMaxFrames.ReadOnly = True
        NudMaxFrames.Size = New System.Drawing.Size(46, 20)
        NudMaxFrames.TabIndex = 3
        NudMaxFrames.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        '   LblMaxStreams
        '
        LblMaxStreams.AutoSize = True
        LblMaxStreams.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblMaxStreams.Location = New System.Drawing.Point(16, 127)
        LblMaxStreams.Name = "LblMaxStreams"
        LblMaxStreams.Size = New System.Drawing.Size(68, 13)
        LblMaxStreams.TabIndex = 6
        LblMaxStreams.Text = "Max Streams"
        '
        '   Label22
        '
        Label22.AutoSize = True
        Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label22.Location = New System.Drawing.Point(16, 56)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(67, 13)
        Label22.TabIndex = 2
        Label22.Text = "Max Frames:"
        '
        '   Label21
        '
        Label21.AutoSize = True
        Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label21.Location = New System.Drawing.Point(16, 20)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(77, 13)
        Label21.TabIndex = 0
        Label21.Text = "Packet Length"
        '
        '   GrbSelectProfile
        '
        GrbSelectProfile.Controls.Add(CmbProfiles)
        GrbSelectProfile.Controls.Add(BtnDeleteProfile)
        GrbSelectProfile.Controls.Add(lblProfile)
        GrbSelectProfile.Location = New System.Drawing.Point(8, 38)
        GrbSelectProfile.Name = "GrbSelectProfile"
        GrbSelectProfile.Size = New System.Drawing.Size(359, 59)
        GrbSelectProfile.TabIndex = 0
        GrbSelectProfile.TabStop = False
        GrbSelectProfile.Text = "Selecteer Profiel"
        '
        '   CmbProfiles
        '
        CmbProfiles.FormattingEnabled = True
        CmbProfiles.Location = New System.Drawing.Point(77, 19)
        CmbProfiles.Name = "CmbProfiles"
        CmbProfiles.Size = New System.Drawing.Size(134, 21)
        CmbProfiles.TabIndex = 1
        '
        '   BtnDeleteProfile
        '
        BtnDeleteProfile.Location = New System.Drawing.Point(232, 16)
        BtnDeleteProfile.Name = "BtnDeleteProfile"
        BtnDeleteProfile.Size = New System.Drawing.Size(121, 25)
        BtnDeleteProfile.TabIndex = 2
        BtnDeleteProfile.Text = "Del"
        BtnDeleteProfile.UseVisualStyleBackColor = True
        '
        '   lblProfile
        '
        lblProfile.AutoSize = True
        lblProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblProfile.Location = New System.Drawing.Point(17, 22)
        lblProfile.Name = "lblProfile"
        lblProfile.Size = New System.Drawing.Size(47, 13)
        lblProfile.TabIndex = 0
        lblProfile.Text = "Profiel:"
        '
        '   GrbPasswordCodes
        '
        GrbPasswordCodes.Controls.Add(CkbShowPasswords)
        GrbPasswordCodes.Controls.Add(TxtWinlinkPW)
        GrbPasswordCodes.Controls.Add(Label20)
        GrbPasswordCodes.Location = New System.Drawing.Point(8, 300)
        GrbPasswordCodes.Name = "GrbPasswordCodes"
        GrbPasswordCodes.Size = New System.Drawing.Size(359, 64)
        GrbPasswordCodes.TabIndex = 2
        GrbPasswordCodes.TabStop = False
        GrbPasswordCodes.Text = "Passwords / Codes"
        '
        '   CkbShowPasswords
        '
        CkbShowPasswords.AutoSize = True
        CkbShowPasswords.Location = New System.Drawing.Point(128, 40)
        CkbShowPasswords.Name = "CkbShowPasswords"
        CkbShowPasswords.Size = New System.Drawing.Size(102, 17)
        CkbShowPasswords.TabIndex = 2
        CkbShowPasswords.Text = "Show Password"
        CkbShowPasswords.UseVisualStyleBackColor = True
        '
        '   TxtWinlinkPW
        '
        TxtWinlinkPW.Location = New System.Drawing.Point(128, 17)
        TxtWinlinkPW.Name = "TxtWinlinkPW"
        TxtWinlinkPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        TxtWinlinkPW.Size = New System.Drawing.Size(136, 20)
        TxtWinlinkPW.TabIndex = 1
        '
        '   Label20
        '
        Label20.AutoSize = True
        Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label20.Location = New System.Drawing.Point(16, 19)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(90, 13)
        Label20.TabIndex = 0
        Label20.Text = "Winlink password"
        '
        '   LblTabStationInfo
        '
        LblTabStationInfo.BackColor = System.Drawing.Color.PaleGoldenrod
        LblTabStationInfo.Location = New System.Drawing.Point(0, 0)
        LblTabStationInfo.Margin = New System.Windows.Forms.Padding(0)
        LblTabStationInfo.Name = "LblTabStationInfo"
        LblTabStationInfo.Size = New System.Drawing.Size(628, 36)
        LblTabStationInfo.TabIndex = 1
        LblTabStationInfo.Text = "Vul hier de stationsgegevens in. Wilt U een nieuwe profiel maken? tik de nieuwe p" & "rofielnaam in en druk vervolgens op 'New'"
        '
        '   GrbUserLocation
        '
        GrbUserLocation.Controls.Add(LblRMSFrequencyUnit)
        GrbUserLocation.Controls.Add(TxbSingleRMSFrequency)
        GrbUserLocation.Controls.Add(LblRMSFrequency)
        GrbUserLocation.Controls.Add(BtnGetAPRSISPosition)
        GrbUserLocation.Controls.Add(Label4)
        GrbUserLocation.Controls.Add(Label12)
        GrbUserLocation.Controls.Add(TxtLattitude)
        GrbUserLocation.Controls.Add(TxtLongitude)
        GrbUserLocation.Controls.Add(TxbSingleTeam)
        GrbUserLocation.Controls.Add(lblTeam)
        GrbUserLocation.Controls.Add(TxtCallsign)
        GrbUserLocation.Controls.Add(lblCallsign)
        GrbUserLocation.Controls.Add(TxtLocator)
        GrbUserLocation.Controls.Add(TxbSingleLocation)
        GrbUserLocation.Controls.Add(LblLocation)
        GrbUserLocation.Controls.Add(lblLocator)
        GrbUserLocation.Location = New System.Drawing.Point(8, 103)
        GrbUserLocation.Name = "GrbUserLocation"
        GrbUserLocation.Size = New System.Drawing.Size(359, 191)
        GrbUserLocation.TabIndex = 1
        GrbUserLocation.TabStop = False
        GrbUserLocation.Text = "User/Locatie info"
        '
        '   LblRMSFrequencyUnit
        '
        LblRMSFrequencyUnit.AutoSize = True
        LblRMSFrequencyUnit.Location = New System.Drawing.Point(212, 160)
        LblRMSFrequencyUnit.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblRMSFrequencyUnit.Name = "LblRMSFrequencyUnit"
        LblRMSFrequencyUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblRMSFrequencyUnit.Size = New System.Drawing.Size(29, 13)
        LblRMSFrequencyUnit.TabIndex = 15
        LblRMSFrequencyUnit.Text = "MHz"
        '
        '   TxbSingleRMSFrequency
        '
        TxbSingleRMSFrequency.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllSystemSources
        TxbSingleRMSFrequency.Location = New System.Drawing.Point(128, 158)
        TxbSingleRMSFrequency.Name = "TxbSingleRMSFrequency"
        TxbSingleRMSFrequency.Size = New System.Drawing.Size(74, 20)
        TxbSingleRMSFrequency.TabIndex = 14
        '
        '   LblRMSFrequency
        '
        LblRMSFrequency.AutoSize = True
        LblRMSFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblRMSFrequency.Location = New System.Drawing.Point(17, 160)
        LblRMSFrequency.Name = "LblRMSFrequency"
        LblRMSFrequency.Size = New System.Drawing.Size(84, 13)
        LblRMSFrequency.TabIndex = 13
        LblRMSFrequency.Text = "RMS Frequency"
        '
        '   BtnGetAPRSISPosition
        '
        BtnGetAPRSISPosition.Location = New System.Drawing.Point(214, 57)
        BtnGetAPRSISPosition.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        BtnGetAPRSISPosition.Name = "BtnGetAPRSISPosition"
        BtnGetAPRSISPosition.Size = New System.Drawing.Size(137, 40)
        BtnGetAPRSISPosition.TabIndex = 8
        BtnGetAPRSISPosition.Text = "Get APRSIS Position"
        BtnGetAPRSISPosition.UseVisualStyleBackColor = True
        '
        '   Label4
        '
        Label4.AutoSize = True
        Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.Location = New System.Drawing.Point(50, 57)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(45, 13)
        Label4.TabIndex = 4
        Label4.Text = "Latitude"
        '
        '   Label12
        '
        Label12.AutoSize = True
        Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label12.Location = New System.Drawing.Point(50, 75)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(54, 13)
        Label12.TabIndex = 6
        Label12.Text = "Longitude"
        '
        '   TxtLattitude
        '
        TxtLattitude.Location = New System.Drawing.Point(128, 57)
        TxtLattitude.Name = "TxtLattitude"
        TxtLattitude.Size = New System.Drawing.Size(74, 20)
        TxtLattitude.TabIndex = 5
        '
        '   TxtLongitude
        '
        TxtLongitude.Location = New System.Drawing.Point(128, 78)
        TxtLongitude.MaxLength = 8
        TxtLongitude.Name = "TxtLongitude"
        TxtLongitude.Size = New System.Drawing.Size(74, 20)
        TxtLongitude.TabIndex = 7
        '
        '   TxbSingleTeam
        '
        TxbSingleTeam.Location = New System.Drawing.Point(128, 127)
        TxbSingleTeam.Name = "TxbSingleTeam"
        TxbSingleTeam.Size = New System.Drawing.Size(136, 20)
        TxbSingleTeam.TabIndex = 12
        '
        '   lblTeam
        '
        lblTeam.AutoSize = True
        lblTeam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTeam.Location = New System.Drawing.Point(17, 134)
        lblTeam.Name = "lblTeam"
        lblTeam.Size = New System.Drawing.Size(34, 13)
        lblTeam.TabIndex = 11
        lblTeam.Text = "Team"
        '
        '   TxtCallsign
        '
        TxtCallsign.Location = New System.Drawing.Point(128, 14)
        TxtCallsign.Name = "TxtCallsign"
        TxtCallsign.Size = New System.Drawing.Size(119, 20)
        TxtCallsign.TabIndex = 1
        '
        '   lblCallsign
        '
        lblCallsign.AutoSize = True
        lblCallsign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCallsign.Location = New System.Drawing.Point(16, 17)
        lblCallsign.Name = "lblCallsign"
        lblCallsign.Size = New System.Drawing.Size(43, 13)
        lblCallsign.TabIndex = 0
        lblCallsign.Text = "Callsign"
        '
        '   TxtLocator
        '
        TxtLocator.Location = New System.Drawing.Point(128, 35)
        TxtLocator.MaxLength = 10
        TxtLocator.Name = "TxtLocator"
        TxtLocator.Size = New System.Drawing.Size(119, 20)
        TxtLocator.TabIndex = 3
        '
        '   TxbSingleLocation
        '
        TxbSingleLocation.AccessibleDescription = "beschrijving van deze textbox"
        TxbSingleLocation.AccessibleName = ""
        TxbSingleLocation.Location = New System.Drawing.Point(128, 104)
        TxbSingleLocation.Name = "TxbSingleLocation"
        TxbSingleLocation.Size = New System.Drawing.Size(136, 20)
        TxbSingleLocation.TabIndex = 10
        '
        '   LblLocation
        '
        LblLocation.Anchor = System.Windows.Forms.AnchorStyles.None
        LblLocation.AutoSize = True
        LblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblLocation.Location = New System.Drawing.Point(16, 107)
        LblLocation.Name = "LblLocation"
        LblLocation.Size = New System.Drawing.Size(76, 13)
        LblLocation.TabIndex = 9
        LblLocation.Text = "Location (city):"
        LblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '   lblLocator
        '
        lblLocator.AutoSize = True
        lblLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblLocator.Location = New System.Drawing.Point(16, 38)
        lblLocator.Name = "lblLocator"
        lblLocator.Size = New System.Drawing.Size(69, 13)
        lblLocator.TabIndex = 2
        lblLocator.Text = "Locator (MH)"
        '
        '   Tab_WELDEDEX_Packet
        '
        Tab_WELDEDEX_Packet.Controls.Add(LblWELDEDEX_TNC_TCPPort)
        Tab_WELDEDEX_Packet.Controls.Add(CmbWELDEDEX_LocalIPaddresses)
        Tab_WELDEDEX_Packet.Controls.Add(RdbSingleWELDEDEX_TNCViaTcp)
        Tab_WELDEDEX_Packet.Controls.Add(LblTabWELDEDEXPacketInfo)
        Tab_WELDEDEX_Packet.Controls.Add(ChbWELDEDEX_AllowRemoteAcces)
        Tab_WELDEDEX_Packet.Controls.Add(CmbWELDEDEX_TNCType)
        Tab_WELDEDEX_Packet.Controls.Add(LblWELDEDEX_LocalHost)
        Tab_WELDEDEX_Packet.Controls.Add(Label14)
        Tab_WELDEDEX_Packet.Controls.Add(LblWELDEDEX_TNC_TCPHost)
        Tab_WELDEDEX_Packet.Controls.Add(RdbWELDEDEX_TNCviaCom)
        Tab_WELDEDEX_Packet.Controls.Add(TxtWELDEDEX_TNC_TCPHost)
        Tab_WELDEDEX_Packet.Controls.Add(CmbPH3JTNCSerialPort)
        Tab_WELDEDEX_Packet.Controls.Add(TxtWELDEDEX_TNC_TCPPort)
        Tab_WELDEDEX_Packet.Controls.Add(LblWELDEDEX_TNC_Comport)
        Tab_WELDEDEX_Packet.Controls.Add(Lbl_WELDEDEX_TNC_Port)
        Tab_WELDEDEX_Packet.Controls.Add(CmbOBVIFEN_TNCPortNumber)
        Tab_WELDEDEX_Packet.Controls.Add(CmbPH3JTNCSerialBaud)
        Tab_WELDEDEX_Packet.Controls.Add(LblWELDEDEX_TNC_Baudrate)
        Tab_WELDEDEX_Packet.Controls.Add(BtnWELDEDEX_RefreshSerialport)
        Tab_WELDEDEX_Packet.Location = New System.Drawing.Point(4, 22)
        Tab_WELDEDEX_Packet.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Tab_WELDEDEX_Packet.Name = "Tab_WELDEDEX_Packet"
        Tab_WELDEDEX_Packet.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Tab_WELDEDEX_Packet.Size = New System.Drawing.Size(648, 492)
        Tab_WELDEDEX_Packet.TabIndex = 5
        Tab_WELDEDEX_Packet.Text = "WELDEDEX Packet"
        Tab_WELDEDEX_Packet.UseVisualStyleBackColor = True
        '
        '   LblWELDEDEX_TNC_TCPPort
        '
        LblWELDEDEX_TNC_TCPPort.AutoSize = True
        LblWELDEDEX_TNC_TCPPort.Location = New System.Drawing.Point(53, 294)
        LblWELDEDEX_TNC_TCPPort.Name = "LblWELDEDEX_TNC_TCPPort"
        LblWELDEDEX_TNC_TCPPort.Size = New System.Drawing.Size(75, 13)
        LblWELDEDEX_TNC_TCPPort.TabIndex = 14
        LblWELDEDEX_TNC_TCPPort.Text = "TNC TCP Port"
        '
        '   CmbWELDEDEX_LocalIPaddresses
        '
        CmbWELDEDEX_LocalIPaddresses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbWELDEDEX_LocalIPaddresses.FormattingEnabled = True
        CmbWELDEDEX_LocalIPaddresses.Location = New System.Drawing.Point(140, 361)
        CmbWELDEDEX_LocalIPaddresses.Name = "CmbWELDEDEX_LocalIPaddresses"
        CmbWELDEDEX_LocalIPaddresses.Size = New System.Drawing.Size(105, 21)
        CmbWELDEDEX_LocalIPaddresses.TabIndex = 18
        '
        '   RdbSingleWELDEDEX_TNCViaTcp
        '
        RdbSingleWELDEDEX_TNCViaTcp.AutoSize = True
        RdbSingleWELDEDEX_TNCViaTcp.Location = New System.Drawing.Point(16, 247)
        RdbSingleWELDEDEX_TNCViaTcp.Name = "RdbSingleWELDEDEX_TNCViaTcp"
        RdbSingleWELDEDEX_TNCViaTcp.Size = New System.Drawing.Size(159, 17)
        RdbSingleWELDEDEX_TNCViaTcp.TabIndex = 6
        RdbSingleWELDEDEX_TNCViaTcp.TabStop = True
        RdbSingleWELDEDEX_TNCViaTcp.Text = "TNC connected via network"
        RdbSingleWELDEDEX_TNCViaTcp.UseVisualStyleBackColor = True
        '
        '   LblTabWELDEDEXPacketInfo
        '
        LblTabWELDEDEXPacketInfo.BackColor = System.Drawing.Color.PaleGoldenrod
        LblTabWELDEDEXPacketInfo.Location = New System.Drawing.Point(5, 1)
        LblTabWELDEDEXPacketInfo.Name = "LblTabWELDEDEXPacketInfo"
        LblTabWELDEDEXPacketInfo.Size = New System.Drawing.Size(615, 36)
        LblTabWELDEDEXPacketInfo.TabIndex = 0
        LblTabWELDEDEXPacketInfo.Text = "packet parameters"
        '
        '   ChbWELDEDEX_AllowRemoteAcces
        '
        ChbWELDEDEX_AllowRemoteAcces.AutoSize = True
        ChbWELDEDEX_AllowRemoteAcces.Location = New System.Drawing.Point(17, 340)
        ChbWELDEDEX_AllowRemoteAcces.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        ChbWELDEDEX_AllowRemoteAcces.Name = "ChbWELDEDEX_AllowRemoteAcces"
        ChbWELDEDEX_AllowRemoteAcces.Size = New System.Drawing.Size(123, 17)
        ChbWELDEDEX_AllowRemoteAcces.TabIndex = 16
        ChbWELDEDEX_AllowRemoteAcces.Text = "Allow remote access"
        ChbWELDEDEX_AllowRemoteAcces.UseVisualStyleBackColor = True
        '
        '   CmbWELDEDEX_TNCType
        '
        CmbWELDEDEX_TNCType.AllowDrop = True
        CmbWELDEDEX_TNCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbWELDEDEX_TNCType.FormattingEnabled = True
        CmbWELDEDEX_TNCType.Location = New System.Drawing.Point(103, 59)
        CmbWELDEDEX_TNCType.Name = "CmbWELDEDEX_TNCType"
        CmbWELDEDEX_TNCType.Size = New System.Drawing.Size(196, 21)
        CmbWELDEDEX_TNCType.TabIndex = 2
        '
        '   LblWELDEDEX_LocalHost
        '
        LblWELDEDEX_LocalHost.AutoSize = True
        LblWELDEDEX_LocalHost.Location = New System.Drawing.Point(53, 366)
        LblWELDEDEX_LocalHost.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblWELDEDEX_LocalHost.Name = "LblWELDEDEX_LocalHost"
        LblWELDEDEX_LocalHost.Size = New System.Drawing.Size(57, 13)
        LblWELDEDEX_LocalHost.TabIndex = 17
        LblWELDEDEX_LocalHost.Text = "IP address"
        '
        '   Label14
        '
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(15, 61)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(56, 13)
        Label14.TabIndex = 1
        Label14.Text = "TNC Type"
        '
        '   LblWELDEDEX_TNC_TCPHost
        '
        LblWELDEDEX_TNC_TCPHost.AutoSize = True
        LblWELDEDEX_TNC_TCPHost.Location = New System.Drawing.Point(53, 270)
        LblWELDEDEX_TNC_TCPHost.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblWELDEDEX_TNC_TCPHost.Name = "LblWELDEDEX_TNC_TCPHost"
        LblWELDEDEX_TNC_TCPHost.Size = New System.Drawing.Size(78, 13)
        LblWELDEDEX_TNC_TCPHost.TabIndex = 12
        LblWELDEDEX_TNC_TCPHost.Text = "TNC TCP Host"
        '
        '   RdbWELDEDEX_TNCviaCom
        '
        RdbWELDEDEX_TNCviaCom.AutoSize = True
        RdbWELDEDEX_TNCviaCom.Location = New System.Drawing.Point(17, 135)
        RdbWELDEDEX_TNCviaCom.Name = "RdbWELDEDEX_TNCviaCom"
        RdbWELDEDEX_TNCviaCom.Size = New System.Drawing.Size(160, 17)
        RdbWELDEDEX_TNCviaCom.TabIndex = 5
        RdbWELDEDEX_TNCviaCom.TabStop = True
        RdbWELDEDEX_TNCviaCom.Text = "TNC connected via Comport"
        RdbWELDEDEX_TNCviaCom.UseVisualStyleBackColor = True
        '
        '   TxtWELDEDEX_TNC_TCPHost
        '
        TxtWELDEDEX_TNC_TCPHost.Location = New System.Drawing.Point(140, 267)
        TxtWELDEDEX_TNC_TCPHost.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        TxtWELDEDEX_TNC_TCPHost.Name = "TxtWELDEDEX_TNC_TCPHost"
        TxtWELDEDEX_TNC_TCPHost.Size = New System.Drawing.Size(135, 20)
        TxtWELDEDEX_TNC_TCPHost.TabIndex = 13
        '
        '   CmbPH3JTNCSerialPort
        '
        CmbPH3JTNCSerialPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbPH3JTNCSerialPort.FormattingEnabled = True
        CmbPH3JTNCSerialPort.Location = New System.Drawing.Point(140, 154)
        CmbPH3JTNCSerialPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbPH3JTNCSerialPort.Name = "CmbPH3JTNCSerialPort"
        CmbPH3JTNCSerialPort.Size = New System.Drawing.Size(184, 21)
        CmbPH3JTNCSerialPort.TabIndex = 8
        '
        '   TxtWELDEDEX_TNC_TCPPort
        '
        TxtWELDEDEX_TNC_TCPPort.Location = New System.Drawing.Point(140, 292)
        TxtWELDEDEX_TNC_TCPPort.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        TxtWELDEDEX_TNC_TCPPort.Name = "TxtWELDEDEX_TNC_TCPPort"
        TxtWELDEDEX_TNC_TCPPort.Size = New System.Drawing.Size(71, 20)
        TxtWELDEDEX_TNC_TCPPort.TabIndex = 15
        '
        '   LblWELDEDEX_TNC_Comport
        '
        LblWELDEDEX_TNC_Comport.AutoSize = True
        LblWELDEDEX_TNC_Comport.Location = New System.Drawing.Point(66, 156)
        LblWELDEDEX_TNC_Comport.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblWELDEDEX_TNC_Comport.Name = "LblWELDEDEX_TNC_Comport"
        LblWELDEDEX_TNC_Comport.Size = New System.Drawing.Size(46, 13)
        LblWELDEDEX_TNC_Comport.TabIndex = 7
        LblWELDEDEX_TNC_Comport.Text = "Comport"
        '
        '   Lbl_WELDEDEX_TNC_Port
        '
        Lbl_WELDEDEX_TNC_Port.AutoSize = True
        Lbl_WELDEDEX_TNC_Port.Location = New System.Drawing.Point(14, 97)
        Lbl_WELDEDEX_TNC_Port.Name = "Lbl_WELDEDEX_TNC_Port"
        Lbl_WELDEDEX_TNC_Port.Size = New System.Drawing.Size(78, 13)
        Lbl_WELDEDEX_TNC_Port.TabIndex = 3
        Lbl_WELDEDEX_TNC_Port.Text = "TNC KISS Port"
        '
        '   CmbOBVIFEN_TNCPortNumber
        '
        CmbOBVIFEN_TNCPortNumber.AllowDrop = True
        CmbOBVIFEN_TNCPortNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbOBVIFEN_TNCPortNumber.FormattingEnabled = True
        CmbOBVIFEN_TNCPortNumber.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        CmbOBVIFEN_TNCPortNumber.Location = New System.Drawing.Point(102, 95)
        CmbOBVIFEN_TNCPortNumber.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbOBVIFEN_TNCPortNumber.Name = "CmbOBVIFEN_TNCPortNumber"
        CmbOBVIFEN_TNCPortNumber.Size = New System.Drawing.Size(45, 21)
        CmbOBVIFEN_TNCPortNumber.TabIndex = 4
        '
        '   CmbPH3JTNCSerialBaud
        '
        CmbPH3JTNCSerialBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbPH3JTNCSerialBaud.FormattingEnabled = True
        CmbPH3JTNCSerialBaud.Location = New System.Drawing.Point(140, 180)
        CmbPH3JTNCSerialBaud.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        CmbPH3JTNCSerialBaud.Name = "CmbPH3JTNCSerialBaud"
        CmbPH3JTNCSerialBaud.Size = New System.Drawing.Size(71, 21)
        CmbPH3JTNCSerialBaud.TabIndex = 11
        '
        '   LblWELDEDEX_TNC_Baudrate
        '
        LblWELDEDEX_TNC_Baudrate.AutoSize = True
        LblWELDEDEX_TNC_Baudrate.Location = New System.Drawing.Point(62, 183)
        LblWELDEDEX_TNC_Baudrate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblWELDEDEX_TNC_Baudrate.Name = "LblWELDEDEX_TNC_Baudrate"
        LblWELDEDEX_TNC_Baudrate.Size = New System.Drawing.Size(50, 13)
        LblWELDEDEX_TNC_Baudrate.TabIndex = 10
        LblWELDEDEX_TNC_Baudrate.Text = "Baudrate"
        '
        '   BtnWELDEDEX_RefreshSerialport
        '
        BtnWELDEDEX_RefreshSerialport.Location = New System.Drawing.Point(340, 152)
        BtnWELDEDEX_RefreshSerialport.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        BtnWELDEDEX_RefreshSerialport.Name = "BtnWELDEDEX_RefreshSerialport"
        BtnWELDEDEX_RefreshSerialport.Size = New System.Drawing.Size(68, 21)
        BtnWELDEDEX_RefreshSerialport.TabIndex = 9
        BtnWELDEDEX_RefreshSerialport.Text = "Refresh"
        BtnWELDEDEX_RefreshSerialport.UseVisualStyleBackColor = True
        '
        '   Tab_StationInfoDualRMS
        '
        Tab_StationInfoDualRMS.Controls.Add(GrbStationInfo_AllowAccess)
        Tab_StationInfoDualRMS.Controls.Add(GrbStationInfo_RMSRelay)
        Tab_StationInfoDualRMS.Controls.Add(LblTabStationInfoDualRMS)
        Tab_StationInfoDualRMS.Controls.Add(GrbStationInfo_UserLocation)
        Tab_StationInfoDualRMS.Location = New System.Drawing.Point(4, 22)
        Tab_StationInfoDualRMS.Name = "Tab_StationInfoDualRMS"
        Tab_StationInfoDualRMS.Size = New System.Drawing.Size(648, 492)
        Tab_StationInfoDualRMS.TabIndex = 8
        Tab_StationInfoDualRMS.Text = "Station Info Dual RMS"
        Tab_StationInfoDualRMS.UseVisualStyleBackColor = True
        '
        '   GrbStationInfo_AllowAccess
        '
        GrbStationInfo_AllowAccess.Controls.Add(CmbLocalIPAddress)
        GrbStationInfo_AllowAccess.Controls.Add(LblLocalIPAddress)
        GrbStationInfo_AllowAccess.Controls.Add(ChbAllowRemoteAccess)
        GrbStationInfo_AllowAccess.Location = New System.Drawing.Point(389, 48)
        GrbStationInfo_AllowAccess.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GrbStationInfo_AllowAccess.Name = "GrbStationInfo_AllowAccess"
        GrbStationInfo_AllowAccess.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        GrbStationInfo_AllowAccess.Size = New System.Drawing.Size(240, 169)
        GrbStationInfo_AllowAccess.TabIndex = 3
        GrbStationInfo_AllowAccess.TabStop = False
        GrbStationInfo_AllowAccess.Text = "Allow remote access to pktagent(s)"
        '
        '   CmbLocalIPAddress
        '
        CmbLocalIPAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CmbLocalIPAddress.FormattingEnabled = True
        CmbLocalIPAddress.Location = New System.Drawing.Point(80, 62)
        CmbLocalIPAddress.Name = "CmbLocalIPAddress"
        CmbLocalIPAddress.Size = New System.Drawing.Size(105, 21)
        CmbLocalIPAddress.TabIndex = 2
        '
        '   LblLocalIPAddress
        '
        LblLocalIPAddress.AutoSize = True
        LblLocalIPAddress.Location = New System.Drawing.Point(15, 64)
        LblLocalIPAddress.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        LblLocalIPAddress.Name = "LblLocalIPAddress"
        LblLocalIPAddress.Size = New System.Drawing.Size(57, 13)
        LblLocalIPAddress.TabIndex = 1
        LblLocalIPAddress.Text = "IP address"
        '
        '   ChbAllowRemoteAccess
        '
        ChbAllowRemoteAccess.AutoSize = True
        ChbAllowRemoteAccess.Location = New System.Drawing.Point(17, 27)
        ChbAllowRemoteAccess.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        ChbAllowRemoteAccess.Name = "ChbAllowRemoteAccess"
        ChbAllowRemoteAccess.Size = New System.Drawing.Size(123, 17)
        ChbAllowRemoteAccess.TabIndex = 0
        ChbAllowRemoteAccess.Text = "Allow remote access"
        ChbAllowRemoteAccess.UseVisualStyleBackColor = True
        '
        '   GrbStationInfo_RMSRelay
        '
        GrbStationInfo_RMSRelay.Controls.Add(RdbRMSRelayRadioForwardingNoCMS)
        GrbStationInfo_RMSRelay.Controls.Add(RdbRMSRelayHoldForInternetStoreMessages)
        GrbStationInfo_RMSRelay.Controls.Add(RdbRMSRelayRadioOnlyLocalMessageHub)
        GrbStationInfo_RMSRelay.Controls.Add(RdbRMSRelayOnlyAcceptWhenInternetAvailable)
        GrbStationInfo_RMSRelay.Location = New System.Drawing.Point(24, 237)
        GrbStationInfo_RMSRelay.Name = "GrbStationInfo_RMSRelay"
        GrbStationInfo_RMSRelay.Size = New System.Drawing.Size(248, 111)
        GrbStationInfo_RMSRelay.TabIndex = 2
        GrbStationInfo_RMSRelay.TabStop = False
        GrbStationInfo_RMSRelay.Text = "RMS Relay Operating Mode"
        '
        '   RdbRMSRelayRadioForwardingNoCMS
        '
        RdbRMSRelayRadioForwardingNoCMS.AutoSize = True
        RdbRMSRelayRadioForwardingNoCMS.Location = New System.Drawing.Point(15, 62)
        RdbRMSRelayRadioForwardingNoCMS.Name = "RdbRMSRelayRadioForwardingNoCMS"
        RdbRMSRelayRadioForwardingNoCMS.Size = New System.Drawing.Size(229, 17)
        RdbRMSRelayRadioForwardingNoCMS.TabIndex = 2
        RdbRMSRelayRadioForwardingNoCMS.TabStop = True
        RdbRMSRelayRadioForwardingNoCMS.Text = "Only radio forwarding connections, no CMS"
        RdbRMSRelayRadioForwardingNoCMS.UseVisualStyleBackColor = True
        '
        '   RdbRMSRelayHoldForInternetStoreMessages
        '
        RdbRMSRelayHoldForInternetStoreMessages.AutoSize = True
        RdbRMSRelayHoldForInternetStoreMessages.Location = New System.Drawing.Point(15, 16)
        RdbRMSRelayHoldForInternetStoreMessages.Name = "RdbRMSRelayHoldForInternetStoreMessages"
        RdbRMSRelayHoldForInternetStoreMessages.Size = New System.Drawing.Size(180, 17)
        RdbRMSRelayHoldForInternetStoreMessages.TabIndex = 0
        RdbRMSRelayHoldForInternetStoreMessages.TabStop = True
        RdbRMSRelayHoldForInternetStoreMessages.Text = "Hold for Internet, store messages"
        RdbRMSRelayHoldForInternetStoreMessages.UseVisualStyleBackColor = True
        '
        '   RdbRMSRelayRadioOnlyLocalMessageHub
        '
        RdbRMSRelayRadioOnlyLocalMessageHub.AutoSize = True
        RdbRMSRelayRadioOnlyLocalMessageHub.Location = New System.Drawing.Point(15, 84)
        RdbRMSRelayRadioOnlyLocalMessageHub.Name = "RdbRMSRelayRadioOnlyLocalMessageHub"
        RdbRMSRelayRadioOnlyLocalMessageHub.Size = New System.Drawing.Size(171, 17)
        RdbRMSRelayRadioOnlyLocalMessageHub.TabIndex = 3
        RdbRMSRelayRadioOnlyLocalMessageHub.TabStop = True
        RdbRMSRelayRadioOnlyLocalMessageHub.Text = "Radio Only, local message hub"
        RdbRMSRelayRadioOnlyLocalMessageHub.UseVisualStyleBackColor = True
        '
        '   RdbRMSRelayOnlyAcceptWhenInternetAvailable
        '
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.AutoSize = True
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.Location = New System.Drawing.Point(15, 38)
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.Name = "RdbRMSRelayOnlyAcceptWhenInternetAvailable"
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.Size = New System.Drawing.Size(205, 17)
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.TabIndex = 1
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.TabStop = True
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.Text = "Only accept when Internet is available"
        RdbRMSRelayOnlyAcceptWhenInternetAvailable.UseVisualStyleBackColor = True
        '
        '   LblTabStationInfoDualRMS
        '
        LblTabStationInfoDualRMS.BackColor = System.Drawing.Color.PaleGoldenrod
        LblTabStationInfoDualRMS.Location = New System.Drawing.Point(0, 0)
        LblTabStationInfoDualRMS.Margin = New System.Windows.Forms.Padding(0)
        LblTabStationInfoDualRMS.Name = "LblTabStationInfoDualRMS"
        LblTabStationInfoDualRMS.Size = New System.Drawing.Size(648, 36)
        LblTabStationInfoDualRMS.TabIndex = 0
        LblTabStationInfoDualRMS.Text = "Vul hier de stationsgegevens in"
        '
        '   GrbStationInfo_UserLocation
        '
        GrbStationInfo_UserLocation.Controls.Add(BtnLocGetAPRSISPosition)
        GrbStationInfo_UserLocation.Controls.Add(Label2)
        GrbStationInfo_UserLocation.Controls.Add(Label17)
        GrbStationInfo_UserLocation.Controls.Add(TxbLocLatitude)
        GrbStationInfo_UserLocation.Controls.Add(TxbLocLongitude)
        GrbStationInfo_UserLocation.Controls.Add(TxbDualTeam)
        GrbStationInfo_UserLocation.Controls.Add(Label23)
        GrbStationInfo_UserLocation.Controls.Add(TxbLocMHLocator)
        GrbStationInfo_UserLocation.Controls.Add(TxbDualLocation)
        GrbStationInfo_UserLocation.Controls.Add(LblStationInfo_Location)
        GrbStationInfo_UserLocation.Controls.Add(Label51)
        GrbStationInfo_UserLocation.Location = New System.Drawing.Point(25, 48)
        GrbStationInfo_UserLocation.Name = "GrbStationInfo_UserLocation"
        GrbStationInfo_UserLocation.Size = New System.Drawing.Size(359, 170)
        GrbStationInfo_UserLocation.TabIndex = 1
        GrbStationInfo_UserLocation.TabStop = False
        GrbStationInfo_UserLocation.Text = "User/Locatie info"
        '
        '   BtnLocGetAPRSISPosition
        '
        BtnLocGetAPRSISPosition.Location = New System.Drawing.Point(229, 57)
        BtnLocGetAPRSISPosition.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        BtnLocGetAPRSISPosition.Name = "BtnLocGetAPRSISPosition"
        BtnLocGetAPRSISPosition.Size = New System.Drawing.Size(124, 40)
        BtnLocGetAPRSISPosition.TabIndex = 6
        BtnLocGetAPRSISPosition.Text = "Get APRSIS Position"
        BtnLocGetAPRSISPosition.UseVisualStyleBackColor = True
        '
        '   Label2
        '
        Label2.AutoSize = True
        Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.Location = New System.Drawing.Point(38, 61)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(45, 13)
        Label2.TabIndex = 2
        Label2.Text = "Latitude"
        '
        '   Label17
        '
        Label17.AutoSize = True
        Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label17.Location = New System.Drawing.Point(38, 79)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(54, 13)
        Label17.TabIndex = 4
        Label17.Text = "Longitude"
        '
        '   TxbLocLatitude
        '
        TxbLocLatitude.Location = New System.Drawing.Point(128, 57)
        TxbLocLatitude.Name = "TxbLocLatitude"
        TxbLocLatitude.Size = New System.Drawing.Size(74, 20)
        TxbLocLatitude.TabIndex = 3
        '
        '   TxbLocLongitude
        '
        TxbLocLongitude.Location = New System.Drawing.Point(128, 78)
        TxbLocLongitude.MaxLength = 8
    End Sub

End Class
