Option Explicit On

Imports System.IO
Imports System.IO.Path
Imports System.Diagnostics.Process
Imports System.Xml
Imports System.Net
Imports System.Text
Imports System.Threading


Imports DWC.Mod_General
Imports DWC.mod_ComputerInfo

Module WinlinkConfig

    Public Structure PhGdataStruct
        Public PhgPower As Int32
        Public PhgHeight As Int32
        Public PhgGain As Int32
        Public PhgDirection As Int32
    End Structure

    Public Structure SitedataStruct
        Public Organization As String
        Public ShowDualMode As Boolean
        Public BasicMode As String
        Public StartupMode As String
        Public StartAfterReboot As Boolean
        Public DefaultStartAfterReboot As Boolean
        Public Location As String
        Public Team As String
        Public BlnHfForwarding As Boolean
        Public RmsRelayOperatingMode As String
        Public DefaultRMSRelayOperatingMode As String
        Public IpAddress As String
        Public Locator As String
        Public Latitude As Double
        Public Longitude As Double
        Public LocationUseMh As Boolean
        Public Trimode As Boolean
        Public AllowRemoteAcces As Boolean
        Public PA_LocalHost As String
        Public Default_PA_LocalHost As String
        Public UsePH3JBetaVersions As Boolean
        Public UseDWCBeforeStartupScript As Boolean
        Public UseDWCAfterStartupScript As Boolean
        Public UseDWCAfterShutdownScript As Boolean
    End Structure

    Public Structure ProgramPathsStruct
        Public RmsExpress As String
        Public RmsPacket As String
        Public RmsRelay As String
        Public Ph3JPacketAgent As String
        Public Ph3JPacketMonitor As String
        Public Ph3JPacketDigipeater As String
        Public Aprsis32 As String
        Public VARAFM As String
        Public VARAHF As String
        Public VARAChat As String
        Public UZ7HO As String

        Public ExeRmsExpress As String
        Public ExeRmsPacket As String
        Public ExeRmsRelay As String
        Public ExePh3JPacketAgent As String
        Public ExePh3JPacketMonitor As String
        Public ExePh3JPacketDigipeater As String
        Public ExeAprsis32 As String
        Public ExeVARAFM As String
        Public ExeVARAHF As String
        Public ExeVARAChat As String
        Public ExeUZ7HO As String

        Public ProcRmsExpress As String
        Public ProcRmsPacket As String
        Public ProcRmsRelay As String
        Public ProcPh3JPacketAgent As String
        Public ProcPh3JPacketMonitor As String
        Public ProcPh3JPacketDigipeater As String
        Public ProcAprsis32 As String
        Public ProcVARAFM As String
        Public ProcVARAHF As String
        Public ProcVARAChat As String
        Public ProcUZ7HO As String

        Public IniRmsExpress As String
        Public IniRmsPacket As String
        Public IniRmsRelay As String
        Public IniPh3JPacketAgent As String
        Public IniPh3JPacketMonitor As String
        Public IniPh3JPacketDigipeater As String
        Public XmlAprsis32 As String
        Public IniVARAFM As String
        Public IniVARAHF As String
        Public IniVARAChat As String
        Public IniUZ7HO As String

    End Structure

    Public PhgData As PhGdataStruct
    Public Sitedata As SitedataStruct
    Public ProgramPaths As ProgramPathsStruct
    Public StrLogging As String, StrLoggingFile As String, StrProfileList As String,
        StrProfileDefault As String, StrLastProfile As String

    Public ObjIniFile As IniFile


    Public Const CModeAllPrograms = "ALL_PROGRAMS"
    Public Const CModeWinlinkexpress = "WinlinkExpress"
    Public Const CModeWinlinkexpressNoPacket = "WinlinkExpressNoPacket"
    Public Const CModeRmspacket = "RMSPacket"
    Public Const CModeRmsrelay = "RMSRelay"
    Public Const CModeRmsrelayexpress = "RMSRelayExpress"
    Public Const CModeDualRmsVhf = "DUAL_RMS_VHF"
    Public Const CModeDualRmsUhf = "DUAL_RMS_UHF"
    Public Const CModeDualRmsBoth = "DUAL_RMS_BOTH"
    Public Const CBasicmodeWinlinkexpress = "Winlink Express"
    Public Const CBasicmodeNormalRms = "Normal RMS / Relay"
    Public Const CBasicmodeDualRms = "Dual RMS / Relay Trimode"
    Public Const CRMSRelayOpmode_1_OnlyAcceptConnIfInternetUp = "1"
    Public Const CRMSRelayOpmode_2_OnlyRadioForwardingNoCMS = "4"
    Public Const CRMSRelayOpmode_3_RadioOnlyLocalMessageHub = "2"
    Public Const CRMSRelayOpmode_4_HoldForInternetStoreMessages = "3"
    Public Const CRMSRelayOpmode_5_StandAloneNetworkPostOffice = "5"
    Private Const CMaxsignonLength As Int32 = 80 ' Maximum signon length (82 = spec)
    Private Const CMaxRmspacketBeaconLength As Int32 = 1000
    Private Const CMaxPh3JdigiBeaconLength As Int32 = 1000
    Private Const CMaxRmspacketAdditionalinfoLength As Int32 = 100
    Public BlnIniCheck As Boolean = True

    Public Sub SetStartupMode(strStartup As String)
        If Scan_programs_running() Then
            Frm_Main.BtnStartStop.Text = m_Lang.Translate_Text("ITEM0108")
        Else
            Frm_Main.BtnStartStop.Text = m_Lang.Translate_Text("ITEM0110")   ' start
        End If
        Select Case strStartup
            Case CModeWinlinkexpress, CModeWinlinkexpressNoPacket,
                CModeRmspacket
                Frm_Main.GrbExtraPrograms.Enabled = True
                Frm_Main.ChbEnableTrimode.Visible = False
            Case CModeRmsrelay, CModeRmsrelayexpress,
                CModeDualRmsBoth, CModeDualRmsUhf, CModeDualRmsVhf
                Frm_Main.GrbExtraPrograms.Enabled = True
                Frm_Main.ChbEnableTrimode.Visible = True
            Case Else
                MsgBox(My.Resources.Frm_DWC_Menu_044 & " Winlink startup mode", MsgBoxStyle.Critical)
        End Select
        Sitedata.StartupMode = strStartup
        Frm_Main.TSLMode.Text = My.Resources.Frm_DWC_Menu_01_054 + strStartup
    End Sub


    Public Sub WinlinkConfigFiles()
        StrLogging = LogfileHeader()
        If Sitedata.BasicMode = CBasicmodeDualRms Then
            ConfigDualStation()
        Else
            ConfigSingleStation()
        End If
        WriteLogFile("DWC_Config", StrLogging)
    End Sub

    Public Function WeldeDexDigiBeaconText(callsign As String, Frequency As String) As String
        Dim ret As String
        Dim BeaconLength As Int32
        ret = "Digipeater " & callsign & "-12"
        If Sitedata.Team <> "" Then ret &= ", " & Sitedata.Team
        If Sitedata.Location <> "" Then ret &= ", Loc: " & Sitedata.Location

        Select Case Sitedata.StartupMode
            Case CModeWinlinkexpress
                ret &= ", colocated with Winlink Express"
            Case CModeWinlinkexpressNoPacket
                ret &= ""
            Case CModeRmspacket, CModeRmsrelay, CModeRmsrelayexpress,
                CModeDualRmsBoth, CModeDualRmsUhf, CModeDualRmsVhf
                ret &= ", colocated with Winlink " & RMSModeDescription()
        End Select

        ret &= ", @" & Frequency & "MHz"

        BeaconLength = Len(ret)
        If BeaconLength > CMaxPh3JdigiBeaconLength Then
            ret = Left(ret, CMaxPh3JdigiBeaconLength - 1)
            ret &= ">"
        End If
        Return ret
    End Function

    Public Function RmsBeaconCallsign(callsign As String) As String
        Return callsign & "-10"
    End Function

    Public Function RMSModeDescription(Optional shortText As Boolean = False) As String
        Dim strRet As String
        Dim strTrimode As String
        Dim str_Off As String, str_Normal As String, str_RadioOnly As String, str_Hold As String, str_Forward As String
        strRet = ""

        If Sitedata.Trimode Then
            If shortText Then
                strTrimode = "Hybr"
            Else
                strTrimode = " Hybrid"
            End If
        Else
            strTrimode = ""
        End If

        If shortText Then
            str_Off = "RlyOff"
            str_Normal = "RlyNorm"
            str_RadioOnly = "RlyRadio"
            str_Hold = "RlyHold"
            str_Forward = "RlyFrwd"
        Else
            str_Off = "Relay-Off"
            str_Normal = "Relay-Normal"
            str_RadioOnly = "Relay-Radio"
            str_Hold = "Relay-Hold"
            str_Forward = "Relay-Forward"
        End If


        Select Case Sitedata.StartupMode
            Case CModeRmspacket
                strRet = "RMS " & str_Off
            Case CModeRmsrelay, CModeRmsrelayexpress,
                CModeDualRmsBoth, CModeDualRmsUhf, CModeDualRmsVhf
                Select Case Sitedata.RmsRelayOperatingMode
                    Case CRMSRelayOpmode_1_OnlyAcceptConnIfInternetUp
                        strRet = "RMS" & strTrimode & " " & str_Normal
                    Case CRMSRelayOpmode_3_RadioOnlyLocalMessageHub
                        strRet = "RMS" & strTrimode & " " & str_RadioOnly
                    Case CRMSRelayOpmode_4_HoldForInternetStoreMessages
                        strRet = "RMS" & strTrimode & " " & str_Hold
                    Case CRMSRelayOpmode_2_OnlyRadioForwardingNoCMS
                        strRet = "RMS" & strTrimode & " " & str_Forward
                End Select
        End Select
        Return strRet
    End Function

    Public Function RmsBeaconText(callsign As String, packetLength As String, maxFrames As String, maxStreams As String, Frequency As String) As String
        Dim ret As String
        Dim BeaconLength As Int32
        ' maximal BeaconLength for RMS is 1000 chars
        ret = callsign & "-10"
        ' there is a space, not a comma
        ret &= " Winlink " & RMSModeDescription(shortText:=False)
        If Sitedata.Team <> "" Then ret &= ", " & Sitedata.Team
        If Sitedata.Location <> "" Then ret &= ", Loc: " & Sitedata.Location

        ' PacketLength umMaxFrames uMaxStreams
        ret &= ",PL:" & packetLength & ",MF:" & maxFrames & ",MS:" & maxStreams
        ret &= ", @" & Frequency & "MHz"

        BeaconLength = Len(ret)
        If BeaconLength > CMaxRmspacketBeaconLength Then
            ret = Left(ret, CMaxRmspacketBeaconLength - 1)
            ret &= ">"
        End If
        Return ret
    End Function

    Public Function RmsWelcomeText(callsign As String, packetLength As String, maxFrames As String, maxStreams As String) As String
        Dim TmpText, endText, TeamText, LocText As String
        Dim tmpLength, TeamLength, LocLength, endLength As Int32
        Dim endTextLongLength, endTextShortLength As Int32
        Dim ShortTextLength As Int32
        Dim deltaLength, tmpTotalLength As Int32
        Dim ret As String

        ret = "Welcome, "
        ret &= callsign & "-10 "
        tmpLength = Len(ret)
        endText = ",PL:" & packetLength & ",MF:" & maxFrames & ",MS:" & maxStreams
        endLength = Len(endText)
        endTextLongLength = Len(RMSModeDescription())
        endTextShortLength = Len(RMSModeDescription(shortText:=True))
        deltaLength = endTextLongLength - endTextShortLength

        ' Build team and location data
        If Sitedata.Team <> "" Then
            TeamText = ", " & Sitedata.Team
        Else
            TeamText = ""
        End If
        TeamLength = Len(TeamText)

        If Sitedata.Location <> "" Then
            LocText = ",Loc: " & Sitedata.Location
        Else
            LocText = ""
        End If
        LocLength = Len(LocText)

        TmpText = TeamText & LocText
        tmpTotalLength = Len(TmpText)

        tmpLength = tmpLength + endTextLongLength + TeamLength + LocLength + endLength
        If tmpLength > CMaxsignonLength Then ' part of the data must be removed
            tmpLength = tmpLength - deltaLength
            If tmpLength > CMaxsignonLength Then ' too mutch data
                ' reduce team and location data
                ret &= RMSModeDescription(shortText:=True)
                deltaLength = tmpLength - CMaxsignonLength
                ret &= Left(TmpText, tmpTotalLength - deltaLength - 1) ' Minus one used for >
                ret &= ">" ' line was reduced
                ret &= endText
            Else
                ' use shortmode description
                ret &= RMSModeDescription(shortText:=True)
                ret &= TeamText
                ret &= LocText
                ret &= endText
            End If
        Else
            ' use org mode description
            ret &= RMSModeDescription(shortText:=False)
            ret &= TeamText
            ret &= LocText
            ret &= endText
        End If
        ShortTextLength = Len(ret)
        If ShortTextLength > CMaxsignonLength Then
            ret = Left(ret, CMaxsignonLength - 1)
            ret &= ">"
        End If
        Return ret
    End Function

    Public Function ConfigRmsAdditionalInfo(packetLength As String, maxFrames As String, maxStreams As String,
                                            power As Int32, height As Int32, gain As Int32, direction As Int32) As String
        Dim ret As String
        Dim AdditionalInfoLength As Int32
        ' maximal InfoLength for RMS is 100 chars
        ret = RMSModeDescription()
        If Sitedata.Team <> "" Then ret &= ", " & Sitedata.Team
        If Sitedata.Location <> "" Then ret &= ", Location: " & Sitedata.Location

        ret &= "," & mod_PHG.PHG_Text(power, height, gain, direction)
        ' PacketLength umMaxFrames uMaxStreams
        ret &= ",PL:" & packetLength & ",MF:" & maxFrames & ",MS:" & maxStreams

        AdditionalInfoLength = Len(ret)
        If AdditionalInfoLength > CMaxRmspacketAdditionalinfoLength Then
            ret = Left(ret, CMaxRmspacketAdditionalinfoLength - 1)
            ret &= ">"
        End If
        Return ret
    End Function

    Public Sub ConfigPktagentMonitorSoundCardInterfaces(settings As StationStruct, mode As String)
        Dim strCardInterfaces As List(Of String) = New List(Of String)
        Dim strCardInterfacesJoined As String
        Dim strFilename As String
        Dim strIniSection As String

        strFilename = settings.IniFilePath_PktAgent
        Backup_file(strFilename)
        INI_start(strFilename)
        strIniSection = "Sound Interface"

        UpdateIni(strIniSection, "DWSDir", strDWS_Root)

        Select Case mode
            Case "single"
                If settings.MonitorSoundInterfaceUZ7HO Then
                    strCardInterfaces.Add("Soundmodem")
                End If
                If settings.MonitorSoundInterfaceVARAFM Then
                    strCardInterfaces.Add("VARAFM1st")
                End If
                If settings.MonitorSoundInterfaceVARAHF Then
                    strCardInterfaces.Add("VARAHF1st")
                End If

            Case "dual_rms1"
                If settings.MonitorSoundInterfaceUZ7HO Then
                    strCardInterfaces.Add("Soundmodem")
                End If
                If settings.MonitorSoundInterfaceVARAFM Then
                    strCardInterfaces.Add("VARAFM1st")
                End If
                If settings.MonitorSoundInterfaceVARAHF Then
                    strCardInterfaces.Add("VARAHF1st")
                End If

            Case "dual_rms2"
                If settings.MonitorSoundInterfaceUZ7HO Then
                    strCardInterfaces.Add("Soundmodem")
                End If
                If settings.MonitorSoundInterfaceVARAFM Then
                    strCardInterfaces.Add("VARAFM2nd")
                End If
        End Select

        strCardInterfacesJoined = String.Join(",", strCardInterfaces)
        UpdateIni(strIniSection, "Monitor Audio", strCardInterfacesJoined)

    End Sub

    Public Sub ConfigPktagent(settings As StationStruct)
        ' WELDEDEX Packet agent (pktagent)
        Dim strFilename, strIniSection As String

        Dim strIPaddress As String
        strFilename = settings.IniFilePath_PktAgent

        Backup_file(strFilename)
        INI_start(strFilename)
        strIniSection = "Settings"

        strIPaddress = GetPA_IPaddress()
        UpdateIni(strIniSection, "HostRXTX", strIPaddress)
        UpdateIni(strIniSection, "PortRXTX", settings.PH3J_RXTXPort)

        UpdateIni(strIniSection, "HostMonRX", strIPaddress)
        UpdateIni(strIniSection, "PortMonRX", settings.PH3J_MonRXPort)
        UpdateIni(strIniSection, "HostMonTX", strIPaddress)
        UpdateIni(strIniSection, "PortMonTX", settings.PH3J_MonTXPort)

        UpdateIni(strIniSection, "HostTX", strIPaddress)
        UpdateIni(strIniSection, "PortTX", settings.PH3J_TXPort)

        UpdateIni(strIniSection, "MyCall", settings.Callsign)

        ' **** begin of configure Packet TNC section pktagent.ini
        ' check the configured device modem, and select the proper modem data
        TNCModemData(settings.TNCType, settings.TNCTCPHost, settings.TNCTCPPort, settings.RadioBand, settings.Frequency, settings.TNCViaTCP)

        strIniSection = "Packet TNC" '  start
        If settings.TNCViaTCP Then
            ' TNC via TCP
            UpdateIni(strIniSection, "TNCViaCOMPort", "0")
            UpdateIni(strIniSection, "HostsTNC", settings.TNCTCPHost & "@@@0")
            UpdateIni(strIniSection, "PortsTNC", settings.TNCTCPPort & "@@@0")
            UpdateIni(strIniSection, "ModemName", TNCData.ModemName)
            UpdateIni(strIniSection, "ModemKissON", TNCData.TNC_KISS_ON)
            UpdateIni(strIniSection, "ModemKissOFF", TNCData.TNC_KISS_OFF)

            UpdateIni(strIniSection, "ModemParams", TNCData.ModemParams)
            ' KissPort 1
            UpdateIni(strIniSection, "ModemKissPort", "1")
        Else
            ' Serial Port TNC
            UpdateIni(strIniSection, "TNCViaCOMPort", "1")
            UpdateIni(strIniSection, "COMPort", settings.TNCComPort)

            UpdateIni(strIniSection, "ModemBaudRate", settings.TNCComBaud)
            UpdateIni(strIniSection, "AirBaudRate", "1200")
            UpdateIni(strIniSection, "ModemName", TNCData.ModemName)
            UpdateIni(strIniSection, "ModemKissON", TNCData.TNC_KISS_ON)
            UpdateIni(strIniSection, "ModemKissOFF", TNCData.TNC_KISS_OFF)

            UpdateIni(strIniSection, "ModemParams", TNCData.ModemParams)

            If TNCHasMultiplePorts(settings.TNCType) Then
                ' modem with multiple ports, take the KISS port from the settings
                UpdateIni(strIniSection, "ModemKissPort", settings.TNCPort)
            Else
                UpdateIni(strIniSection, "ModemKissPort", "1")
            End If
        End If
        ' **** end of configure Packet TNC section pktagent.ini
    End Sub

    Public Sub ConfigVARAFM(settings As StationStruct)
        Dim strFilename As String
        strFilename = settings.IniFilePath_VARA_FM

        Backup_file(strFilename)
        INI_start(strFilename)

        UpdateIni("Setup", "Digipeater", settings.Callsign & "-12")
        UpdateIni("Setup", "TCP Command Port", settings.VaraFM_CommandPort)
    End Sub

    Public Sub ConfigVARAHF(settings As StationStruct)
        Dim strFilename As String
        strFilename = settings.IniFilePath_VARA_HF
        Backup_file(strFilename)
        INI_start(strFilename)
        UpdateIni("Setup", "TCP Command Port", settings.VaraHF_CommandPort)
    End Sub

    Public Sub ConfigVARAChat(settings As StationStruct)
        Dim strIniSection As String, strFilename As String
        strIniSection = "Setup"
        strFilename = settings.IniFilePath_VARA_Chat
        Backup_file(strFilename)
        INI_start(strFilename)

        UpdateIni(strIniSection, "HF TCP Port", settings.VaraHF_CommandPort)
        UpdateIni(strIniSection, "FM TCP Port", settings.VaraFM_CommandPort)

        UpdateIni(strIniSection, "VARA HF Path", ProgramPaths.VARAHF & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAHF)
        UpdateIni(strIniSection, "VARA FM Path", ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAFM)
    End Sub

    Public Sub ConfigUZ7HO(settings As StationStruct)
        Dim strFilename As String

        strFilename = settings.IniFilePath_UZ7HO
        Backup_file(strFilename)
        INI_start(strFilename)

        UpdateIni("AGWHost", "Server", "0")
        UpdateIni("AGWHost", "Port", "8000")
        ' Set TCPIP mode
        UpdateIni("KISS", "Server", "1")
        UpdateIni("KISS", "Port", settings.TNCTCPPort) 'Choose TCPIP Port
        UpdateIni("Init", "DualPTT", "0")
        UpdateIni("Init", "SCO", "1")
        UpdateIni("AX25_A", "BitRecovery", "1")
        UpdateIni("Modem", "HoldPnt", "1")
        UpdateIni("Modem", "RXFreq1", "1700")
    End Sub

    Public Sub ConfigPktdigi(settings As StationStruct)
        Dim textBeaconWELDEDEX As String, strFilename As String
        Dim strIPaddress As String

        strFilename = settings.IniFilePath_PktDigi
        Backup_file(strFilename)
        INI_start(strFilename)

        textBeaconWELDEDEX = WeldeDexDigiBeaconText(settings.Callsign,
                                            settings.Frequency)


        strIPaddress = GetPA_IPaddress()

        ' Write INI setting to configure the WELDEDEX Packet Digipeater (pktdigi)
        UpdateIni("Settings", "DWSConfig", "1")
        UpdateIni("Settings", "BeaconPeriod", "30")
        UpdateIni("Settings", "BeaconEnabled", "1")
        UpdateIni("Settings", "HostMonRX", strIPaddress)
        UpdateIni("Settings", "PortMonRX", settings.PH3J_MonRXPort)
        UpdateIni("Settings", "HostTX", strIPaddress)
        UpdateIni("Settings", "PortTX", settings.PH3J_TXPort)
        UpdateIni("Settings", "Vias", settings.Callsign & "-12," & Packetdata.BeaconDestination)

        UpdateIni("Settings", "BeaconText", textBeaconWELDEDEX)
        UpdateIni("Settings", "BeaconFrom", settings.Callsign & "-12")
        UpdateIni("Settings", "BeaconTo", Packetdata.BeaconDestination)
        UpdateIni("Settings", "BeaconVia", "")
        UpdateIni("Settings", "StationLatLon", DoubleToString(Sitedata.Latitude) & "," & DoubleToString(Sitedata.Longitude))

        Select Case Sitedata.StartupMode
            Case CModeWinlinkexpress
                UpdateIni("Settings", "RMSBeaconEnabled", Nothing)
                UpdateIni("Settings", "RMS2nd", Nothing)
                UpdateIni("Settings", "RMSBeaconFrom", Nothing)
                UpdateIni("Settings", "RMSBeaconTo", Nothing)
                UpdateIni("Settings", "RMSBeaconVia", Nothing)
                UpdateIni("Settings", "RMSBeaconText", Nothing)
                UpdateIni("Settings", "RMSStationSymbol", Nothing)

            Case CModeRmspacket, CModeRmsrelay, CModeRmsrelayexpress,
                CModeDualRmsBoth, CModeDualRmsUhf, CModeDualRmsVhf
                UpdateIni("Settings", "RMSBeaconEnabled", "1")
                If settings.IsSecondRMS Then
                    UpdateIni("Settings", "RMS2nd", "1")
                Else
                    UpdateIni("Settings", "RMS2nd", "0")
                End If

                UpdateIni("Settings", "RMSBeaconFrom", RmsBeaconCallsign(settings.Callsign))
                UpdateIni("Settings", "RMSBeaconTo", Packetdata.BeaconDestination)

                UpdateIni("Settings", "RMSBeaconVia", Packetdata.BeaconPath)

                UpdateIni("Settings", "RMSBeaconText", RmsBeaconText(settings.Callsign,
                                                                     settings.PacketLength,
                                                                     settings.MaxFrames,
                                                                     settings.MaxStreams,
                                                                     settings.Frequency))

                UpdateIni("Settings", "RMSStationSymbol", "Wa")

            Case Else
                UpdateIni("Settings", "RMSBeaconEnabled", "0")
        End Select

        UpdateIni("Settings", "PHGD", mod_PHG.PHG_PktDigi(settings.PHGPower,
                                                          settings.PHGHeight,
                                                          settings.PHGGain,
                                                          settings.PHGDirection))

        TNCModemData(settings.TNCType, settings.TNCTCPHost, settings.TNCTCPPort, settings.RadioBand, settings.Frequency, settings.TNCViaTCP)

        UpdateIni("Packet TNC", "ModemName", TNCData.ModemName) 'Choose Modem to use.
        UpdateIni("Settings", "MyCall", settings.Callsign)

        If settings.TNCType = "Virtual Ether" Then
            UpdateIni("Settings", "VirtualEther", "1")
        Else
            UpdateIni("Settings", "VirtualEther", "0")
        End If


        UpdateIni("Settings", "RMSRelayMode", Sitedata.RmsRelayOperatingMode)

        Select Case Sitedata.StartupMode
            Case CModeRmspacket
                UpdateIni("Settings", "RMSPacketMode", "0")  ' RMS Packet only / no winlink express contact
            Case CModeRmsrelay
                UpdateIni("Settings", "RMSPacketMode", "1")  ' RMS Packet/Relay only / no winlink express contact
            Case CModeRmsrelayexpress
                UpdateIni("Settings", "RMSPacketMode", "2")  ' RMS Packet/Relay + colocated with Winlink Express
            Case CModeDualRmsBoth,
                CModeDualRmsUhf, CModeDualRmsVhf
                UpdateIni("Settings", "RMSPacketMode", "3")  ' RMS Packet/Relay+ Winlink Express contact
            Case CModeWinlinkexpress
                UpdateIni("Settings", "RMSPacketMode", "4")  ' RMS Packet/Relay + colocated with Winlink Express
            Case Else
                UpdateIni("Settings", "RMSPacketMode", Nothing)
        End Select

        If Sitedata.Trimode Then
            UpdateIni("Settings", "RMSTriMode", "1")
        Else
            UpdateIni("Settings", "RMSTriMode", "0")
        End If
    End Sub

    Public Sub ConfigPktmoni(settings As StationStruct)
        Dim strFilename As String, strIPaddress As String

        strFilename = settings.IniFilePath_PktMoni
        Backup_file(strFilename)
        INI_start(strFilename)

        strIPaddress = GetPA_IPaddress()

        UpdateIni("Settings", "MyCall", settings.Callsign)

        UpdateIni("Settings", "HostMonRX", strIPaddress)
        UpdateIni("Settings", "PortMonRX", settings.PH3J_MonRXPort)
        UpdateIni("Settings", "HostMonTX", strIPaddress)
        UpdateIni("Settings", "PortMonTX", settings.PH3J_MonTXPort)

        TNCModemData(settings.TNCType, settings.TNCTCPHost, settings.TNCTCPPort, settings.RadioBand, settings.Frequency, settings.TNCViaTCP)

        UpdateIni("Packet TNC", "ModemName", TNCData.ModemName) 'Choose Modem to use.

        ' Station location coordinates as character string from the double values
        UpdateIni("Settings", "StationLatLon", DoubleToString(Sitedata.Latitude) & "," & DoubleToString(Sitedata.Longitude))

    End Sub

    Public Sub ConfigRmsRelay(settings As StationStruct)
        Dim strFilename As String
        strFilename = settings.IniFilePath_RMSRelay
        Backup_file(strFilename)
        INI_start(strFilename)

        UpdateIni("Properties", "Base Callsign", settings.Callsign)
        UpdateIni("Properties", "Site Callsign", settings.Callsign)
        UpdateIni("Properties", "Grid Square", Sitedata.Locator.Substring(0, 6))
        UpdateIni("Properties", "Password", settings.WinlinkPassword)

        'page 2
        If Sitedata.Trimode Then
            UpdateIni("Properties", "Enable HF Forwarding", "True")
            UpdateIni("Properties", "OperatingMode", Sitedata.RmsRelayOperatingMode)
            UpdateIni("Properties", "Update Notify", "True")
            UpdateIni("Properties", "Configured Hybrid Node", "True")
            UpdateIni("Properties", "Trimode automatic control", "True")
            UpdateIni("Properties", "HF Forwarding Mode", "3")
        Else
            UpdateIni("Properties", "Enable HF Forwarding", "True")
            UpdateIni("Properties", "OperatingMode", Sitedata.RmsRelayOperatingMode)
            UpdateIni("Properties", "Update Notify", "True")
            UpdateIni("Properties", "Configured Hybrid Node", "True")
            UpdateIni("Properties", "Trimode automatic control", "False")
            UpdateIni("Properties", "HF Forwarding Mode", "1")
        End If
    End Sub
    Public Sub ConfigRmsPacket(settings As StationStruct)
        Dim strFilename As String, strValue As String
        strValue = ""
        strFilename = settings.IniFilePath_RMSPacket
        Backup_file(strFilename)
        INI_start(strFilename)


        ' page 1

        UpdateIni("Site Properties", "Base Callsign", settings.Callsign)
        UpdateIni("Site Properties", "Default Grid Square", Sitedata.Locator.Substring(0, 6))

        UpdateIni("Port 1 Properties", "Power", mod_PHG.WL_Power(settings.PHGPower))
        UpdateIni("Port 1 Properties", "Antenna Height", mod_PHG.WL_Height(settings.PHGHeight))
        UpdateIni("Port 1 Properties", "Antenna Direction", mod_PHG.WL_Direction(settings.PHGDirection))
        UpdateIni("Port 1 Properties", "Antenna Gain", mod_PHG.WL_Gain(settings.PHGGain))

        ' Max Streams = max number of sessions simultaneous
        UpdateIni("Port 1 Properties", "Max Streams", settings.MaxStreams)
        UpdateIni("Port 1 Properties", "Packet Length", settings.PacketLength)
        UpdateIni("Port 1 Properties", "Max Outstanding Frames", settings.MaxFrames)
        UpdateIni("Port 1 Properties", "Callsign", settings.Callsign & "-10")
        UpdateIni("Port 1 Properties", "Port Enabled", "True")
        UpdateIni("Port 1 Properties", "Frequency", Winlink_Frequency(settings.Frequency))

        UpdateIni("TNC Properties", "TNC Type", "KISS TNC")
        UpdateIni("TNC Properties", "Grid Square", Sitedata.Locator.Substring(0, 6))

        ' Packet TNC via TCP
        UpdateIni("TNC Properties", "Serial Port", "TCP")
        UpdateIni("TNC Properties", "Serial Baud Rate", "115200")
        UpdateIni("TNC Properties", "TNC Config File", settings.Winlink_APS_FileName)
        UpdateIni("TNC Properties", "TCP Host", GetPA_IPaddress())
        UpdateIni("TNC Properties", "TCP Port", settings.PH3J_RXTXPort)

        UpdateIni("Site Properties", "ARES Station", "False")
        UpdateIni("Site Properties", "Use AGWPE", "False")
        UpdateIni("Site Properties", "Update Notify", "True")

        strValue = ConfigRmsAdditionalInfo(settings.PacketLength, settings.MaxFrames, settings.MaxStreams,
                                           settings.PHGPower, settings.PHGHeight,
                                           settings.PHGGain, settings.PHGDirection)
        UpdateIni("Site Properties", "Additional Info", strValue)

        UpdateIni("Port 1 Properties", "Enable Beacon", "False")
        UpdateIni("Port 1 Properties", "Beacon Text", "Not used")

        strValue = RmsWelcomeText(settings.Callsign,
                                  settings.PacketLength,
                                  settings.MaxFrames,
                                  settings.MaxStreams)

        UpdateIni("Port 1 Properties", "Sign On", strValue)
        UpdateIni("Site Properties", "Password", settings.WinlinkPassword)

        Create_APS_File(settings)

        ' Page 10
        UpdateIni("Vara FM TNC", "Vara Program File", settings.VARAFMPath)
        UpdateIni("Vara FM TNC", "TCP Port", settings.VaraFM_CommandPort)
        UpdateIni("Vara FM TNC", "Frequency", Winlink_Frequency(settings.Frequency))
        UpdateIni("Vara FM TNC", "Callsign", settings.Callsign & "-10")
        UpdateIni("Vara FM TNC", "Launch Vara FM", "False")
        UpdateIni("Vara FM TNC", "Power", mod_PHG.WL_Power(settings.PHGPower))
        UpdateIni("Vara FM TNC", "Antenna Height", mod_PHG.WL_Height(settings.PHGHeight))
        UpdateIni("Vara FM TNC", "Antenna Direction", mod_PHG.WL_Direction(settings.PHGDirection))
        UpdateIni("Vara FM TNC", "Antenna Gain", mod_PHG.WL_Gain(settings.PHGGain))
        UpdateIni("Vara FM TNC", "Enable Vara FM", BooleanToString(settings.MonitorSoundInterfaceVARAFM))

    End Sub

    Public Function Winlink_Frequency(frequency As String) As String
        Dim strWLfrequency As String
        Dim tmpLen As Int32
        Dim frlen As Int32 = 9

        strWLfrequency = frequency.Replace(",", "")
        strWLfrequency = strWLfrequency.Replace(".", "")
        tmpLen = Len(strWLfrequency)

        If tmpLen < frlen Then
            strWLfrequency &= StrDup(frlen, "0")
        End If

        strWLfrequency = Left(strWLfrequency, frlen)
        Return strWLfrequency
    End Function

    Public Sub ConfigSingleStation()
        With SingleStation
            .IniFilePath_PktAgent = ProgramPaths.Ph3JPacketAgent & "\" & ProgramPaths.IniPh3JPacketAgent
            .IniFilePath_PktDigi = ProgramPaths.Ph3JPacketDigipeater & "\" & ProgramPaths.IniPh3JPacketDigipeater
            .IniFilePath_PktMoni = ProgramPaths.Ph3JPacketMonitor & "\" & ProgramPaths.IniPh3JPacketMonitor
            .IniFilePath_WinlinkExpress = strDWS_Root & "\RMS Express\" & ProgramPaths.IniRmsExpress
            .IniFilePath_RMSRelay = strDWS_Root & "\RMS Relay\" & ProgramPaths.IniRmsRelay
            .IniFilePath_RMSPacket = strDWS_Root & "\RMS PAcket\" & ProgramPaths.IniRmsPacket

            .IniFilePath_APRSIS = ProgramPaths.Aprsis32 & System.IO.Path.DirectorySeparatorChar & ProgramPaths.XmlAprsis32
            .IniFilePath_UZ7HO = ProgramPaths.UZ7HO & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniUZ7HO
            .IniFilePath_VARA_FM = ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAFM
            .IniFilePath_VARA_HF = ProgramPaths.VARAHF & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAHF
            .IniFilePath_VARA_Chat = ProgramPaths.VARAChat & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAChat

            .VARAFMPath = ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAFM

            .RadioBand = "VHF"
            .Winlink_APS_FileName = ProgramPaths.RmsPacket & "\Data\DWS_WELDEDEX_KISS.aps"
            .IsSecondRMS = False
        End With
        If Sitedata.StartupMode = CModeWinlinkexpressNoPacket Then
            ' startup WLE + 2 x vara + chat
            ConfigWinlinkExpress(SingleStation)
            ConfigVARAFM(SingleStation)
            ConfigVARAHF(SingleStation)
            ConfigVARAChat(SingleStation)
        Else
            ' full startup mode

            ' configure WELDEDEX packet programs: pktagent, pktmoni, pktdigi
            ConfigPktagent(SingleStation)
            ConfigPktagentMonitorSoundCardInterfaces(SingleStation, "single")
            ConfigPktdigi(SingleStation)
            ConfigPktmoni(SingleStation)


            ' configure WLE
            If Sitedata.StartupMode = CModeWinlinkexpress Or
                Sitedata.StartupMode = CModeRmsrelayexpress Then
                ConfigWinlinkExpress(SingleStation)
            End If

            ' Configure APRSIS32
            ConfigAprsIs32(SingleStation)

            ' configure RMS packet
            If Sitedata.StartupMode = CModeRmspacket Or
                Sitedata.StartupMode = CModeRmsrelay Or
                Sitedata.StartupMode = CModeRmsrelayexpress Then
                ConfigRmsPacket(SingleStation)

                ' configure RMS relay in RMS packet file
                ConfigRMSPacketRelay(SingleStation)
            End If

            ' configure RMS relay
            If Sitedata.StartupMode = CModeRmsrelay Or
                Sitedata.StartupMode = CModeRmsrelayexpress Then
                ConfigRmsRelay(SingleStation)
            End If

            ' configure 2 x vara
            ConfigVARAFM(SingleStation)
            ConfigVARAHF(SingleStation)

            ' configure chat
            ConfigVARAChat(SingleStation)

            ' configure UZ7HO
            ConfigUZ7HO(SingleStation)
        End If

    End Sub

    Public Sub ConfigDualStation()


        With DualRMS_First
            .IniFilePath_PktAgent = ProgramPaths.Ph3JPacketAgent & "\" & ProgramPaths.IniPh3JPacketAgent
            .IniFilePath_PktDigi = ProgramPaths.Ph3JPacketDigipeater & "\" & ProgramPaths.IniPh3JPacketDigipeater
            .IniFilePath_PktMoni = ProgramPaths.Ph3JPacketMonitor & "\" & ProgramPaths.IniPh3JPacketMonitor
            .IniFilePath_RMSRelay = strDWS_Root & "\RMS Relay\" & ProgramPaths.IniRmsRelay
            .IniFilePath_RMSPacket = strDWS_Root & "\RMS PAcket\" & ProgramPaths.IniRmsPacket
            .IniFilePath_APRSIS = ProgramPaths.Aprsis32 & System.IO.Path.DirectorySeparatorChar & ProgramPaths.XmlAprsis32
            .IniFilePath_UZ7HO = ProgramPaths.UZ7HO & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniUZ7HO
            .IniFilePath_VARA_FM = ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAFM
            .IniFilePath_VARA_HF = ProgramPaths.VARAHF & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAHF
            .IniFilePath_VARA_Chat = ProgramPaths.VARAChat & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAChat

            .VARAFMPath = ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAFM

            .RadioBand = "VHF"
            .Winlink_APS_FileName = ProgramPaths.RmsPacket & "\Data\DWS_WELDEDEX_KISS.aps"
            .IsSecondRMS = False

        End With

        With DualRMS_Second
            '  Both Dual mode on 1 computer with one Winlink Express + special 2nd RMS packet data
            .IniFilePath_PktAgent = strDWS_Root & "\2ndRMS\PH3J\2nd_pktagent.ini"
            .IniFilePath_PktDigi = strDWS_Root & "\2ndRMS\PH3J\2nd_pktdigi.ini"
            .IniFilePath_PktMoni = strDWS_Root & "\2ndRMS\PH3J\2nd_pktmoni.ini"
            .IniFilePath_RMSRelay = ""
            .IniFilePath_RMSPacket = strDWS_Root & "\2ndRMS\RMS PAcket\" & ProgramPaths.IniRmsPacket
            .IniFilePath_APRSIS = strDWS_Root & "\2ndRMS\APRSIS32\APRSIS32.xml"
            .IniFilePath_UZ7HO = strDWS_Root & "\2ndRMS\UZ7HO\" & ProgramPaths.IniUZ7HO
            .IniFilePath_VARA_FM = strDWS_Root & "\2ndRMS\VARA FM\" & ProgramPaths.IniVARAFM
            .IniFilePath_VARA_Chat = ProgramPaths.VARAChat & System.IO.Path.DirectorySeparatorChar & ProgramPaths.IniVARAChat

            .VARAFMPath = strDWS_Root & "\2ndRMS\vara fm\2nd_varafm.exe"
            .RadioBand = "UHF"
            .Winlink_APS_FileName = strDWS_Root & "\2ndRMS\RMS PAcket\Data\DWS_WELDEDEX_KISS.aps"
            .IsSecondRMS = True

        End With
        '*** end of devices configurations **********************************************************


        ' configure 1st WELDEDEX packet programs: pktagent, pktmoni, pktdigi
        ConfigPktagent(DualRMS_First)
        ConfigPktagentMonitorSoundCardInterfaces(DualRMS_First, "dual_rms1")
        ConfigPktdigi(DualRMS_First)
        ConfigPktmoni(DualRMS_First)
        ' configure 1st Relay
        ConfigRmsRelay(DualRMS_First)
        ' configure 1st rms packet relay
        ConfigRmsPacket(DualRMS_First)

        ConfigRMSPacketRelay(DualRMS_First)

        ' configure 1st APRSIS32
        ConfigAprsIs32(DualRMS_First)

        ' Configure VARAFM
        ConfigVARAFM(DualRMS_First)

        ' Configure VARAHF
        ConfigVARAHF(DualRMS_First)

        ' Configure chat
        ConfigVARAChat(DualRMS_First)

        ConfigUZ7HO(DualRMS_First)

        ConfigPktagent(DualRMS_Second)
        ConfigPktagentMonitorSoundCardInterfaces(DualRMS_Second, "dual_rms2")
        ConfigPktdigi(DualRMS_Second)
        ConfigPktmoni(DualRMS_Second)
        ConfigRmsPacket(DualRMS_Second)
        ConfigRMSPacketRelay(DualRMS_Second)
        ConfigAprsIs32(DualRMS_Second)
        ConfigVARAFM(DualRMS_Second)
        ConfigUZ7HO(DualRMS_Second)
    End Sub

    Public Sub Create_APS_File(Settings As StationStruct)
        '
        ' **** create winlink setting file
        Dim file2add, strApsFolder As String
        Dim sw As System.IO.StreamWriter
        ' *** Prepare the Winlink KISS settings file, created from scratch ****
        '
        Backup_file(Settings.Winlink_APS_FileName)

        strApsFolder = System.IO.Path.GetDirectoryName(Settings.Winlink_APS_FileName)
        If Not System.IO.Directory.Exists(strApsFolder) Then
            System.IO.Directory.CreateDirectory(strApsFolder)
        End If

        Dim fs = New FileStream(Settings.Winlink_APS_FileName, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        sw = New System.IO.StreamWriter(fs)
        file2add = ";  IMPORTANT:  DO NOT EDIT THIS FILE! " & vbCrLf
        file2add &= ";  This file is created by " & cThisApp.Title & vbCrLf
        file2add &= ";" & vbCrLf
        file2add &= ";" & vbCrLf

        ' TXDelay
        file2add &= "TXDELAY 10         ; (10-50) 500 ms fairly slow ...modern packet radios may work down to 10 (100 ms) (need range) " & vbCrLf
        ' Persistance
        file2add &= "PERSISTANCE 255    ; 0-255  (larger value Is more agressive)" & vbCrLf
        ' Slot Time
        file2add &= "SLOTTIME 1         ; (1 -10) 70 ms (smaller value Is more agressive)" & vbCrLf
        ' Full Duplex
        file2add &= "FULLDUPLEX False   ; Default value" & vbCrLf

        ' MaxFrameSize = PacketLength
        file2add &= "MAXFRAMESIZE " & Settings.PacketLength & "   ; (Mod by DWC)   32 - 256  (For small buffer TNCs Like the older TASCO chipset, use 32)" & vbCrLf

        ' MaxFrames = Number of outstanding frames
        file2add &= "MAXFRAMES " & Settings.MaxFrames & "        ; (Mod by DWC)  Max number of outstanding frames 1-7 (sometimes called MAXWINDOWSIZE) (For small buffer TNCs Like the older TASCO chipset, use 1)" & vbCrLf

        ' AckTimer
        file2add &= "ACKTIMER 3         ; number of seconds to wait for a remote acknowldged before a re transmit" & vbCrLf
        ' MaxRetry
        file2add &= "MAXRETRY " & Settings.MaxRetries & "         ; (Mod by DWC)   number of attempts to resend to an unresponsive remote station" & vbCrLf

        ' Poll Thresh
        file2add &= "POLLTHRESH 30      ; number of seconds to wait when connection Is idle before 'pinging' the remote host" & vbCrLf
        ' MaxUsers = max number of sessions simultaneous
        file2add &= "MAXUSERS " & Settings.MaxStreams & "; (Mod by DWC) number of user connected similtaniously" & vbCrLf

        StrLogging &= "  Write " & Settings.Winlink_APS_FileName & " file: " & vbCrLf
        StrLogging &= "    : " & file2add & vbCrLf
        ' ***
        sw.WriteLine(file2add)
        ' closing file
        sw.Close()

    End Sub

    Public Function GetPA_IPaddress() As String
        Dim ret As String
        If Sitedata.AllowRemoteAcces Then
            ret = Sitedata.PA_LocalHost
        Else
            ret = "127.0.0.1"
        End If

        Return ret
    End Function

    Public Sub ConfigWinlinkExpress(Settings As StationStruct)
        Dim strIniFileWinLinkExpress As String, strIniSection As String
        Dim strValue As String

        strIniFileWinLinkExpress = Settings.IniFilePath_WinlinkExpress
        Backup_file(strIniFileWinLinkExpress)
        INI_start(strIniFileWinLinkExpress)

        UpdateIni("Properties", "Callsign", SingleStation.Callsign)
        UpdateIni("Properties", "Password", Settings.WinlinkPassword)
        UpdateIni("Properties", "GetMessageList", "True")
        UpdateIni(SingleStation.Callsign, "Grid Square", Sitedata.Locator.Substring(0, 6))
        UpdateIni(SingleStation.Callsign, "Password", Settings.WinlinkPassword)

        strIniSection = "Packet TNC"


        UpdateIni(strIniSection, "Packet TNC", "KISS")                'Select KISS
        UpdateIni(strIniSection, "Packet TNC Model", "NORMAL")
        UpdateIni(strIniSection, "Packet Serial Port", "TCP")
        UpdateIni(strIniSection, "Serial Port Baud", "9600")
        UpdateIni(strIniSection, "Air Data Rate", "1200")
        UpdateIni(strIniSection, "TX Delay", "400")
        UpdateIni(strIniSection, "TX Level", "100")

        UpdateIni(strIniSection, "Max Frame Size", SingleStation.PacketLength)
        UpdateIni(strIniSection, "Max Frames", SingleStation.MaxFrames)
        UpdateIni(strIniSection, "Max Retries", SingleStation.MaxRetries)
        UpdateIni(strIniSection, "TCPHost", GetPA_IPaddress())

        UpdateIni(strIniSection, "TCPPort", Settings.PH3J_RXTXPort)

        strIniSection = "Telnet"
        If Sitedata.StartupMode = CModeRmsrelayexpress Then
            UpdateIni(strIniSection, "Use RMS Relay", "True")
        Else
            UpdateIni(strIniSection, "Use RMS Relay", "False")
        End If

        strIniSection = "Vara FM TNC"
        UpdateIni(strIniSection, "Vara Program File", ProgramPaths.VARAFM & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAFM)
        UpdateIni(strIniSection, "TCP Port", Settings.VaraFM_CommandPort)
        If Sitedata.StartupMode = CModeWinlinkexpressNoPacket Then
            UpdateIni(strIniSection, "Auto Launch Vara FM", "True")
        Else
            UpdateIni(strIniSection, "Auto Launch Vara FM", "False")
        End If

        strIniSection = "Vara TNC"
        UpdateIni(strIniSection, "Vara Program File", ProgramPaths.VARAHF & System.IO.Path.DirectorySeparatorChar & ProgramPaths.ExeVARAHF)
        UpdateIni(strIniSection, "TCP Port", Settings.VaraHF_CommandPort)
        strValue = BooleanToString(Settings.MonitorSoundInterfaceVARAHF)
        UpdateIni(strIniSection, "Auto Launch Vara", strValue)

    End Sub

    Public Function Aprsis32_readpos(xmlFile As String) As Boolean
        Dim blnReturn As Boolean
        Dim Lat, Lon As Double

        Dim xmldocument As New XmlDocument
        Dim xmlnode As XmlNode

        blnReturn = True

        Try
            xmldocument.Load(xmlFile)
        Catch ex As Exception
            MsgBox("kan de XML file (" & xmlFile & " niet lezen" + vbCrLf & ex.Message, MsgBoxStyle.Critical, cThisApp.Title & ", error")
            blnReturn = False
            Return blnReturn
        End Try

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Center.Latitude")
        If xmlnode IsNot Nothing Then
            Lat = StringToDouble(xmlnode.ChildNodes(0).InnerText)
        End If
        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Center.Longitude")
        If xmlnode IsNot Nothing Then
            Lon = StringToDouble(xmlnode.ChildNodes(0).InnerText)
        End If
        Sitedata.Latitude = Lat
        Sitedata.Longitude = Lon

        Aprsis32_readpos = blnReturn
    End Function

    Public Function Aprsis32_writepos(xmlFile As String) As Boolean
        Dim str As String

        Dim blnReturn As Boolean
        blnReturn = True
        Dim xmldocument As New XmlDocument
        Dim xmlnode As XmlNode


        Try
            xmldocument.Load(xmlFile)
        Catch ex As Exception
            MsgBox("kan de XML file (" & xmlFile & " niet lezen" + vbCrLf & ex.Message, MsgBoxStyle.Critical, cThisApp.Title & ", error")
            blnReturn = False
            Return blnReturn
        End Try

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Center.Latitude")
        If xmlnode IsNot Nothing Then
            str = DoubleToString(Sitedata.Latitude)
            xmlnode.ChildNodes(0).InnerText = str
        End If
        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Center.Longitude")
        If xmlnode IsNot Nothing Then
            str = DoubleToString(Sitedata.Longitude)
            xmlnode.ChildNodes(0).InnerText = str
        End If
        xmldocument.Save(xmlFile)

        Aprsis32_writepos = blnReturn
    End Function

    Public Function ConfigAprsIs32(settings As StationStruct) As Boolean
        Dim blnReturn As Boolean

        Dim xmldocument As New XmlDocument
        Dim xmlnode As XmlNode
        Dim str As String = ""
        Dim Lat, Lon As Double
        Dim xmlFile As String = ""
        Lat = 0 : Lon = 0

        xmlFile = settings.IniFilePath_APRSIS

        StrLogging &= vbCrLf & "Start update XML0 file " & xmlFile & vbCrLf
        Try
            xmldocument.Load(xmlFile)

        Catch ex As XmlException
            MsgBox("Fatal error during update of XML file " & xmlFile & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, cThisApp.Title)
            blnReturn = False
            Return blnReturn
        Catch ex As Exception
            MsgBox("Error during update of XML file " & xmlFile & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, cThisApp.Title)
            blnReturn = False
            Return blnReturn
        End Try

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Update.Development")
        If xmlnode IsNot Nothing Then
            '  0 = No updates, 1= developers and master version updates available.
            str = "1"
            StrLogging &= "  Set (XML) /APRSISCE/Update.Development to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Beacon.Precision")
        If xmlnode IsNot Nothing Then
            '   Beacon.Precision      = 1 decimal = 390, bad
            '   Beacon.Precision      = 2 decimals = 393, good
            str = "2"
            StrLogging &= "  Set (XML) /APRSISCE/Beacon.Precision to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/CallSign")
        If xmlnode IsNot Nothing Then
            ' check is another RMS than WL2K and identical callsign ->add suffix -U
            If Sitedata.BasicMode = CBasicmodeDualRms Then
                If DualRMS_First.Callsign = DualRMS_Second.Callsign Then
                    ' a 2nd RMS also with same callsign will be enabled
                    If settings.IsSecondRMS Then
                        ' 2nd rms then add the -U suffix
                        str = settings.Callsign & "-U"
                    Else
                        str = settings.Callsign
                    End If
                Else
                    ' 1st RMS
                    str = settings.Callsign
                End If
            Else
                ' 1st RMS
                str = settings.Callsign
            End If

            StrLogging &= "  Set (XML) /APRSISCE/CallSign to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If

        ' page 16
        If settings.IsSecondRMS Then
            xmlnode = xmldocument.SelectSingleNode("/APRSISCE/OSM.Path")
            If xmlnode IsNot Nothing Then
                str = "../../APRSIS32/OSMTiles/"
                StrLogging &= "  Set (XML) /APRSISCE/OSM.Path to " & str & vbCrLf
                xmlnode.ChildNodes(0).InnerText = str
            End If
        End If

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Enables.Sound")
        If xmlnode IsNot Nothing Then
            str = "0"
            StrLogging &= "  Set (XML) /APRSISCE/Enables.Sound to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If

        Lat = Sitedata.Latitude
        Lon = Sitedata.Longitude

        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Latitude")
        If xmlnode IsNot Nothing Then
            str = DoubleToString(Lat)
            StrLogging &= "  Set (XML) /APRSISCE/Latitude to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If
        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Longitude")
        If xmlnode IsNot Nothing Then
            str = DoubleToString(Lon)
            StrLogging &= "  Set (XML) /APRSISCE/Longitude to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If
        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Center.Latitude")
        If xmlnode IsNot Nothing Then
            str = DoubleToString(Lat)
            StrLogging &= "  Set (XML) /APRSISCE/Center.Latitude to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If
        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/Center.Longitude")
        If xmlnode IsNot Nothing Then
            str = DoubleToString(Lon)
            StrLogging &= "  Set (XML) /APRSISCE/Center.Longitude to " & str & vbCrLf
            xmlnode.ChildNodes(0).InnerText = str
        End If

        'Config APRSIS TNC's 
        xmlnode = xmldocument.SelectSingleNode("/APRSISCE/RFPort")
        If xmlnode IsNot Nothing Then
            If xmlnode.Attributes(0).Name = "Name" And xmlnode.Attributes(0).Value = "RADAR" Or
                xmlnode.Attributes(0).Value = "WELDEDEX_PA" Then
                For Each Node_TNC As XmlNode In xmlnode.ChildNodes
                    Select Case Node_TNC.Name
                        Case "Device"
                            str = "@" & GetPA_IPaddress() & ":" & settings.PH3J_MonRXPort
                            StrLogging &= "  Set (XML) " & Node_TNC.Name & " to " & str & vbCrLf
                            Node_TNC.InnerText = str
                        Case "XmitEnabled"
                            ' should be: 0 or 1
                            str = "0"
                            StrLogging &= "  Set (XML) " & Node_TNC.Name & " to " & str & vbCrLf
                            Node_TNC.InnerText = str
                    End Select
                Next
            End If
        Else
            StrLogging &= "  !!! No WELDEDEX_PA  port defined , define this port first"
        End If
        xmldocument.PreserveWhitespace = True
        xmldocument.Save(xmlFile)
        blnReturn = True

        ConfigAprsIs32 = blnReturn
    End Function
    Public Sub ConfigRMSPacketRelay(settings As StationStruct)
        Dim iniStartsection As String

        Select Case Sitedata.StartupMode
            Case CModeRmsrelay, CModeRmsrelayexpress,
                CModeDualRmsBoth, CModeDualRmsUhf, CModeDualRmsVhf
                iniStartsection = "True"
                StrLogging &= "Begin set the RMS Packet-Relay options " & vbCrLf
            Case Else
                iniStartsection = "False"
                StrLogging &= "Begin set the RMS Packet (no RMS Relay) options " & vbCrLf
        End Select

        INI_start(settings.IniFilePath_RMSPacket)
        ' page 1
        UpdateIni("Site Properties", "Use RMS Relay", iniStartsection)
    End Sub

    Public Sub INI_start(strFilename As String)
        ObjIniFile = New IniFile(strFilename)
        StrLogging &= vbCrLf & "Start update INI file " & strFilename & vbCrLf
    End Sub

    Public Sub UpdateIni(strIniSection As String, strIniKey As String, strIniValue As String)
        ' Update the Ini file keyword
        If BlnIniCheck Then
            Dim strInifileKeyvalue As String
            strInifileKeyvalue = ObjIniFile.GetString(strIniSection, strIniKey, "")
            If strInifileKeyvalue <> strIniValue Then
                StrLogging &= "  Difference [" & strIniSection & "]  " & strIniKey & vbCrLf _
                                & "      config value=" & strIniValue & vbCrLf _
                                & "     current ini value=" & strInifileKeyvalue & vbCrLf
            End If
        End If
        If strIniValue = Nothing Then
            StrLogging &= "  Clear [" & strIniSection & "]  " & strIniKey & vbCrLf
        Else
            StrLogging &= "  Set [" & strIniSection & "]  " & strIniKey & " to " & strIniValue & vbCrLf
        End If
        ObjIniFile.WriteString(strIniSection, strIniKey, strIniValue)
    End Sub

    Public Sub WriteLogFile(strFileNamePrefix As String, strLogdata As String)
        Dim strLogFile As String
        Dim TimeNow As DateTime = Now
        Dim sw As System.IO.StreamWriter

        strLogFile = cThisApp.LogFolder & System.IO.Path.DirectorySeparatorChar &
            strFileNamePrefix & "_" & TimeNow.ToString("yyyyMMdd_HHmmss") & ".txt"
        Dim fs = New FileStream(strLogFile, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        sw = New System.IO.StreamWriter(fs)
        sw.WriteLine(strLogdata)
        sw.Close()
        StrLoggingFile = strLogFile
    End Sub

    Public Function LogfileHeader() As String
        Dim strMessage As String
        Dim TimeNow As DateTime = Now

        strMessage = "Config of all files by " & cThisApp.Title & " builddate " & cThisApp.BuildDate & vbCrLf
        strMessage &= " OS " & OSFullName() & ", Dot NET " & DotNetVersion() & vbCrLf
        strMessage &= " created at " & TimeNow.ToString("yyyy-MM-dd HH:mm:ss") & vbCrLf
        strMessage &= " Basic mode " & Sitedata.BasicMode & ", startup mode " & Sitedata.StartupMode
        strMessage &= vbCrLf & vbCrLf
        LogfileHeader = strMessage
    End Function

    Public Function LogfileStart(itemName As String) As String
        Dim strMessage As String
        strMessage = vbCrLf & "Start of " & itemName & vbCrLf
        LogfileStart = strMessage
    End Function

    Public Sub Display_loggingfile()
        ' this code will open the notepad application with Logging file.
        Dim StrProcess As String, StrParameter As String
        StrProcess = "notepad.exe"
        StrParameter = """" & StrLoggingFile & """"

        Dim ProcNotepad As New Process()
        ProcNotepad.StartInfo.FileName = StrProcess
        ProcNotepad.StartInfo.Arguments = StrParameter
        ProcNotepad.Start()
    End Sub

End Module
