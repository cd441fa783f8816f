''' <summary>
''' Drives Frm_Main's controls as a user would, after Station.Prepare and OpenMainWindow, then
''' checks module state (SingleStation, Sitedata, DualRMS_First) and the INI values that result.
''' Settings reach the INI only when Save settings is clicked, and reopening the window without an
''' INI text must show what was saved. While FormFilling is True, changes to the controls must not
''' be copied into the settings.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StationInfoIsSavedAndShownAfterARestart()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.TxtCallsign.Text = "PA2XYZ"
        Main.TxtWinlinkPW.Text = "secret"
        Main.TxbSingleLocation.Text = "Utrecht"
        Main.NudMaxFrames.Value = 2
        Main.CmbPH3JTNCSerialBaud.SelectedItem = "19200"
        ' This radio button is saved as operating mode 4.
        Main.RbtOpModeOnlyRadioForwardingNoCMS.Checked = True
        ' The window title ends with ", " plus the callsign as soon as the text changes, before
        ' any save.
        Assert.EndsWith(", PA2XYZ", Main.Text)
        Main.SaveSettingsToolStripMenuItem.PerformClick()
        Assert.Equal("PA2XYZ", Station.IniValue("Default_Profile", "Callsign"))
        Assert.Equal("4", Station.IniValue("Default_Profile", "RMS Relay Operating Mode"))

        Main = Station.OpenMainWindow()
        Assert.Equal("PA2XYZ", Main.TxtCallsign.Text)
        Assert.Equal("secret", Main.TxtWinlinkPW.Text)
        Assert.Equal("Utrecht", Main.TxbSingleLocation.Text)
        ' NumericUpDown.Value is a Decimal, hence 2D.
        Assert.Equal(2D, Main.NudMaxFrames.Value)
        Assert.Equal("19200", Main.CmbPH3JTNCSerialBaud.Text)
        Assert.True(Main.RbtOpModeOnlyRadioForwardingNoCMS.Checked)
    End Sub

    <Fact>
    Public Sub VHFTNCViaTCPNeedsNoCOMPort()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni.Replace("Normal RMS / Relay", "Dual RMS / Relay Trimode"))
        ' The list as FillComPorts leaves it on a machine without serial ports.
        FormFilling = True
        Main.CmbVHFTNCComPort.Items.Clear()
        FormFilling = False
        ' Toggling instead of setting makes the change happen whatever the INI chose; TNCViaTCP
        ' and the host box's Enabled must follow, with no COM port in the list.
        Main.RdbDualWELDEDEX_VHFViaTCP.Checked = Not Main.RdbDualWELDEDEX_VHFViaTCP.Checked
        Assert.Equal(Main.RdbDualWELDEDEX_VHFViaTCP.Checked, DualRMS_First.TNCViaTCP)
        Assert.Equal(Main.RdbDualWELDEDEX_VHFViaTCP.Checked, Main.TxbVHFTNCTCPHost.Enabled)
    End Sub

    <Fact>
    Public Sub FillingTheFormWritesNothing()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        FormFilling = True
        Main.TxtCallsign.Text = "PA9NOT"
        Main.TxbSingleLocation.Text = "Nowhere"
        FormFilling = False
        ' PA1ABC, the callsign loaded with SingleStationIni, must survive the text typed while
        ' filling.
        Assert.Equal("PA1ABC", SingleStation.Callsign)
        Assert.NotEqual("Nowhere", Sitedata.Location)
    End Sub

    <Fact>
    Public Sub LocatorAndLatitudeLongitudeFollowEachOther()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.TxtLocator.Text = "JO21AX"
        ' Worked: J and 2 give longitude 0 + 4 and X adds 0, so 4.0; O and 1 give latitude 51, and
        ' X adds 23 × 2.5 minutes, so 51.958333, the subsquare's south-west corner.
        Assert.Equal(51.958333, Sitedata.Latitude, 5)
        Assert.Equal(4.0, Sitedata.Longitude, 5)
        Assert.Equal(4.0, StringToDouble(Main.TxtLongitude.Text), 5)
        Main.TxtLocator.Text = "JO21A"
        ' A five-character locator is not accepted and the box turns pink.
        Assert.Equal(Color.Pink, Main.TxtLocator.BackColor)
        Main.TxtLattitude.Text = "52"
        ' Latitude 52 with longitude 4.0 gives the ten-character locator JO22AA00AA, and typing
        ' coordinates turns LocationUseMh off.
        Assert.Equal("JO22AA00AA", Main.TxtLocator.Text)
        Assert.False(Sitedata.LocationUseMh)
    End Sub

    <Fact>
    Public Sub ProfilesAreCreatedChosenAndDeleted()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.CmbProfiles.Text = "FIELD"
        ' A new name in the combo becomes a profile: it joins ProfileList, becomes the default and
        ' gets the current station values in FIELD_Profile.
        Main.EnterNewProfileToList()
        Assert.Equal("Default,FIELD", Station.IniValue("Profiles", "ProfileList"))
        Assert.Equal("FIELD", Station.IniValue("Profiles", "DefaultProfile"))
        Assert.Equal("PA1ABC", Station.IniValue("FIELD_Profile", "Callsign"))

        Main.TxtCallsign.Text = "PA3FLD"
        Main.CmbProfiles.Text = "Default"
        ' Switching back to Default first stores FIELD's edited callsign, then loads Default's
        ' PA1ABC into the box.
        Main.EnterNewProfileToList()
        Assert.Equal("Default", StrProfileDefault)
        Assert.Equal("PA1ABC", Main.TxtCallsign.Text)
        Assert.Equal("PA3FLD", Station.IniValue("FIELD_Profile", "Callsign"))
        Assert.Equal("Default,FIELD", Station.IniValue("Profiles", "ProfileList"))

        Main.TabControl1.SelectedTab = Main.Tab_StationInfo
        ' Deleting Default empties its section and switches to FIELD; the second delete, with
        ' FIELD the only profile left, leaves the list unchanged.
        Main.BtnDeleteProfile.PerformClick()
        Assert.Equal("FIELD", Station.IniValue("Profiles", "ProfileList"))
        Assert.Equal("", Station.IniValue("Default_Profile", "Callsign"))
        Assert.Equal("PA3FLD", Main.TxtCallsign.Text)
        Main.BtnDeleteProfile.PerformClick()
        Assert.Equal("FIELD", Station.IniValue("Profiles", "ProfileList"))
    End Sub

    <Fact>
    Public Sub StartupModeButtonsChooseTheMode()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni)
        Main.TabControl1.SelectedTab = Main.Tab_General
        Main.RdbModeRelayExpress.Checked = True
        ' Checking a mode button sets Sitedata.StartupMode at once, and the status strip shows
        ' "Mode : " plus the mode.
        Assert.Equal("RMSRelayExpress", Sitedata.StartupMode)
        Main.RdbModePacket.Checked = True
        Assert.Equal("Mode : RMSPacket", Main.TSLMode.Text)
        Main.SaveSettingsToolStripMenuItem.PerformClick()
        Assert.Equal("RMSPacket", Station.IniValue("Settings", "Startup Mode"))
    End Sub

    <Fact>
    Public Sub TabVisitsAreRecorded()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        ' Selecting index 2 must record Tab2 as visited in the TabsVisited section, while Tab1
        ' stays False.
        Main.TabControl1.SelectedIndex = 2
        Main.SaveSettingsToolStripMenuItem.PerformClick()
        Assert.Equal("True", Station.IniValue("TabsVisited", "Tab2"))
        Assert.Equal("False", Station.IniValue("TabsVisited", "Tab1"))
    End Sub

    <Fact>
    Public Sub OptionsAndHelpMenus()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        ' The flag is read first, so the test holds whichever value it starts with.
        Dim OnlyErrors As Boolean = blnShowOnlyErrors
        Main.OnlyErrorsToolStripMenuItem.PerformClick()
        Assert.Equal(Not OnlyErrors, Main.OnlyErrorsToolStripMenuItem.Checked)
        Assert.Equal(Not OnlyErrors, blnShowOnlyErrors)

        Main.UseWELDEDEXBetaVersionsToolStripMenuItem.PerformClick()
        Assert.True(Sitedata.UsePH3JBetaVersions)
        Main.SaveSettingsToolStripMenuItem.PerformClick()
        Assert.Equal("True", Station.IniValue("Settings", "PH3J_UpdateBeta"))

        Main.DebugStartupScriptToolStripMenuItem.PerformClick()
        ' The debug item rewrites the script with Exit Sub commented out; the second click toggles
        ' the item again.
        Assert.Contains("' Exit Sub", File.ReadAllText(Path.Combine(Station.Root, "Startup", "Start_Winlink_noautostartafterreboot.vbs")))
        Main.DebugStartupScriptToolStripMenuItem.PerformClick()

        ' The troubleshooting text is shown in a box and also put on the clipboard.
        Dim Texts As List(Of String) = Dialogs.Shown(Sub() Main.ProbleemoplossingsinformatieToolStripMenuItem.PerformClick())
        Assert.Contains("Dot Net Framework", Texts.Single())
        Assert.Equal(Texts.Single(), Clipboard.GetText())
        Assert.Contains("Nederlands by", Dialogs.Shown(Sub() Main.AboutToolStripMenuItem.PerformClick()).Single())

        Main.UserManualPDFToolStripMenuItem.PerformClick()
        ' My.MyProject.Forms.Frm_Tutorial is the default instance, the one that code naming
        ' Frm_Tutorial by its type uses.
        Dim Tutorial As Frm_Tutorial = DWC.My.MyProject.Forms.Frm_Tutorial
        Assert.True(Tutorial.Visible)
        ' RichTextBox1.Text holds the shown text without RTF control words.
        Assert.Contains("checks the station", Tutorial.RichTextBox1.Text)
        Tutorial.Close()
    End Sub
End Class
