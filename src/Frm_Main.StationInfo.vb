' Event handlers for the station-information, packet and profile controls of the main form copy
' each user edit into the shared settings objects WinlinkConfig.Sitedata, SingleStation,
' DualRMS_First and DualRMS_Second, and report the edit through UserInteraction. A shared
' FormFilling flag ties them together: most handlers return at once while it is set, and handlers
' that write into other controls raise it around those writes so the target controls' own handlers
' do not echo the change back. Locator and latitude/longitude boxes are kept in step in both
' directions through MH2latlon and LatLon2MH, and the background colors show which side is the
' source. Profile handlers save the current profile, switch to or delete it, then reload the
' settings and refill the tabs. The start/stop button either stops the station programs or writes
' their configuration and launches them.
Imports System.IO
Imports System.Threading

Partial Public Class Frm_Main
    Inherits Form

    ''' <summary>
    ''' The four UHF PHG combos store only the selected index in DualRMS_Second. Unlike the single
    ''' station combos further down, they build no PHG text.
    ''' </summary>
    Private Sub CmbUHFPHGPower_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFPHGPower.SelectedIndexChanged
        ' FormFilling is set while code fills the form, so a programmatic selection is not stored
        ' as a user choice.
        If FormFilling Then Exit Sub
        UserInteraction()
        DualRMS_Second.PHGPower = CmbUHFPHGPower.SelectedIndex
    End Sub


    Private Sub CmbUHFPHGHeight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFPHGHeight.SelectedIndexChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        DualRMS_Second.PHGHeight = CmbUHFPHGHeight.SelectedIndex
    End Sub

    Private Sub CmbUHFPHGGain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFPHGGain.SelectedIndexChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        DualRMS_Second.PHGGain = CmbUHFPHGGain.SelectedIndex
    End Sub

    Private Sub CmbUHFPHGDirection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUHFPHGDirection.SelectedIndexChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        DualRMS_Second.PHGDirection = CmbUHFPHGDirection.SelectedIndex
    End Sub


    ''' <summary>
    ''' Accepts a locator only at lengths 6, 8 or 10 and then derives latitude and longitude from
    ''' it. For example, five characters turn the box pink and store nothing, and six characters are
    ''' stored and converted.
    ''' </summary>
    Private Sub TxbLocMHLocator_TextChanged(sender As Object, e As EventArgs) Handles TxbLocMHLocator.TextChanged

        If FormFilling Then Exit Sub

        UserInteraction()

        Dim dlatitude As Double = 0
        Dim dlongitude As Double = 0

        Dim mhLen As Integer = TxbLocMHLocator.Text.Length

        ' Lengths below six and the odd lengths 7 and 9 are marked pink as incomplete. Nothing is
        ' written to the settings for these lengths.
        If mhLen < 6 Then
            TxbLocMHLocator.BackColor = Color.Pink
        ElseIf mhLen = 7 Then
            TxbLocMHLocator.BackColor = Color.Pink
        ElseIf mhLen = 9 Then
            TxbLocMHLocator.BackColor = Color.Pink
        End If

        ' A complete locator becomes the stored position source. Green on the locator and white on
        ' the coordinate boxes shows which side the user typed.
        If ((TxbLocMHLocator.Text.Length = 6) Or (TxbLocMHLocator.Text.Length = 8) Or (TxbLocMHLocator.Text.Length = 10)) Then


            WinlinkConfig.Sitedata.Locator = TxbLocMHLocator.Text
            TxbLocMHLocator.BackColor = Color.LightGreen
            TxbLocLatitude.BackColor = Color.White
            TxbLocLongitude.BackColor = Color.White
            ' FormFilling is raised before the coordinate boxes are written. Otherwise
            ' TxbLocLatitude_TextChanged and TxbLocLongitude_TextChanged would run, recompute the
            ' locator from the coordinates, overwrite what the user typed and clear LocationUseMh.
            FormFilling = True

            WinlinkConfig.Sitedata.LocationUseMh = True

            ' MH2latlon returns both coordinates through its ByRef arguments, which start at 0
            ' above.
            MH2latlon(WinlinkConfig.Sitedata.Locator, dlatitude, dlongitude)

            WinlinkConfig.Sitedata.Latitude = dlatitude
            WinlinkConfig.Sitedata.Longitude = dlongitude

            TxbLocLatitude.Text = DoubleToString(dlatitude)
            TxbLocLongitude.Text = DoubleToString(dlongitude)
            FormFilling = False
        End If

    End Sub

    ''' <summary>
    ''' Latitude edit in the single station layout. The locator is rebuilt from the new latitude and
    ''' the longitude already stored, so typing only one coordinate still yields a locator.
    ''' </summary>
    Private Sub TxtLattitude_TextChanged(sender As Object, e As EventArgs) Handles TxtLattitude.TextChanged
        If FormFilling Then Exit Sub
        UserInteraction()

        WinlinkConfig.Sitedata.Latitude = StringToDouble(TxtLattitude.Text)
        WinlinkConfig.Sitedata.Locator = LatLon2MH(WinlinkConfig.Sitedata.Latitude, WinlinkConfig.Sitedata.Longitude)
        ' The guard keeps TxtLocator_TextChanged from converting the generated locator back into
        ' coordinates while it is written into the box.
        FormFilling = True
        TxtLocator.Text = WinlinkConfig.Sitedata.Locator
        ' Clearing LocationUseMh marks the typed coordinates, not the locator, as the position
        ' source. The colors set below mirror that.
        WinlinkConfig.Sitedata.LocationUseMh = False
        TxtLocator.BackColor = Color.White
        TxtLattitude.BackColor = Color.LightGreen
        TxtLongitude.BackColor = Color.LightGreen
        FormFilling = False
        Refresh()
    End Sub

    ''' <summary>
    ''' Mirror of TxtLattitude_TextChanged for longitude. The locator is rebuilt from the stored
    ''' latitude and the new longitude.
    ''' </summary>
    Private Sub TxtLongitude_TextChanged(sender As Object, e As EventArgs) Handles TxtLongitude.TextChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.Longitude = StringToDouble(TxtLongitude.Text)
        WinlinkConfig.Sitedata.Locator = LatLon2MH(WinlinkConfig.Sitedata.Latitude, WinlinkConfig.Sitedata.Longitude)
        FormFilling = True
        TxtLocator.Text = WinlinkConfig.Sitedata.Locator
        WinlinkConfig.Sitedata.LocationUseMh = False
        TxtLocator.BackColor = Color.White
        TxtLattitude.BackColor = Color.LightGreen
        TxtLongitude.BackColor = Color.LightGreen
        FormFilling = False
        Refresh()
    End Sub

    ''' <summary>
    ''' Location and team have no FormFilling check. They therefore also store the text that code
    ''' writes into these boxes while filling the form.
    ''' </summary>
    Private Sub TxbDualLocation_TextChanged(sender As Object, e As EventArgs) Handles TxbDualLocation.TextChanged
        UserInteraction()
        WinlinkConfig.Sitedata.Location = TxbDualLocation.Text
    End Sub

    Private Sub TxbDualTeam_TextChanged(sender As Object, e As EventArgs) Handles TxbDualTeam.TextChanged
        UserInteraction()
        WinlinkConfig.Sitedata.Team = TxbDualTeam.Text
    End Sub

    ''' <summary>
    ''' One button with two roles, chosen by its current caption. With caption ITEM0213 it writes
    ''' the position into the Aprsis32 XML after a confirmation and then shows caption ITEM0214.
    ''' With any other caption it reads the position back from that XML into the location boxes and
    ''' restores ITEM0213.
    ''' </summary>
    Private Sub BtnLocGetAPRSISPosition_Click(sender As Object, e As EventArgs) Handles BtnLocGetAPRSISPosition.Click

        Dim XmlAprsis As String

        Dim msgtitel As String
        Dim msgText As String
        Dim pStyle As MsgBoxStyle = vbOKCancel Or vbInformation

        msgtitel = cThisApp.Title & ", " & m_Lang.Translate_Text("ITEM0215", "", "", "")
        msgText = m_Lang.Translate_Text("ITEM0216", "", "", "")

        ' The button is disabled during the work so a second click cannot start the sequence again
        ' while the waits below run.
        If BtnLocGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213", "", "", "") Then
            BtnLocGetAPRSISPosition.Enabled = False
            BtnLocGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0214", "", "", "")

            Select Case MsgBox(msgText, pStyle, msgtitel)
                ' The Aprsis32 process is stopped before its XML file is written. It is restarted
                ' only if Aprsis32_writepos reports success. The caption keeps ITEM0214, so the
                ' next click takes the read branch.
                Case vbOK

                    With ProgramPaths
                        Proc_stop(.ProcAprsis32, False)
                        Wait(500)
                        If (Aprsis32_writepos(.Aprsis32 & Path.DirectorySeparatorChar & .XmlAprsis32)) Then
                            Proc_start(.ExeAprsis32, .Aprsis32, "")
                        End If

                        Wait(1500)
                        BtnLocGetAPRSISPosition.Enabled = True
                    End With

                ' Cancel restores the original caption, so the button stays in its write role.
                Case Else

                    BtnLocGetAPRSISPosition.Enabled = True
                    BtnLocGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213", "", "", "")
                    Exit Sub

            End Select

        Else
            BtnLocGetAPRSISPosition.Enabled = False


            ' Read branch: the process is stopped and given a second before its XML is read.
            ' Nothing on the form changes if Aprsis32_readpos returns False.
            XmlAprsis = ProgramPaths.Aprsis32 & Path.DirectorySeparatorChar & ProgramPaths.XmlAprsis32
            Proc_stop(ProgramPaths.ProcAprsis32, False)
            Wait(1000)

                If (Aprsis32_readpos(XmlAprsis)) Then
                    TxbLocLatitude.Text = DoubleToString(Sitedata.Latitude)
                    TxbLocLongitude.Text = DoubleToString(Sitedata.Longitude)

                    ' The locator is derived from the read coordinates. It is written under
                    ' FormFilling so TxbLocMHLocator_TextChanged does not convert it back.
                    Sitedata.Locator = LatLon2MH(WinlinkConfig.Sitedata.Latitude, WinlinkConfig.Sitedata.Longitude)

                    FormFilling = True
                    TxbLocMHLocator.Text = Sitedata.Locator

                    Sitedata.LocationUseMh = False
                    TxbLocMHLocator.BackColor = Color.White
                    TxbLocLatitude.BackColor = Color.LightGreen
                    TxbLocLongitude.BackColor = Color.LightGreen
                    FormFilling = False
                End If

            ' The caption goes back to ITEM0213 whether or not the read succeeded, so the next
            ' click writes again.
            BtnLocGetAPRSISPosition.Text = m_Lang.Translate_Text("ITEM0213", "", "", "")
            BtnLocGetAPRSISPosition.Enabled = True


        End If
    End Sub

    ''' <summary>
    ''' Switches the VHF TNC link between serial and TCP. Only the controls for the chosen link stay
    ''' enabled. The COM port selection is copied into DualRMS_First in both cases, so a later
    ''' switch back to serial keeps it.
    ''' </summary>
    Private Sub RdbDualWELDEDEX_VHFViaTCP_CheckedChanged(sender As Object, e As EventArgs) Handles RdbDualWELDEDEX_VHFViaTCP.CheckedChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_First.TNCViaTCP = RdbDualWELDEDEX_VHFViaTCP.Checked

        If DualRMS_First.TNCViaTCP Then
            LblVHFComport.Enabled = False
            LblVHFBaudrate.Enabled = False
            CmbVHFTNCComPort.Enabled = False
            CmbVHFTNCComBaud.Enabled = False
            LblVHFTNCTCPHost.Enabled = True
            LblVHFTNCTCPPort.Enabled = True
            TxbVHFTNCTCPHost.Enabled = True
            TxbVHFTNCTCPPort.Enabled = True
        Else
            LblVHFComport.Enabled = True
            LblVHFBaudrate.Enabled = True
            CmbVHFTNCComPort.Enabled = True
            CmbVHFTNCComBaud.Enabled = True
            LblVHFTNCTCPHost.Enabled = False
            LblVHFTNCTCPPort.Enabled = False
            TxbVHFTNCTCPHost.Enabled = False
            TxbVHFTNCTCPPort.Enabled = False
        End If

        If CmbVHFTNCComPort.SelectedItem IsNot Nothing Then
            DualRMS_First.TNCComPort = CmbVHFTNCComPort.SelectedItem.ToString
        End If
    End Sub

    ''' <summary>
    ''' UHF counterpart of the VHF handler above. It works on DualRMS_Second and the UHF controls.
    ''' </summary>
    Private Sub RdbDualWELDEDEX_UHFViaTCP_CheckedChanged(sender As Object, e As EventArgs) Handles RdbDualWELDEDEX_UHFViaTCP.CheckedChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        DualRMS_Second.TNCViaTCP = RdbDualWELDEDEX_UHFViaTCP.Checked

        If DualRMS_Second.TNCViaTCP Then
            LblUHFComport.Enabled = False
            LblUHFBaudRate.Enabled = False
            CmbUHFTNCComPort.Enabled = False
            CmbUHFTNCCOMBaud.Enabled = False
            LblUHFTNCTCPHost.Enabled = True
            LblUHFTNCTCPPort.Enabled = True
            TxbUHFTNCTCPHost.Enabled = True
            TxbUHFTNCTCPPort.Enabled = True
        Else
            LblUHFComport.Enabled = True
            LblUHFBaudRate.Enabled = True
            CmbUHFTNCComPort.Enabled = True
            CmbUHFTNCCOMBaud.Enabled = True
            LblUHFTNCTCPHost.Enabled = False
            LblUHFTNCTCPPort.Enabled = False
            TxbUHFTNCTCPHost.Enabled = False
            TxbUHFTNCTCPPort.Enabled = False
        End If

        If CmbUHFTNCComPort.SelectedItem IsNot Nothing Then
            DualRMS_Second.TNCComPort = CmbUHFTNCComPort.SelectedItem.ToString
        End If
    End Sub

    Private Sub BtnCreate2ndRMSFolder_Click(sender As Object, e As EventArgs) Handles BtnCreate2ndRMSFolder.Click
        Frm_Recreate2ndRMSFolder.Show()
    End Sub

    ''' <summary>
    ''' A UHF frequency is stored only when it has exactly seven characters. For example, 6
    ''' characters turn the box pink and store nothing, 7 characters turn it white and are stored,
    ''' and 8 characters change neither color nor setting.
    ''' </summary>
    Private Sub TxbDualUHFFrequency_TextChanged(sender As Object, e As EventArgs) Handles TxbDualUHFFrequency.TextChanged
        Dim UHFFrequencyLength As Integer = 7

        If FormFilling Then Exit Sub
        UserInteraction()

        Dim freqLen As Integer = TxbDualUHFFrequency.Text.Length

        If freqLen < UHFFrequencyLength Then
            TxbDualUHFFrequency.BackColor = Color.Pink
        ElseIf freqLen = UHFFrequencyLength Then
            TxbDualUHFFrequency.BackColor = Color.White
            DualRMS_Second.Frequency = TxbDualUHFFrequency.Text
        End If

    End Sub

    ''' <summary>
    ''' Same seven-character rule as the UHF box, stored in DualRMS_First.
    ''' </summary>
    Private Sub TxbDualVHFFrequency_TextChanged(sender As Object, e As EventArgs) Handles TxbDualVHFFrequency.TextChanged
        Dim VHFFrequencyLength As Integer = 7

        If FormFilling Then Exit Sub
        UserInteraction()
        Dim freqLen As Integer = TxbDualVHFFrequency.Text.Length

        If freqLen < VHFFrequencyLength Then
            TxbDualVHFFrequency.BackColor = Color.Pink
        ElseIf freqLen = VHFFrequencyLength Then
            TxbDualVHFFrequency.BackColor = Color.White
            DualRMS_First.Frequency = TxbDualVHFFrequency.Text
        End If
    End Sub

    ''' <summary>
    ''' The RdbRMSRelay buttons here and the RbtOpMode buttons below write the same operating mode
    ''' codes into Sitedata. The codes are 1 for only when internet is available, 2 for radio-only
    ''' local hub, 3 for hold for internet, 4 for forwarding without CMS and 5 for local post
    ''' office.
    ''' </summary>
    Private Sub RdbRMSRelayRadioOnlyLocalMessageHub_CheckedChanged(sender As Object, e As EventArgs) Handles RdbRMSRelayRadioOnlyLocalMessageHub.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "2"

    End Sub

    Private Sub RdbRMSRelayRadioForwardingNoCMS_CheckedChanged(sender As Object, e As EventArgs) Handles RdbRMSRelayRadioForwardingNoCMS.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "4"
    End Sub

    Private Sub RdbRMSRelayHoldForInternetStoreMessages_CheckedChanged(sender As Object, e As EventArgs) Handles RdbRMSRelayHoldForInternetStoreMessages.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "3"
    End Sub

    ''' <summary>
    ''' The local IP selector is shown only while remote access is allowed.
    ''' Fill_LocalIPAddresses_DualRMS gets the stored PA_LocalHost each time the box is checked.
    ''' </summary>
    Private Sub ChbAllowRemoteAccess_CheckedChanged(sender As Object, e As EventArgs) Handles ChbAllowRemoteAccess.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.AllowRemoteAcces = ChbAllowRemoteAccess.Checked

        If ChbAllowRemoteAccess.Checked Then
            LblLocalIPAddress.Visible = True
            CmbLocalIPAddress.Visible = True
            Fill_LocalIPAddresses_DualRMS(WinlinkConfig.Sitedata.PA_LocalHost)
        Else
            LblLocalIPAddress.Visible = False
            CmbLocalIPAddress.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The shown text of the combo is stored as the local host address. This handler has no
    ''' FormFilling check, so it also runs when the list is filled.
    ''' </summary>
    Private Sub CmbLocalIPAddress_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbLocalIPAddress.SelectedIndexChanged
        UserInteraction()
        WinlinkConfig.Sitedata.PA_LocalHost = CmbLocalIPAddress.Text
    End Sub


    Private Sub RdbRMSRelayOnlyAcceptWhenInternetAvailable_CheckedChanged(sender As Object, e As EventArgs) Handles RdbRMSRelayOnlyAcceptWhenInternetAvailable.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "1"
    End Sub

    Private Sub RbtOpmodeOnlyWhenInternetAvailable_CheckedChanged(sender As Object, e As EventArgs) Handles RbtOpmodeOnlyWhenInternetAvailable.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "1"
    End Sub

    ''' <summary>
    ''' Shared by both locator boxes. Lower-case letters are turned to upper case, digits,
    ''' upper-case letters and Backspace pass unchanged, and any other key is blanked. For example,
    ''' "j" arrives as "J" and "-" is dropped.
    ''' </summary>
    Private Sub TxbLocMHLocator_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbLocMHLocator.KeyPress, TxtLocator.KeyPress

        UserInteraction()

        Select Case e.KeyChar
            Case "A"c To "Z"c
            Case "a"c To "z"c
                e.KeyChar = UCase(e.KeyChar)
            Case "0"c To "9"c
            Case ControlChars.Back
            Case Else
                e.KeyChar = ""
        End Select

    End Sub

    ''' <summary>
    ''' Single station PHG combos store their index and rebuild TxtPHG from all four stored PHG
    ''' values. A change in any one combo therefore refreshes the whole text.
    ''' </summary>
    Private Sub CmbPHGPower_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPHGPower.SelectedIndexChanged

        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.PHGPower = CmbPHGPower.SelectedIndex
        TxtPHG.Text = PHG_Text(SingleStation.PHGPower, SingleStation.PHGHeight, SingleStation.PHGGain, SingleStation.PHGDirection)

    End Sub

    Private Sub CmbPHGHeight_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPHGHeight.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.PHGHeight = CmbPHGHeight.SelectedIndex
        TxtPHG.Text = PHG_Text(SingleStation.PHGPower, SingleStation.PHGHeight, SingleStation.PHGGain, SingleStation.PHGDirection)

    End Sub

    Private Sub CmbPHGGain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPHGGain.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.PHGGain = CmbPHGGain.SelectedIndex
        TxtPHG.Text = PHG_Text(SingleStation.PHGPower, SingleStation.PHGHeight, SingleStation.PHGGain, SingleStation.PHGDirection)

    End Sub

    Private Sub CmbPHGDirection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPHGDirection.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.PHGDirection = CmbPHGDirection.SelectedIndex
        TxtPHG.Text = PHG_Text(SingleStation.PHGPower, SingleStation.PHGHeight, SingleStation.PHGGain, SingleStation.PHGDirection)

    End Sub

    ''' <summary>
    ''' Stores the Trimode flag straight from the check box.
    ''' </summary>
    Private Sub ChbEnableTrimode_CheckedChanged(sender As Object, e As EventArgs) Handles ChbEnableTrimode.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.Trimode = ChbEnableTrimode.Checked
    End Sub

    ''' <summary>
    ''' Dual layout counterpart of TxtLattitude_TextChanged. It stores the latitude, rebuilds the
    ''' locator from both stored coordinates and writes it under FormFilling.
    ''' </summary>
    Private Sub TxbLocLatitude_TextChanged(sender As Object, e As EventArgs) Handles TxbLocLatitude.TextChanged

        If FormFilling Then Exit Sub

        UserInteraction()
        WinlinkConfig.Sitedata.Latitude = StringToDouble(TxbLocLatitude.Text)
        WinlinkConfig.Sitedata.Locator = LatLon2MH(WinlinkConfig.Sitedata.Latitude, WinlinkConfig.Sitedata.Longitude)

        FormFilling = True
        TxbLocMHLocator.Text = WinlinkConfig.Sitedata.Locator
        WinlinkConfig.Sitedata.LocationUseMh = False
        TxbLocMHLocator.BackColor = Color.White
        TxbLocLatitude.BackColor = Color.LightGreen
        TxbLocLongitude.BackColor = Color.LightGreen
        FormFilling = False
    End Sub

    ''' <summary>
    ''' Longitude counterpart of TxbLocLatitude_TextChanged with the same steps.
    ''' </summary>
    Private Sub TxbLocLongitude_TextChanged(sender As Object, e As EventArgs) Handles TxbLocLongitude.TextChanged

        If FormFilling Then Exit Sub

        UserInteraction()
        WinlinkConfig.Sitedata.Longitude = StringToDouble(TxbLocLongitude.Text)
        WinlinkConfig.Sitedata.Locator = LatLon2MH(WinlinkConfig.Sitedata.Latitude, WinlinkConfig.Sitedata.Longitude)

        FormFilling = True
        TxbLocMHLocator.Text = WinlinkConfig.Sitedata.Locator
        WinlinkConfig.Sitedata.LocationUseMh = False
        TxbLocMHLocator.BackColor = Color.White
        TxbLocLatitude.BackColor = Color.LightGreen
        TxbLocLongitude.BackColor = Color.LightGreen
        FormFilling = False

    End Sub

    ''' <summary>
    ''' Only marks user activity. Switching back to COM is recorded by RdbDualWELDEDEX_VHFViaTCP_CheckedChanged,
    ''' which also fires when that button becomes unchecked.
    ''' </summary>
    Private Sub RdbVHFViaCom_CheckedChanged(sender As Object, e As EventArgs) Handles RdbVHFViaCom.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
    End Sub

    ''' <summary>
    ''' ProcKeyPress judges the key against the text already in the box. Any key it rejects is
    ''' blanked. The same rule is used by all four coordinate boxes.
    ''' </summary>
    Private Sub TxtLattitude_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtLattitude.KeyPress
        If ProcKeyPress(TxtLattitude.Text, e.KeyChar) = False Then e.KeyChar = ""
    End Sub

    Private Sub TxtLongitude_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtLongitude.KeyPress
        If ProcKeyPress(TxtLongitude.Text, e.KeyChar) = False Then e.KeyChar = ""
    End Sub

    Private Sub TxtLattitude_SizeChanged(sender As Object, e As EventArgs) Handles TxtLattitude.SizeChanged

    End Sub

    Private Sub TxbLocLatitude_SizeChanged(sender As Object, e As EventArgs) Handles TxbLocLatitude.SizeChanged

    End Sub

    Private Sub TxbLocLatitude_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbLocLatitude.KeyPress
        If ProcKeyPress(TxbLocLatitude.Text, e.KeyChar) = False Then e.KeyChar = ""
    End Sub

    Private Sub TxbLocLongitude_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxbLocLongitude.KeyPress
        If ProcKeyPress(TxbLocLongitude.Text, e.KeyChar) = False Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Switching profile saves the site and single station data first, while the old profile is
    ''' still the default. Only then does it make the selected name the default, read that profile's
    ''' data and refill the tabs and the title.
    ''' </summary>
    Private Sub CmbProfiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbProfiles.SelectedIndexChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        IniWriteSiteData()
        IniWriteSingleStation()
        WinlinkConfig.StrProfileDefault = CmbProfiles.Text
        Toolstripstatus_profile()
        IniReadSiteData()
        IniReadSingleStation()
        Fill_StationInfo_Tab()
        Fill_PH3JPacketTab()
        Call SetMainWindowTitle()
    End Sub

    ''' <summary>
    ''' Profile names take letters, digits, "-", "_" and Backspace. Lower case is raised to upper.
    ''' Each accepted key turns the box light pink to show an unsaved name, and a rejected key is
    ''' blanked and turns the box light yellow.
    ''' </summary>
    Private Sub CmbProfiles_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CmbProfiles.KeyPress

        Select Case e.KeyChar
            Case "A"c To "Z"c
                CmbProfiles.BackColor = Color.LightPink
            Case "a"c To "z"c
                CmbProfiles.BackColor = Color.LightPink
                e.KeyChar = UCase(e.KeyChar)
            Case "0"c To "9"c
                CmbProfiles.BackColor = Color.LightPink
            Case "-"c
                CmbProfiles.BackColor = Color.LightPink
            Case "_"c
                CmbProfiles.BackColor = Color.LightPink
            Case ControlChars.Back
                CmbProfiles.BackColor = Color.LightPink
            Case Else
                e.KeyChar = ""
                CmbProfiles.BackColor = Color.LightYellow
        End Select

    End Sub

    ''' <summary>
    ''' Single station frequency with the same exact seven-character rule as the dual boxes, stored
    ''' in SingleStation.
    ''' </summary>
    Private Sub TxbSingleRMSFrequency_TextChanged(sender As Object, e As EventArgs) Handles TxbSingleRMSFrequency.TextChanged

        Dim VHFFrequencyLength As Integer = 7

        If FormFilling Then Exit Sub
        UserInteraction()
        Dim freqLen As Integer = TxbSingleRMSFrequency.Text.Length

        If freqLen < VHFFrequencyLength Then
            TxbSingleRMSFrequency.BackColor = Color.Pink
        ElseIf freqLen = VHFFrequencyLength Then
            TxbSingleRMSFrequency.BackColor = Color.White
            SingleStation.Frequency = TxbSingleRMSFrequency.Text
        End If

    End Sub

    ''' <summary>
    ''' GetCommPortList refreshes the port list before FillComPorts rebuilds the combo. FillComPorts
    ''' gets the stored port as the one to select. FormFilling keeps the refill from being taken as
    ''' a user choice.
    ''' </summary>
    Private Sub BtnVHF_RefreshComPort_Click(sender As Object, e As EventArgs) Handles BtnVHF_RefreshComPort.Click
        GetCommPortList()
        FormFilling = True
        FillComPorts(CmbVHFTNCComPort, DualRMS_First.TNCComPort)

        FormFilling = False
    End Sub

    Private Sub Btn_UHF_RefreshComPorts_Click(sender As Object, e As EventArgs) Handles Btn_UHF_RefreshComPorts.Click
        GetCommPortList()
        FormFilling = True
        FillComPorts(CmbUHFTNCComPort, DualRMS_Second.TNCComPort)

        FormFilling = False

    End Sub

    ''' <summary>
    ''' An empty password character shows the text plainly, and "*" masks it again.
    ''' </summary>
    Private Sub ChbRMS1_ShowPassword_CheckedChanged(sender As Object, e As EventArgs) Handles ChbRMS1_ShowPassword.CheckedChanged
        If ChbRMS1_ShowPassword.Checked Then
            TxbVHFWinlinkPassword.PasswordChar = ""
        Else
            TxbVHFWinlinkPassword.PasswordChar = "*"
        End If
    End Sub

    Private Sub ChbRMS2_ShowPassword_CheckedChanged(sender As Object, e As EventArgs) Handles ChbRMS2_ShowPassword.CheckedChanged
        If ChbRMS2_ShowPassword.Checked Then
            TxbUHFWinlinkPassword.PasswordChar = ""
        Else
            TxbUHFWinlinkPassword.PasswordChar = "*"
        End If
    End Sub


    ''' <summary>
    ''' Each time the mouse leaves one of the port combos, its tooltip is set to the combo's current
    ''' full text.
    ''' </summary>
    Private Sub CmbPH3JTNCSerialPort_MouseLeave(sender As Object, e As EventArgs) Handles CmbPH3JTNCSerialPort.MouseLeave
        ToolTip1.SetToolTip(CmbPH3JTNCSerialPort, CmbPH3JTNCSerialPort.Text)
    End Sub

    Private Sub CmbVHFTNCComPort_MouseLeave(sender As Object, e As EventArgs) Handles CmbVHFTNCComPort.MouseLeave
        ToolTip1.SetToolTip(CmbVHFTNCComPort, CmbVHFTNCComPort.Text)
    End Sub

    Private Sub CmbUHFTNCComPort_MouseLeave(sender As Object, e As EventArgs) Handles CmbUHFTNCComPort.MouseLeave
        ToolTip1.SetToolTip(CmbUHFTNCComPort, CmbUHFTNCComPort.Text)
    End Sub

    Private Sub Button1_Click_4(sender As Object, e As EventArgs)
        Test()
    End Sub

    ''' <summary>
    ''' The menu item's check state is flipped here by code. The new state is copied into
    ''' cThisApp.UpdateBeta.
    ''' </summary>
    Private Sub UseBetaVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UseBetaVersionToolStripMenuItem.Click
        Dim tmpUpdateBeta As Boolean = Not UseBetaVersionToolStripMenuItem.Checked

        UseBetaVersionToolStripMenuItem.Checked = tmpUpdateBeta
        cThisApp.UpdateBeta = tmpUpdateBeta
    End Sub

    ''' <summary>
    ''' Stops the station programs when they run. Otherwise it writes their configuration for the
    ''' chosen mode and starts them through the start-up script, as the command line autorun does.
    ''' </summary>
    Private Sub BtnStartStop_Click(sender As Object, e As EventArgs) Handles BtnStartStop.Click
        Dim reason As String = ""
        ' Scan_programs_running decides the role of the button: running programs are stopped,
        ' otherwise a start is prepared.
        If Scan_programs_running() Then
            Stop_programs(True)
        Else
            ' Settings are saved before validation, so the check and the files written below use
            ' what is on the form now.
            Save_Settings()
            If Not CheckForValidData(reason) Then
                MsgBox(reason, MsgBoxStyle.Exclamation, cThisApp.Title)
                Exit Sub
            End If
            ' Dual RMS / Relay Trimode also needs a second RMS folder. Without one, nothing is
            ' written or started.
            If Sitedata.BasicMode = "Dual RMS / Relay Trimode" AndAlso Not CheckFor2RMSFolder() Then
                MsgBox(m_Lang.Translate_Text("CLI_2ndRMS_Folder_Error"), MsgBoxStyle.Exclamation, cThisApp.Title)
                Exit Sub
            End If
            ' Order matters here: the ports are scanned, then the configuration files and the
            ' start-up script are written, the summary is logged, and only then is the script run
            ' with the argument "auto".
            ScanAllPorts()
            WinlinkConfigFiles()
            CreateScript()
            ShowActionSummary(m_Lang.Translate_Text("CLI_Set_All_Config_Files"), StrLoggingFile)
            Proc_start(strDWS_Root & C_DWC_STARTUP_FOLDER & "\" & C_StartScriptNameNoAuto, strDWS_Root & C_DWC_STARTUP_FOLDER & "\", "auto")
        End If
        ' The button caption is refreshed in both branches, so it matches the new running state.
        Do_translate_button_startstop()
    End Sub

    Private Sub ChbEnableStartupAfterReboot_CheckedChanged(sender As Object, e As EventArgs) Handles ChbEnableStartupAfterReboot.CheckedChanged

    End Sub

    ''' <summary>
    ''' The stored flag is toggled and the check box is set from it, so the box always shows the
    ''' setting. The start-up script is rebuilt at once, which applies the change without pressing
    ''' start.
    ''' </summary>
    Private Sub ChbEnableStartupAfterReboot_Click(sender As Object, e As EventArgs) Handles ChbEnableStartupAfterReboot.Click
        WinlinkConfig.Sitedata.StartAfterReboot = Not WinlinkConfig.Sitedata.StartAfterReboot

        ChbEnableStartupAfterReboot.Checked = WinlinkConfig.Sitedata.StartAfterReboot
        CreateScript()

    End Sub


    ''' <summary>
    ''' Each mode radio button passes its own mode name to SetStartupMode. The handler does not
    ''' check whether its button became checked or unchecked.
    ''' </summary>
    Private Sub RdbModeWinlinkExpress_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModeWinlinkExpress.CheckedChanged
        SetStartupMode("WinlinkExpress")
    End Sub
    Private Sub RdbModeWinlinkExpressNP_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModeWinlinkExpressNP.CheckedChanged
        SetStartupMode("WinlinkExpressNoPacket")
    End Sub

    ''' <summary>
    ''' The beta choice is flipped in code and stored in Sitedata. The program checks, the program
    ''' info tab and the menu colors are then refreshed from it.
    ''' </summary>
    Private Sub UseWELDEDEXBetaVersionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UseWELDEDEXBetaVersionsToolStripMenuItem.Click
        UseWELDEDEXBetaVersionsToolStripMenuItem.Checked = Not UseWELDEDEXBetaVersionsToolStripMenuItem.Checked
        WinlinkConfig.Sitedata.UsePH3JBetaVersions = UseWELDEDEXBetaVersionsToolStripMenuItem.Checked

        CheckItemsFromCheckFile()
        Fill_ProgramInfo_Tab()
        SetColorMenuStrip()

    End Sub

    Private Sub RbtOpmodeLocalPostOffice_CheckedChanged(sender As Object, e As EventArgs)
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "5"
    End Sub

    Private Sub RdbRMSRelayLocalPostOffice_CheckedChanged(sender As Object, e As EventArgs)
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "5"
    End Sub

    Private Sub CmbProfiles_KeyUp(sender As Object, e As KeyEventArgs) Handles CmbProfiles.KeyUp
    End Sub

    ''' <summary>
    ''' Enter commits a non-empty profile name through EnterNewProfileToList. The box flashes green
    ''' for half a second before turning white, and an empty name turns it red. SuppressKeyPress
    ''' keeps Enter from reaching CmbProfiles_KeyPress, where it would be blanked and turn the box
    ''' yellow.
    ''' </summary>
    Private Sub CmbProfiles_KeyDown(sender As Object, e As KeyEventArgs) Handles CmbProfiles.KeyDown
        Select Case e.KeyValue
            Case Keys.Enter
                If CmbProfiles.Text <> "" Then
                    CmbProfiles.BackColor = Color.LightGreen
                    Call EnterNewProfileToList()
                    Wait(500)
                    CmbProfiles.BackColor = Color.White
                Else
                    CmbProfiles.BackColor = Color.Red
                End If
                e.SuppressKeyPress = True
        End Select

    End Sub

    ''' <summary>
    ''' The window title is refreshed after the callsign is stored.
    ''' </summary>
    Private Sub TxtCallsign_TextChanged(sender As Object, e As EventArgs) Handles TxtCallsign.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.Callsign = TxtCallsign.Text

        SetMainWindowTitle()
    End Sub

    Private Sub TxtWinlinkPW_TextChanged(sender As Object, e As EventArgs) Handles TxtWinlinkPW.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.WinlinkPassword = TxtWinlinkPW.Text
    End Sub

    ''' <summary>
    ''' Same show/hide switch as the RMS password boxes, for the single station password.
    ''' </summary>
    Private Sub CkbShowPasswords_CheckedChanged(sender As Object, e As EventArgs) Handles CkbShowPasswords.CheckedChanged
        If CkbShowPasswords.Checked Then
            TxtWinlinkPW.PasswordChar = ""
        Else
            TxtWinlinkPW.PasswordChar = "*"
        End If
    End Sub

    ''' <summary>
    ''' The single station's locator box, with the same rules as TxbLocMHLocator_TextChanged.
    ''' </summary>
    Private Sub TxtLocator_TextChanged(sender As Object, e As EventArgs) Handles TxtLocator.TextChanged
        ' FormFilling is checked first, so the box does not re-run the conversion when code writes
        ' a generated locator into it.
        If FormFilling Then Exit Sub

        UserInteraction()

        Dim dlatitude As Double = 0
        Dim dlongitude As Double = 0
        Dim mhLen As Integer = TxtLocator.Text.Length

        ' Incomplete lengths are only marked pink, and the stored locator stays as it was.
        If mhLen < 6 Or mhLen = 7 Or mhLen = 9 Then
            TxtLocator.BackColor = Color.Pink
        End If

        If mhLen = 6 Or mhLen = 8 Or mhLen = 10 Then
            Sitedata.Locator = TxtLocator.Text
            TxtLocator.BackColor = Color.LightGreen
            TxtLattitude.BackColor = Color.White
            TxtLongitude.BackColor = Color.White
            ' The guard keeps the coordinate box handlers from turning the written latitude and
            ' longitude back into a locator.
            FormFilling = True
            Sitedata.LocationUseMh = True
            MH2latlon(Sitedata.Locator, dlatitude, dlongitude)
            Sitedata.Latitude = dlatitude
            Sitedata.Longitude = dlongitude
            TxtLattitude.Text = DoubleToString(dlatitude)
            TxtLongitude.Text = DoubleToString(dlongitude)
            FormFilling = False
        End If
    End Sub

    Private Sub TxbSingleLocation_TextChanged(sender As Object, e As EventArgs) Handles TxbSingleLocation.TextChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        Sitedata.Location = TxbSingleLocation.Text
    End Sub

    Private Sub CmbPacketLength_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPacketLength.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.PacketLength = CmbPacketLength.Text
    End Sub

    Private Sub NudMaxFrames_ValueChanged(sender As Object, e As EventArgs) Handles NudMaxFrames.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.MaxFrames = NudMaxFrames.Value
    End Sub

    Private Sub NudMaxRetries_ValueChanged(sender As Object, e As EventArgs) Handles NudMaxRetries.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.MaxRetries = NudMaxRetries.Value
    End Sub

    Private Sub NudMaxStreams_ValueChanged(sender As Object, e As EventArgs) Handles NudMaxStreams.ValueChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.MaxStreams = NudMaxStreams.Value
    End Sub

    ''' <summary>
    ''' Same refresh pattern as the VHF and UHF buttons, for the single station TNC serial port
    ''' combo.
    ''' </summary>
    Private Sub BtnWELDEDEX_RefreshSerialport_Click(sender As Object, e As EventArgs) Handles BtnWELDEDEX_RefreshSerialport.Click
        GetCommPortList()
        FormFilling = True
        FillComPorts(CmbPH3JTNCSerialPort, SingleStation.TNCComPort)
        FormFilling = False
    End Sub

    ''' <summary>
    ''' For example, a combo text of "COM3 USB Serial" stores "COM3".
    ''' </summary>
    Private Sub CmbPH3JTNCSerialPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPH3JTNCSerialPort.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        ' The port name is the text before the first space, as on the VHF side.
        SingleStation.TNCComPort = Mid(CmbPH3JTNCSerialPort.Text, 1, InStr(CmbPH3JTNCSerialPort.Text, " ") - 1)
    End Sub

    Private Sub CmbPH3JTNCSerialBaud_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPH3JTNCSerialBaud.SelectedIndexChanged
        If FormFilling Then Exit Sub

        UserInteraction()
        SingleStation.TNCComBaud = CmbPH3JTNCSerialBaud.Text
    End Sub

    Private Sub RbtOpModeRadioOnlyLocalMessageHub_CheckedChanged(sender As Object, e As EventArgs) Handles RbtOpModeRadioOnlyLocalMessageHub.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "2"
    End Sub

    Private Sub RbtOpModeOnlyRadioForwardingNoCMS_CheckedChanged(sender As Object, e As EventArgs) Handles RbtOpModeOnlyRadioForwardingNoCMS.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "4"
    End Sub

    Private Sub RbtOpModeHoldForInternetStoreMessages_CheckedChanged(sender As Object, e As EventArgs) Handles RbtOpModeHoldForInternetStoreMessages.CheckedChanged
        If FormFilling Then Exit Sub
        UserInteraction()
        WinlinkConfig.Sitedata.RmsRelayOperatingMode = "3"
    End Sub

    Private Sub RdbModePacket_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModePacket.CheckedChanged
        SetStartupMode("RMSPacket")
    End Sub
    Private Sub RdbModePacketRelay_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModePacketRelay.CheckedChanged
        SetStartupMode("RMSRelay")
    End Sub
    Private Sub RdbModeRelayExpress_CheckedChanged(sender As Object, e As EventArgs) Handles RdbModeRelayExpress.CheckedChanged
        SetStartupMode("RMSRelayExpress")
    End Sub

    ''' <summary>
    ''' Records the visit of a tab page by its place: the first four pages of a single station mode
    ''' and the first five of dual mode are the ones CheckForValidData asks for.
    ''' </summary>
    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        ' Only tab changes made by the user are recorded, and pages after index 4 are not tracked.
        If FormFilling Then Exit Sub
        Select Case e.TabPageIndex
            Case 0
                TabsVisited.Tab0 = True
            Case 1
                TabsVisited.Tab1 = True
            Case 2
                TabsVisited.Tab2 = True
            Case 3
                TabsVisited.Tab3 = True
            Case 4
                TabsVisited.Tab4 = True
        End Select
    End Sub

    ''' <summary>
    ''' The comma-separated profile list becomes a List. For example, "A,B,C" with default "B"
    ''' removes section B, leaves "A,C" and makes "A" the default. The first remaining profile
    ''' always becomes the new default, and the settings are then saved, read back and shown.
    ''' </summary>
    Private Sub BtnDeleteProfile_Click(sender As Object, e As EventArgs) Handles BtnDeleteProfile.Click
        Dim ProfileList As New List(Of String)(Split(StrProfileList, ","))
        ' The last profile can not be deleted.
        If ProfileList.Count < 2 Then Exit Sub
        ' The ini section of the current default profile is deleted before its name leaves the
        ' list.
        IniDeleteSection(StrProfileDefault)
        ProfileList.Remove(StrProfileDefault)
        StrProfileList = Join(ProfileList.ToArray(), ",")
        StrProfileDefault = ProfileList(0)
        IniWriteSettings()
        Toolstripstatus_profile()
        IniReadSiteData()
        IniReadSingleStation()
        Fill_StationInfo_Tab()
        Fill_PH3JPacketTab()
        SetMainWindowTitle()
    End Sub

End Class
