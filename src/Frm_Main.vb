' Event handlers of the main settings window copy what the user changes in its controls into the
' shared settings objects Sitedata, SingleStation, DualRMS_First and DualRMS_Second, and public
' helpers rebuild parts of the window. Most handlers first check the shared FormFilling flag and
' return while it is True. Code that writes to controls therefore raises the flag around those
' writes, so the handlers do not feed the values back. Choosing a TNC type can push default TCP
' settings into both a settings object and the matching text boxes. Other methods fill the update
' list view and the local IP address lists, set the window title and menu colour, restore hidden
' tab pages, and switch language or profile.
Imports System.IO

Partial Public Class Frm_Main
    Inherits Form

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ScanPacketAgentPorts()

    End Sub

    ''' <summary>
    ''' Stores the remote-access choice and shows the local-host label and address list only while
    ''' it is checked. Unchecking just hides them and leaves Sitedata.PA_LocalHost as it was.
    ''' </summary>
    Private Sub ChbWELDEDEX_AllowRemoteAcces_CheckedChanged(sender As Object, e As EventArgs) Handles ChbWELDEDEX_AllowRemoteAcces.CheckedChanged

        If FormFilling Then Exit Sub

        UserInteraction()
        Sitedata.AllowRemoteAcces = ChbWELDEDEX_AllowRemoteAcces.Checked

        If ChbWELDEDEX_AllowRemoteAcces.Checked Then
            LblWELDEDEX_LocalHost.Visible = True
            CmbWELDEDEX_LocalIPaddresses.Visible = True
            ' Host is passed ByRef. If the saved PA_LocalHost is not among the current addresses,
            ' it is replaced by the first listed address.
            Fill_LocalIPAddresses(Sitedata.PA_LocalHost)
        Else
            LblWELDEDEX_LocalHost.Visible = False
            CmbWELDEDEX_LocalIPaddresses.Visible = False
        End If

    End Sub

    Private Sub Button1_Click_2(sender As Object, e As EventArgs)

        DoubleToString(-189.123456789)

    End Sub

    ''' <summary>
    ''' Two-step button whose state is kept in its own translated caption. The first click (caption
    ''' ITEM0213) writes the site position into the program's XML file, restarts that program and
    ''' leaves the caption at ITEM0214. The next click reads the position back from the same file
    ''' and restores ITEM0213.
    ''' </summary>
    Private Sub BtnGetAPRSISPosition_Click(sender As Object, e As EventArgs) Handles BtnGetAPRSISPosition.Click
        Dim Buttons As MsgBoxStyle = MsgBoxStyle.OkCancel Or MsgBoxStyle.Information
        Dim Caption As String = cThisApp.Title & ", " & m_Lang.Translate_Text("ITEM0215", "", "", "")
        Dim MyMessage As String = m_Lang.Translate_Text("ITEM0216", "", "", "")

        ' The comparison is against the text translated for the current language, so the button is
        ' in its first step only when its caption matches that translation exactly.
        If BtnGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213", "", "", "") Then   'Get my locator"
            BtnGetAPRSISPosition.Enabled = False
            BtnGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0214", "", "", "")

            ' Cancel undoes the caption change and re-enables the button, so nothing is written.
            If MsgBox(MyMessage, Buttons, Caption) = MsgBoxResult.Ok Then
                With ProgramPaths
                    ' The process is stopped and given a Wait(500) pause before its XML file is
                    ' written. It is restarted only when APRSIS32_WritePos reports success.
                    Proc_Stop(.ProcAprsis32, False)
                    Wait(500)
                    If APRSIS32_WritePos(.Aprsis32 & Path.DirectorySeparatorChar & .XmlAprsis32) Then
                        Proc_Start(.ExeAprsis32, .Aprsis32, "")
                    End If
                End With
                'Start a homemade timer function... 
                Wait(500)

                ' The caption stays at ITEM0214 here, so the next click takes the read-back
                ' branch.
                BtnGetAPRSISPosition.Enabled = True
            Else
                BtnGetAPRSISPosition.Enabled = True
                BtnGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213", "", "", "")
            End If
        Else
            ' Second step: the process is stopped again and given a longer Wait(1000) pause before
            ' its XML file is read.
            BtnGetAPRSISPosition.Enabled = False
            Dim XmlAprsisPath As String
            XmlAprsisPath = ProgramPaths.Aprsis32 & Path.DirectorySeparatorChar & ProgramPaths.XmlAprsis32
            Proc_Stop(ProgramPaths.ProcAprsis32, False)
            Wait(1000)
            ' When APRSIS32_ReadPos returns False, the position text boxes are left untouched, but
            ' the caption and button are still reset below.
            If APRSIS32_ReadPos(XmlAprsisPath) Then
                TxtLattitude.Text = DoubleToString(Sitedata.Latitude)
                TxtLongitude.Text = DoubleToString(Sitedata.Longitude)
                ' The locator is derived from the newly read latitude and longitude through
                ' LatLon2MH, so all three position fields agree.
                Sitedata.Locator = LatLon2MH(Sitedata.Latitude, Sitedata.Longitude)
                ' FormFilling is raised around the locator box write so that handlers which check
                ' it skip their work for this change.
                FormFilling = True
                TxtLocator.Text = Sitedata.Locator
                ' LocationUseMh False, together with the green latitude and longitude boxes and
                ' the white locator box, marks latitude and longitude as the position source.
                Sitedata.LocationUseMh = False
                TxtLocator.BackColor = Color.White
                TxtLattitude.BackColor = Color.LightGreen
                TxtLongitude.BackColor = Color.LightGreen
                FormFilling = False
            End If
            BtnGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213", "", "", "")
            BtnGetAPRSISPosition.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Stores the single-station TNC type and shows the TNC port picker only for types with several
    ''' ports. For two specific TNC types it also pushes TCP defaults into SingleStation and the TCP
    ''' text boxes.
    ''' </summary>
    Private Sub CmbWELDEDEX_TNCType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbWELDEDEX_TNCType.SelectedIndexChanged

        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.TNCType = CmbWELDEDEX_TNCType.Text
        If TNCHasMultiplePorts(SingleStation.TNCType) Then
            Lbl_WELDEDEX_TNC_Port.Visible = True
            CmbOBVIFEN_TNCPortNumber.Visible = True
        Else
            Lbl_WELDEDEX_TNC_Port.Visible = False
            CmbOBVIFEN_TNCPortNumber.Visible = False
        End If

        With Sitedata
            ' The Virtual Ether case acts only in the two basic modes listed. In any other basic
            ' mode nothing in this Select changes.
            Select Case SingleStation.TNCType
                Case "Virtual Ether"
                    Select Case Sitedata.BasicMode
                        Case "Winlink Express"
                            'Do not change anything. It's virtual ether, so we do not need a frequency,
                            'Because there is ony one frequency possible.
                            'But add a zero otherwise dwc_station.xml can not be processed and dwc will start in error"
                            SingleStation.Frequency = "101.010"
                            ' This frequency box write happens while FormFilling is False, so
                            ' handlers guarded by the flag are not held off by it.
                            TxbSingleRMSFrequency.Text = SingleStation.Frequency
                            SingleStation.TNCViaTCP = True
                            SingleStation.TNCTCPHost = AppDefaults.PH3J_TNCTCPHOST_VIRTUALETHER
                            SingleStation.TNCTCPPort = SingleStation.Default_TNCTCPPort
                            ' The TCP radio is checked while FormFilling is still False, so
                            ' handlers that test the flag are not held off for this change. In the
                            ' relay case below, it is checked inside the FormFilling block
                            ' instead.
                            RdbSingleWELDEDEX_TNCViaTcp.Checked = True
                            FormFilling = True      'te vermijden dt TxtWELDEDEX_TNC_TCPHost_TextChanged hoeft te worden uitgevoerd
                            TxtWELDEDEX_TNC_TCPHost.Text = SingleStation.TNCTCPHost
                            TxtWELDEDEX_TNC_TCPPort.Text = SingleStation.TNCTCPPort
                            FormFilling = False
                        ' In this mode Location and Team get fixed values in Sitedata and on
                        ' screen, and the TCP host and port are not touched.
                        Case "Normal RMS / Relay"
                            .Location = "Virtual Ether"
                            .Team = "Test"
                            ' FormFilling covers every control write in this case.
                            ' TxbSingleTeam_TextChanged, among others, therefore returns at once
                            ' instead of storing Sitedata.Team again.
                            FormFilling = True
                            SingleStation.Frequency = "101.010"
                            SingleStation.TNCViaTCP = True
                            TxbSingleLocation.Text = .Location
                            TxbSingleTeam.Text = .Team
                            TxbSingleRMSFrequency.Text = SingleStation.Frequency
                            RdbSingleWELDEDEX_TNCViaTcp.Checked = True
                            FormFilling = False
                    End Select
            End Select

            ' This check is independent of the Select above, so it applies in every basic mode.
            ' The TNC is reached over TCP on the local machine, at the default command port.
            If SingleStation.TNCType = "UZ7HO SoundModem" Then
                SingleStation.TNCViaTCP = True
                SingleStation.TNCTCPHost = "127.0.0.1"
                SingleStation.TNCTCPPort = SingleStation.Default_UZ7HO_CommandPort
                'Set tcp prt aan de TNC kant... Kan niet met het protocol

                RdbSingleWELDEDEX_TNCViaTcp.Checked = True
                FormFilling = True      'te vermijden dt TxtWELDEDEX_TNC_TCPHost_TextChanged hoeft te worden uitgevoerd
                TxtWELDEDEX_TNC_TCPHost.Text = SingleStation.TNCTCPHost
                TxtWELDEDEX_TNC_TCPPort.Text = SingleStation.TNCTCPPort
                FormFilling = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the update list from scratch. Clear removes both the columns and the rows, six
    ''' translated column headers are added with fixed widths, and Load_Listview then adds one row
    ''' per UpdateList entry.
    ''' </summary>
    Public Sub Build_listView()
        ListView1.Top = 50
        ListView1.Left = 0
        'This method will fill the ListView
        ' Declare your ListView Object with column header info
        ' First, clear all the existing entries.
        ListView1.Clear()
        ListView1.Columns.Add(m_Lang.Translate_Text("ITEM0502", "", "", ""), 130, HorizontalAlignment.Center)   'Folder name
        ListView1.Columns.Add(m_Lang.Translate_Text("ITEM0503", "", "", ""), 100, HorizontalAlignment.Center)   'File name
        ListView1.Columns.Add(m_Lang.Translate_Text("ITEM0504", "", "", ""), 90, HorizontalAlignment.Center)  'File version
        ListView1.Columns.Add(m_Lang.Translate_Text("ITEM0505", "", "", ""), 90, HorizontalAlignment.Center)  'Available version
        ListView1.Columns.Add(m_Lang.Translate_Text("ITEM0506", "", "", ""), 90, HorizontalAlignment.Center)  'Available beta version
        ListView1.Columns.Add(m_Lang.Translate_Text("ITEM0507", "", "", ""), 120, HorizontalAlignment.Center)  'Update


        ' Details view is needed for the column headers and sub-item cells to be shown.
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.GridLines = False
        ListView1.Sorting = SortOrder.None

        Load_Listview()
    End Sub
    ''' <summary>
    ''' Appends one row per UpdateList entry without clearing existing rows, so it relies on
    ''' Build_listView having cleared the view first.
    ''' </summary>
    Public Sub Load_Listview()

        ' With no UpdateList the view keeps only its headers. An empty array gives UBound -1, so
        ' the loop adds no rows.
        If UpdateList Is Nothing Then
            Exit Sub
        End If

        ' BeginUpdate and EndUpdate suspend redrawing while rows are added, so the list is painted
        ' once after the loop.
        ListView1.BeginUpdate()

        Dim row As Integer
        For row = 0 To UBound(UpdateList)
            Dim item As ListViewItem
            With UpdateList(row)
                ' UseItemStyleForSubItems must be False, otherwise the per-cell BackColor values
                ' set below would be ignored in favour of the item's own style.
                item = New ListViewItem(.Folder) With {
                        .UseItemStyleForSubItems = False
                    }
                ' Sub-item indices 0 to 5 follow the column order set in Build_listView. Each cell
                ' is added before its index is coloured, because SubItems(n) exists only after the
                ' matching Add.
                item.SubItems(0).BackColor = .DisplayColor
                item.SubItems.Add(.FileName)
                item.SubItems(1).BackColor = .DisplayColor
                item.SubItems.Add(.FileVersion)
                item.SubItems(2).BackColor = .DisplayColor
                item.SubItems.Add(.AvailableVersion)
                item.SubItems(3).BackColor = .DisplayColor
                item.SubItems.Add(.BetaVersion)

                If .BetaVersion = "N/A" Or .BetaVersion = "" Or .BetaVersion = "0.0.0.0" Then
                    item.SubItems(4).BackColor = Color.LightGray
                Else
                    item.SubItems(4).BackColor = .DisplayColor
                End If

                item.SubItems.Add(.Action)
                item.SubItems(5).BackColor = .DisplayColor
                ListView1.Items.Add(item)
            End With
        Next row
        ' End loop

        ListView1.EndUpdate()

    End Sub

    Private Sub CmbOBVIFEN_TNCPortNumber_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbOBVIFEN_TNCPortNumber.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.TNCPort = CmbOBVIFEN_TNCPortNumber.Text
    End Sub


    Private Sub CmbWELDEDEX_LocalIPaddresses_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbWELDEDEX_LocalIPaddresses.SelectedIndexChanged

        If FormFilling Then Exit Sub

        UserInteraction()
        Sitedata.PA_LocalHost = CmbWELDEDEX_LocalIPaddresses.Text
    End Sub

    ''' <summary>
    ''' The two connection choices exclude each other. Checking the COM option sets TNCViaTCP False
    ''' and enables only the serial controls; otherwise only the TCP host and port controls are
    ''' enabled.
    ''' </summary>
    Private Sub RdbWELDEDEX_TNCviaCom_CheckedChanged(sender As Object, e As EventArgs) Handles RdbWELDEDEX_TNCviaCom.CheckedChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        ' TNCViaTCP is derived from the COM radio alone. For example, Checked True gives TNCViaTCP
        ' False.
        SingleStation.TNCViaTCP = Not RdbWELDEDEX_TNCviaCom.Checked

        If SingleStation.TNCViaTCP Then
            LblWELDEDEX_TNC_Comport.Enabled = False
            LblWELDEDEX_TNC_Baudrate.Enabled = False
            CmbPH3JTNCSerialPort.Enabled = False
            CmbPH3JTNCSerialBaud.Enabled = False
            BtnWELDEDEX_RefreshSerialport.Enabled = False
            LblWELDEDEX_TNC_TCPHost.Enabled = True
            LblWELDEDEX_TNC_TCPPort.Enabled = True
            TxtWELDEDEX_TNC_TCPHost.Enabled = True
            TxtWELDEDEX_TNC_TCPPort.Enabled = True
        Else
            LblWELDEDEX_TNC_Comport.Enabled = True
            LblWELDEDEX_TNC_Baudrate.Enabled = True
            CmbPH3JTNCSerialPort.Enabled = True
            CmbPH3JTNCSerialBaud.Enabled = True
            BtnWELDEDEX_RefreshSerialport.Enabled = True
            LblWELDEDEX_TNC_TCPHost.Enabled = False
            LblWELDEDEX_TNC_TCPPort.Enabled = False
            TxtWELDEDEX_TNC_TCPHost.Enabled = False
            TxtWELDEDEX_TNC_TCPPort.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Host and port are copied as typed on every text change, with no checking in these handlers.
    ''' </summary>
    Private Sub TxtWELDEDEX_TNC_TCPHost_TextChanged(sender As Object, e As EventArgs) Handles TxtWELDEDEX_TNC_TCPHost.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.TNCTCPHost = TxtWELDEDEX_TNC_TCPHost.Text
    End Sub

    Private Sub TxtWELDEDEX_TNC_TCPPort_TextChanged(sender As Object, e As EventArgs) Handles TxtWELDEDEX_TNC_TCPPort.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.TNCTCPPort = TxtWELDEDEX_TNC_TCPPort.Text
    End Sub

    Private Sub TxbSingleTeam_TextChanged(sender As Object, e As EventArgs) Handles TxbSingleTeam.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        Sitedata.Team = TxbSingleTeam.Text

    End Sub

    ''' <summary>
    ''' Show opens the other form without waiting, so Do_translate runs right away rather than after
    ''' that form closes.
    ''' </summary>
    Private Sub SwitchBasicModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SwitchBasicModeToolStripMenuItem.Click
        Frm_SwitchBasicMode.Show()
        Do_translate()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on unchecking as well as checking, and these three mode handlers have
    ''' no FormFilling guard. SetStartupMode therefore also runs when a button loses its check or is
    ''' set by code.
    ''' </summary>
    Private Sub RdbModeDualVHFUHF_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModeDualVHFUHF.CheckedChanged

        SetStartupMode("DUAL_RMS_BOTH")

    End Sub
    Private Sub RdbModeDualVHFOnly_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModeDualVHFOnly.CheckedChanged

        SetStartupMode("DUAL_RMS_VHF")

    End Sub

    Private Sub RdbModeDualUHFOnly_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModeDualUHFOnly.CheckedChanged
        'Note, Sitedata.BasicMode is set in this sub.
        SetStartupMode("DUAL_RMS_UHF")
    End Sub

    ''' <summary>
    ''' VHF counterpart of the single-station TNC type handler, writing to DualRMS_First and the VHF
    ''' controls. The Virtual Ether defaults apply only in the dual basic mode; the local
    ''' command-port defaults apply in any mode.
    ''' </summary>
    Private Sub CmbVHFTNCType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFTNCType.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.TNCType = CmbVHFTNCType.Text
        If TNCHasMultiplePorts(DualRMS_First.TNCType) Then
            LblVHF_TNCPort.Visible = True
            CmbVHFTNCPort.Visible = True
        Else
            LblVHF_TNCPort.Visible = False
            CmbVHFTNCPort.Visible = False
        End If
        '...for comports is set in Comport_set, because there is no comport selected yet...

        With Sitedata
            ' Location and Team live in the shared Sitedata, so this branch and its UHF twin write
            ' the same fields and the same dual-station boxes. Only the TCP host is set here; the
            ' port is left as it was.
            If DualRMS_First.TNCType = "Virtual Ether" Then
                Select Case Sitedata.BasicMode
                    Case "Dual RMS / Relay Trimode"
                        FormFilling = True
                        .Location = "Virtual Ether"
                        .Team = "Test"
                        DualRMS_First.Frequency = "101.010"
                        DualRMS_First.TNCViaTCP = True
                        TxbDualLocation.Text = .Location
                        TxbDualTeam.Text = .Team
                        TxbDualVHFFrequency.Text = DualRMS_First.Frequency
                        'Dual one port, dual client
                        DualRMS_First.TNCTCPHost = "webtnc.example"
                        TxbVHFTNCTCPHost.Text = DualRMS_First.TNCTCPHost
                        FormFilling = False
                        ' The VHF TCP radio is checked after FormFilling is lowered, so handlers
                        ' guarded by the flag do run for it.
                        RdbDualWELDEDEX_VHFViaTCP.Checked = True
                End Select
            End If
            ' The TCP radio is checked before FormFilling is raised. The host and port boxes are
            ' written inside the flag, so their TextChanged handlers return without storing the
            ' text again.
            If DualRMS_First.TNCType = "UZ7HO SoundModem" Then
                DualRMS_First.TNCViaTCP = True
                DualRMS_First.TNCTCPHost = "127.0.0.1"
                DualRMS_First.TNCTCPPort = DualRMS_First.Default_UZ7HO_CommandPort
                'Set tcp prt aan de TNC kant... Kan niet met het protocol

                RdbDualWELDEDEX_VHFViaTCP.Checked = True
                FormFilling = True      'te vermijden dt TxtWELDEDEX_TNC_TCPHost_TextChanged hoeft te worden uitgevoerd
                TxbVHFTNCTCPHost.Text = DualRMS_First.TNCTCPHost
                TxbVHFTNCTCPPort.Text = DualRMS_First.TNCTCPPort
                FormFilling = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' The window title is rebuilt after each change, so it follows the callsign as it is typed.
    ''' </summary>
    Private Sub TxbVHFCallsign_TextChanged(sender As Object, e As EventArgs) Handles TxbVHFCallsign.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.Callsign = TxbVHFCallsign.Text

        SetMainWindowTitle()

    End Sub

    ''' <summary>
    ''' Filters callsign keystrokes for both the VHF and the single-station callsign box. Letters
    ''' and digits pass, lowercase is upper-cased, backspace is kept, and any other character is
    ''' replaced.
    ''' </summary>
    Private Sub TxbVHFCallsign_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbVHFCallsign.KeyPress, TxtCallsign.KeyPress
        Select Case e.KeyChar
            Case "A" To "Z"
            Case "a" To "z"
                ' Example: typing 'k' puts 'K' in the box.
                e.KeyChar = UCase(e.KeyChar)
            Case "0" To "9"
            Case vbBack
            Case Else
                ' Keys such as '-' or '/' end up here and have their character replaced.
                e.KeyChar = ""
        End Select
    End Sub

    Private Sub TxbVHFWinlinkPassword_TextChanged(sender As Object, e As EventArgs) Handles TxbVHFWinlinkPassword.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.WinlinkPassword = TxbVHFWinlinkPassword.Text
    End Sub


    Private Sub CmbVHFTNCPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFTNCPort.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.TNCPort = CmbVHFTNCPort.Text
    End Sub

    Private Sub CmbVHFTNCComPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFTNCComPort.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        Dim Helppos As Integer
        Dim Helpstring As String
        'tnc has a label and a comport number
        Helppos = InStr(CmbVHFTNCComPort.Text, " ")
        ' The list entry holds the port name, a space and a label, and only the part before the
        ' first space is stored. For example, "COM3 USB" gives InStr 5 and Mid(text, 1, 4) =
        ' "COM3".
        Helpstring = Mid(CmbVHFTNCComPort.Text, 1, Helppos - 1)
        DualRMS_First.TNCComPort = Helpstring
    End Sub

    Private Sub CmbVHFTNCComBaud_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFTNCComBaud.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.TNCComBaud = CmbVHFTNCComBaud.Text
    End Sub

    Private Sub TxbVHFTNCTCPHost_TextChanged(sender As Object, e As EventArgs) Handles TxbVHFTNCTCPHost.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.TNCTCPHost = TxbVHFTNCTCPHost.Text

    End Sub

    Private Sub TxbVHFTNCTCPPort_TextChanged(sender As Object, e As EventArgs) Handles TxbVHFTNCTCPPort.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.TNCTCPPort = TxbVHFTNCTCPPort.Text
    End Sub

    Private Sub CmbVHFPacketLength_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFPacketLength.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.PacketLength = CmbVHFPacketLength.Text
    End Sub

    Private Sub NudVHFMaxFrames_ValueChanged(sender As Object, e As EventArgs) Handles NudVHFMaxFrames.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.MaxFrames = NudVHFMaxFrames.Value
    End Sub

    Private Sub NudVHFMaxRetries_ValueChanged(sender As Object, e As EventArgs) Handles NudVHFMaxRetries.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.MaxRetries = NudVHFMaxRetries.Value
    End Sub

    Private Sub NudVHFMaxStreams_ValueChanged(sender As Object, e As EventArgs) Handles NudVHFMaxStreams.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.MaxStreams = NudVHFMaxStreams.Value
    End Sub

    ''' <summary>
    ''' The PHG values are stored as list positions, not texts, so they depend on the order of the
    ''' combo box items. SelectedIndex is -1 when nothing is selected.
    ''' </summary>
    Private Sub CmbVHFPHGPower_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFPHGPower.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.PHGPower = CmbVHFPHGPower.SelectedIndex
    End Sub

    Private Sub CmbVHFPHGHeight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFPHGHeight.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.PHGHeight = CmbVHFPHGHeight.SelectedIndex
    End Sub

    Private Sub CmbVHFPHGGain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFPHGGain.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.PHGGain = CmbVHFPHGGain.SelectedIndex
    End Sub

    Private Sub CmbVHFPHGDirection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbVHFPHGDirection.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.PHGDirection = CmbVHFPHGDirection.SelectedIndex
    End Sub

    ''' <summary>
    ''' The UHF handlers from here on mirror the VHF ones above, storing into DualRMS_Second.
    ''' </summary>
    Private Sub TxbUHFCallsign_TextChanged(sender As Object, e As EventArgs) Handles TxbUHFCallsign.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.Callsign = TxbUHFCallsign.Text

        SetMainWindowTitle()
    End Sub

    ''' <summary>
    ''' Same filter as the VHF callsign box, attached only to the UHF callsign box.
    ''' </summary>
    Private Sub TxbUHFCallsign_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbUHFCallsign.KeyPress
        Select Case e.KeyChar
            Case "A" To "Z"
            Case "a" To "z"
                e.KeyChar = UCase(e.KeyChar)
            Case "0" To "9"
            Case vbBack
            Case Else
                e.KeyChar = ""
        End Select
    End Sub

    Private Sub TxbUHFWinlinkPassword_TextChanged(sender As Object, e As EventArgs) Handles TxbUHFWinlinkPassword.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.WinlinkPassword = TxbUHFWinlinkPassword.Text
    End Sub

    ''' <summary>
    ''' Same steps as the VHF TNC type handler, applied to DualRMS_Second and the UHF controls. Its
    ''' Virtual Ether branch overwrites the same shared Location and Team as the VHF branch.
    ''' </summary>
    Private Sub CmbUHFTNCType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFTNCType.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.TNCType = CmbUHFTNCType.Text
        If TNCHasMultiplePorts(DualRMS_Second.TNCType) Then
            LblUHF_TNCPort.Visible = True
            CmbUHFTNCPort.Visible = True
        Else
            LblUHF_TNCPort.Visible = False
            CmbUHFTNCPort.Visible = False
        End If
        '...for comports is set in Comport_set, because there is no comport selected yet...

        With Sitedata
            If DualRMS_Second.TNCType = "Virtual Ether" Then
                Select Case Sitedata.BasicMode
                    Case "Dual RMS / Relay Trimode"
                        FormFilling = True
                        .Location = "Virtual Ether"
                        .Team = "Test"
                        DualRMS_Second.Frequency = "101.010"
                        DualRMS_Second.TNCViaTCP = True
                        TxbDualLocation.Text = .Location
                        TxbDualTeam.Text = .Team
                        TxbDualUHFFrequency.Text = DualRMS_Second.Frequency
                        DualRMS_Second.TNCTCPHost = "webtnc.example"
                        TxbUHFTNCTCPHost.Text = DualRMS_Second.TNCTCPHost
                        FormFilling = False
                        RdbDualWELDEDEX_UHFViaTCP.Checked = True
                End Select
            End If
            If DualRMS_Second.TNCType = "UZ7HO SoundModem" Then
                DualRMS_Second.TNCViaTCP = True
                DualRMS_Second.TNCTCPHost = "127.0.0.1"
                DualRMS_Second.TNCTCPPort = DualRMS_Second.Default_UZ7HO_CommandPort
                'Set tcp prt aan de TNC kant... Kan niet met het protocol

                RdbDualWELDEDEX_UHFViaTCP.Checked = True
                FormFilling = True      'te vermijden dt TxtWELDEDEX_TNC_TCPHost_TextChanged hoeft te worden uitgevoerd
                TxbUHFTNCTCPHost.Text = DualRMS_Second.TNCTCPHost
                TxbUHFTNCTCPPort.Text = DualRMS_Second.TNCTCPPort
                FormFilling = False
            End If
        End With
    End Sub

    Private Sub CmbUHFTNCPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFTNCPort.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.TNCPort = CmbUHFTNCPort.Text
    End Sub

    Private Sub CmbUHFTNCComPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFTNCComPort.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        Dim Helppos As Integer
        Dim Helpstring As String
        'tnc has a label and a comport number
        Helppos = InStr(CmbUHFTNCComPort.Text, " ")
        ' Same split as for the VHF COM port: only the text before the first space is kept.
        Helpstring = Mid(CmbUHFTNCComPort.Text, 1, Helppos - 1)
        DualRMS_Second.TNCComPort = Helpstring
    End Sub

    Private Sub CmbUHFTNCCOMBaud_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFTNCCOMBaud.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.TNCComBaud = CmbUHFTNCCOMBaud.Text
    End Sub

    Private Sub TxbUHFTNCTCPHost_TextChanged(sender As Object, e As EventArgs) Handles TxbUHFTNCTCPHost.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.TNCTCPHost = TxbUHFTNCTCPHost.Text
    End Sub

    Private Sub TxbUHFTNCTCPPort_TextChanged(sender As Object, e As EventArgs) Handles TxbUHFTNCTCPPort.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.TNCTCPPort = TxbUHFTNCTCPPort.Text
    End Sub

    Private Sub CmbUHFPacketLength_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFPacketLength.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.PacketLength = CmbUHFPacketLength.Text
    End Sub

    Private Sub NudUHFMaxFrames_ValueChanged(sender As Object, e As EventArgs) Handles NudUHFMaxFrames.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.MaxFrames = NudUHFMaxFrames.Value
    End Sub

    Private Sub NudUHFMaxRetries_ValueChanged(sender As Object, e As EventArgs) Handles NudUHFMaxRetries.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.MaxRetries = NudUHFMaxRetries.Value
    End Sub

    Private Sub NudUHFMaxStreams_ValueChanged(sender As Object, e As EventArgs) Handles NudUHFMaxStreams.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.MaxStreams = NudUHFMaxStreams.Value
    End Sub

    ''' <summary>
    ''' Opens the main window with the settings of DWC.ini for the saved profile and basic mode.
    ''' </summary>
    Public Sub Laad_FrmMain()
        ' The serial port list is gathered first and Init_app then sets up the window.
        ' ResetUserInteraction runs after both, just before the form is shown.
        GetCommPortList()
        Init_app()
        ResetUserInteraction()
        Show()
    End Sub

    Public Sub SetMainWindowTitle()
        ' In the dual basic mode the title shows both callsigns, e.g. "Title, CALL1, CALL2". Every
        ' other mode shows only the single-station callsign, e.g. "Title, CALL1".
        If Sitedata.BasicMode = "Dual RMS / Relay Trimode" Then
            Text = cThisApp.Title & ", " & DualRMS_First.Callsign & ", " & DualRMS_Second.Callsign
        Else
            Text = cThisApp.Title & ", " & SingleStation.Callsign
        End If
    End Sub

    ''' <summary>
    ''' The menu bar takes the colour of the check status.
    ''' </summary>
    Public Sub SetColorMenuStrip()
        Select Case TheCheckStatus
            Case CheckStatus.Green
                MenuStrip1.BackColor = Status_Color_Green
            Case CheckStatus.Beta
                MenuStrip1.BackColor = Status_Color_Beta
            Case CheckStatus.Amber
                MenuStrip1.BackColor = Status_Color_Amber
            Case CheckStatus.Red
                MenuStrip1.BackColor = Status_Color_Red
            ' Any status value not matched above falls through to Status_Color_Unknown.
            Case Else
                MenuStrip1.BackColor = Status_Color_Unknown
        End Select
    End Sub

    ''' <summary>
    ''' Undoes a previous Switch_basicmode: all tab pages in designer order and the controls it hides.
    ''' The first page is selected, since Mono leaves a removed selected page's successor blank.
    ''' </summary>
    Public Sub RefreshForm()
        TabControl1.SelectedIndex = 0
        ' The array gives the designer order, and each array index is also the position where a
        ' missing page is inserted.
        Dim Pages() As TabPage = {Tab_General, Tab_StationInfo, Tab_WELDEDEX_Packet, Tab_StationInfoDualRMS, Tab_VHF_RMS, Tab_UHF_RMS, Tab_ProgramStatus, Tab_SyncFolder}
        For Index As Integer = 0 To UBound(Pages)
            ' Pages are restored in ascending order, so all earlier pages are already present when
            ' a page is inserted. For example, if only Tab_VHF_RMS (index 4) is missing, it goes
            ' back between Tab_StationInfoDualRMS and Tab_UHF_RMS. Contains keeps pages that are
            ' present from being added twice.
            If Not TabControl1.TabPages.Contains(Pages(Index)) Then TabControl1.TabPages.Insert(Index, Pages(Index))
        Next
        For Each Ctrl As Control In {RdbModeWinlinkExpress, RdbModeWinlinkExpressNP, RdbModePacket, RdbModePacketRelay, RdbModeRelayExpress, RdbModeDualVHFUHF, NudMaxStreams, LblMaxStreams}
            Ctrl.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' These wrappers fill the single-station or the dual-station address list. Host stays ByRef so
    ''' that a replaced value reaches the caller.
    ''' </summary>
    Public Sub Fill_LocalIPAddresses(ByRef Host As String)
        FillLocalIPAddresses(CmbWELDEDEX_LocalIPaddresses, Host)
    End Sub

    Public Sub Fill_LocalIPAddresses_DualRMS(ByRef Host As String)
        FillLocalIPAddresses(CmbLocalIPAddress, Host)
    End Sub

    ''' <summary>
    ''' Lists the IPv4 addresses of this computer and selects Host; a Host not in the list becomes the
    ''' first address.
    ''' </summary>
    Private Sub FillLocalIPAddresses(CmbBox As ComboBox, ByRef Host As String)
        CmbBox.Items.Clear()
        CmbBox.Items.AddRange(Split(GetIpAddresses(), ";"))
        ' A host missing from the list is replaced in the caller's variable too, since Host is
        ' ByRef. The selection then matches a listed item.
        If Not CmbBox.Items.Contains(Host) Then Host = CmbBox.Items(0)
        CmbBox.SelectedItem = Host
    End Sub

    ''' <summary>
    ''' Language menu option was selected.
    ''' </summary>
    Public Sub MyLanguageMenuItems_Click(sender As Object, e As EventArgs)
        ' The clicked item's Name, not its caption, is the language key handed to m_Lang.
        Dim MyItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        m_Lang.Language = MyItem.Name
        ' Every item in the language menu is unchecked before the chosen one is checked, so only
        ' the chosen one stays checked.
        For Each Toolstripitem As ToolStripMenuItem In LanguageToolStripMenuItem.DropDownItems
            Toolstripitem.CheckState = CheckState.Unchecked
        Next
        MyItem.CheckState = CheckState.Checked
        Do_translate()
        ' The program list and the synchronized folder summary are built with translated texts.
        Fill_ProgramInfo_Tab()
        Fill_SyncFolder_Tab()
    End Sub

    ''' <summary>
    ''' The name typed in the profile box becomes a new profile holding the current settings. An
    ''' existing name is loaded instead.
    ''' </summary>
    Public Sub EnterNewProfileToList()
        ' The profile name is taken as typed from the combo box text.
        Dim NewProfile As String = CmbProfiles.Text
        ' An existing name is only selected in the list; nothing is written in that case.
        If Check_profile(NewProfile) Then
            CmbProfiles.SelectedItem = NewProfile
            Exit Sub
        End If
        ' The current settings are saved under the old profile, then written again under the new one.
        IniWriteSiteData()
        IniWriteSingleStation()
        ' Profiles are kept as one comma-separated string. For example, "Home" plus "Field" gives
        ' "Home,Field". The new name then becomes the default before the settings are written.
        StrProfileList = StrProfileList & "," & NewProfile
        StrProfileDefault = NewProfile
        ' Settings are written before the site and station data, so the updated profile list and
        ' default are saved first.
        IniWriteSettings()
        IniWriteSiteData()
        IniWriteSingleStation()
        ' Status bar, station tab and window title are refreshed to show the new profile.
        Toolstripstatus_profile()
        Fill_StationInfo_Tab()
        SetMainWindowTitle()
    End Sub

End Class
