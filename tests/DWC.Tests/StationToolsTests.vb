Imports System.Reflection
Imports System.Threading
Imports System.Xml

Public Class StationToolsTests

    <Fact>
    Public Sub DesktopShortcutsPointAtTheScriptDWCAndTheExtraPrograms()
        ' Check lines are separated by vbLf and their fields by ';'. The Extra line gives the name
        ' "Modem", the program, the working folder and the argument "-m". The assertions show that
        ' C:\DWS paths end up under Station.Root, so C:\DWS\UZ7HO becomes Station.Root & "\UZ7HO".
        Station.Prepare("FolderExist;A;C:\DWS\Startup" & vbLf & "Extra;Modem;C:\DWS\UZ7HO\soundmodem.exe;C:\DWS\UZ7HO;-m")
        Dim Desktop As String = Path.Combine(Path.GetDirectoryName(Station.Root), "Desktop")
        ' The shortcuts are written to the folder named by XDG_DESKTOP_DIR, so the test points it
        ' at a Desktop folder beside Station.Root and reads the links from there.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Desktop)
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.CreateDesktopShortcutsToolStripMenuItem.PerformClick()
        Main.CreateExtraProgramsDesktopShortcutsToolStripMenuItem.PerformClick()
        ' Plain And evaluates all three checks.
        Assert.True(ShortcutExists("Start Winlink") And ShortcutExists("DWC") And ShortcutExists("Modem"))
        ' Start Winlink has an empty argument string and the dws.ico icon. Modem below has "-m" as
        ' its argument and an empty icon, because its Extra line names no icon.
        Assert.Equal({Station.Root & "\Startup\Start_Winlink_noautostartafterreboot.vbs", Station.Root & "\Startup", "", Station.Root & "\Icons\dws.ico"}, ReadLink(Path.Combine(Desktop, "Start Winlink.lnk")))
        ' Only the target is compared for the DWC link, and it must be the running executable.
        Assert.Equal(Application.ExecutablePath, ReadLink(Path.Combine(Desktop, "DWC.lnk"))(0))
        Assert.Equal({Station.Root & "\UZ7HO\soundmodem.exe", Station.Root & "\UZ7HO", "-m", ""}, ReadLink(Path.Combine(Desktop, "Modem.lnk")))
    End Sub

    ''' <summary>
    ''' The target, working folder, arguments and icon of a shell link file.
    ''' </summary>
    Private Function ReadLink(FileName As String) As String()
        ' The link's strings are stored as UTF-16, so the reader uses Unicode encoding, and
        ' ReadChars counts characters rather than bytes.
        Using Link As New BinaryReader(File.OpenRead(FileName), Text.Encoding.Unicode)
            ' Reading starts at this fixed offset, where the first length-prefixed string is
            ' expected.
            Link.BaseStream.Position = &H4C
            ' Each string is a 16-bit character count followed by that many characters, read one
            ' after another. ToArray forces all four reads, in order, while the file is still open
            ' inside the Using.
            Return Enumerable.Range(0, 4).Select(Function(i) New String(Link.ReadChars(Link.ReadInt16()))).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub ExtraProgramsGetButtonsThatStartThem()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Icon As String = Path.Combine(Station.Root, "modem.png")
        Using Picture As New Bitmap(32, 32)
            Picture.Save(Icon)
        End Using
        File.AppendAllText(Path.Combine(Station.Root, "Config", "dwc_checks_v2_6.txt"), vbLf &
            "Extra;Modem;C:\DWS\UZ7HO\soundmodem.exe;C:\DWS\UZ7HO;-m;C:\DWS\modem.png" & vbLf &
            "Extra;Lost;C:\DWS\VARA HF\vara.exe;C:\DWS\Nowhere" & vbLf &
            "Extra;Radio;C:\DWS\VARA HF\vara.exe")
        Dim Main As Frm_Main = Nothing
        Assert.Equal({"working directory " & Station.Root & "\Nowhere does not exist"}, Dialogs.Shown(Sub() Main = Station.OpenMainWindow(Station.SingleStationIni)))
        ' Only controls whose name starts with EP_ count as extra-program buttons; anything else
        ' in the group box is ignored.
        Dim Buttons = Main.GrbExtraPrograms.Controls.OfType(Of Button).Where(Function(b) b.Name.StartsWith("EP_")).ToList()
        Assert.Equal({"Modem", "Radio"}, Buttons.Select(Function(b) b.Text))
        Assert.NotNull(Buttons(0).Image)
        Fire(Buttons(0), "OnClick", EventArgs.Empty)
        Fire(Buttons(1), "OnClick", EventArgs.Empty)
        ' Programs are started asynchronously, so the test waits up to 5 s for the second one to
        ' be logged before checking both entries.
        Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("vara.exe"), 5000))
        ' Opened entries read "program in folder arguments" with forward slashes. Radio has no
        ' arguments, which is why its entry ends with a space before vbLf.
        Assert.Contains("soundmodem.exe in " & Station.Root & "/UZ7HO -m", Station.Opened())
        Assert.Contains("vara.exe in " & Station.Root & "/VARA HF " & vbLf, Station.Opened())
        ' A new check file without Modem: its button goes at the next switch of the basic mode.
        File.WriteAllText(Path.Combine(Station.Root, "Config", "dwc_checks_v2_6.txt"), "Extra;Radio;C:\DWS\VARA HF\vara.exe")
        ' The new check file has to be read before the switch, so that the rebuilt buttons reflect
        ' it.
        Station.CheckEnvironment()
        Switch_basicmode()
        Assert.Equal({"Radio"}, Main.GrbExtraPrograms.Controls.OfType(Of Button).Where(Function(b) b.Name.StartsWith("EP_")).Select(Function(b) b.Text))
    End Sub

    <Fact>
    Public Sub SoundInterfaceButtonsStartTheModemPrograms()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni)
        ' With the relay ini loaded, the single-station buttons and the dual RMS UHF buttons are
        ' all clicked, five in total.
        For Each Modem As Button In {Main.BtnConfigSoundInterfaceSingleStationUZ7HO, Main.BtnConfigSoundInterfaceSingleStationVARAFM, Main.BtnConfigSoundInterfaceSingleStationVARAHF,
                                     Main.BtnConfigSoundInterfaceDualRMSUHFUZ7HO, Main.BtnConfigSoundInterfaceDualRMSUHFVARAFM}
            Fire(Modem, "OnClick", EventArgs.Empty)
        Next
        ' The wait ends once five non-empty lines are logged, one per button, because the starts
        ' finish asynchronously.
        Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length = 5, 5000))
        For Each Started As String In {"soundmodem.exe in " & Station.Root & "/UZ7HO", "VARAFM.exe in " & Station.Root & "/VARA FM", "vara.exe in " & Station.Root & "/VARA HF",
                                       "2nd_soundmodem.exe in " & Station.Root & "/2ndRMS/UZ7HO", "2nd_varafm.exe in " & Station.Root & "/2ndRMS/VARA FM"}
            ' None of these programs gets arguments, so each entry ends in a space and vbLf. The
            ' second RMS programs run from 2ndRMS under 2nd_ names.
            Assert.Contains(Started & " " & vbLf, Station.Opened())
        Next
    End Sub

    <Fact>
    Public Sub SecondRMSFolderIsRecreatedFromTheFirst()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        ' Removing 2ndRMS makes CheckFor2RMSFolder return False before the window recreates it.
        Directory.Delete(Path.Combine(Station.Root, "2ndRMS"), True)
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni)
        Assert.False(CheckFor2RMSFolder())
        Fire(Main.BtnCreate2ndRMSFolder, "OnClick", EventArgs.Empty)
        ' The recreate window is reached through its My.Forms default instance.
        Dim Recreate As Frm_Recreate2ndRMSFolder = DWC.My.MyProject.Forms.Frm_Recreate2ndRMSFolder
        ' All five parts are ticked, so every file in the list below is expected to exist.
        For Each Tick As CheckBox In {Recreate.CkbRecreatePH3J, Recreate.CkbRecreateUZ7HO, Recreate.CkbRecreateVARAFM, Recreate.CkbRecreateRMSPacket, Recreate.CkbRecreateAPRSIS}
            Tick.Checked = True
        Next
        ' OK shows two messages, TEXT0111 and then TEXT0112, in that order.
        Dim Boxes As List(Of String) = Dialogs.Shown(Sub() Recreate.BtnOK.PerformClick())
        Assert.Equal({m_Lang.Translate_Text("TEXT0111"), m_Lang.Translate_Text("TEXT0112")}, Boxes)
        Assert.True(CheckFor2RMSFolder())
        Dim Second As String = Path.Combine(Station.Root, "2ndRMS")
        ' Programs are copied under 2nd_ names, while support files such as DLLs, data and ini
        ' files keep their names.
        For Each Copy As String In {"ph3j/2nd_pktagent.exe", "ph3j/2nd_pktdigi.exe", "ph3j/2nd_pktmoni.exe", "ph3j/bass.dll", "ph3j/2nd_pktagent.ini", "ph3j/2nd_pktmoni.ini", "ph3j/2nd_pktdigi.bmp",
                                    "uz7ho/2nd_soundmodem.exe", "uz7ho/PTT.dll", "vara fm/2nd_varafm.exe", "vara fm/varafmwide.dat", "rms packet/RMS Packet.ini", "aprsis32/2nd_aprsis32.exe", "aprsis32/aprsis32.xml"}
            Assert.True(File.Exists(Path.Combine(Second, Copy)), Copy)
        Next
        ' After recreation, the VARA FM ini in the second folder must hold these two Setup values.
        Assert.Equal("STANDIN-FM", Station.IniValue("Setup", "Registration Code", "2ndRMS/vara fm/varafm.ini"))
        Assert.Equal("MYCALL", Station.IniValue("Setup", "Callsign Licence 0", "2ndRMS/vara fm/varafm.ini"))
    End Sub

    <Fact>
    Public Sub APRSIS32PositionIsWrittenAndReadBack()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Xml As String = Path.Combine(Station.Root, "APRSIS32", "aprsis32.xml")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.TxtLattitude.Text = "52.5"
        Main.TxtLongitude.Text = "5.25"
        Assert.Single(Dialogs.Shown(Sub() Fire(Main.BtnGetAPRSISPosition, "OnClick", EventArgs.Empty)))
        Assert.Equal({52.5, 5.25}, Center(Xml))
        Assert.True(SpinWait.SpinUntil(Function() Station.Opened().StartsWith("aprsis32.exe"), 5000))
        ' The saved Center values are changed by text replacement, so the next click reads the
        ' file back into the boxes instead of writing.
        File.WriteAllText(Xml, File.ReadAllText(Xml).Replace(">52.5", ">51.25").Replace(">5.25", ">4.5"))
        Fire(Main.BtnGetAPRSISPosition, "OnClick", EventArgs.Empty)
        ' The expected text goes through DoubleToString, so the decimal separator matches the
        ' program's own formatting.
        Assert.Equal(DoubleToString(51.25), Main.TxtLattitude.Text)
        Assert.Equal(DoubleToString(4.5), Main.TxtLongitude.Text)
        Assert.Equal(LatLon2MH(51.25, 4.5), Main.TxtLocator.Text)
        ' After reading back, the button shows the ITEM0213 text again.
        Assert.Equal(m_Lang.Translate_Text("ITEM0213"), Main.BtnGetAPRSISPosition.Text)

        ' Replacing the basic mode text turns the relay ini into dual RMS, where the location tab
        ' has its own APRS-IS button and boxes.
        Main = Station.OpenMainWindow(Station.RelayStationIni.Replace("Normal RMS / Relay", "Dual RMS / Relay Trimode"))
        Main.TxbLocLatitude.Text = "53"
        Main.TxbLocLongitude.Text = "6"
        Dialogs.Shown(Sub() Fire(Main.BtnLocGetAPRSISPosition, "OnClick", EventArgs.Empty))
        Assert.Equal({53.0, 6.0}, Center(Xml))
        ' Only the latitude changes, so the locator is computed from (50, 6).
        File.WriteAllText(Xml, File.ReadAllText(Xml).Replace(">53", ">50"))
        Fire(Main.BtnLocGetAPRSISPosition, "OnClick", EventArgs.Empty)
        Assert.Equal(DoubleToString(50), Main.TxbLocLatitude.Text)
        Assert.Equal(LatLon2MH(50, 6), Main.TxbLocMHLocator.Text)
    End Sub

    Private Function Center(Xml As String) As Double()
        Dim Document As New XmlDocument()
        Document.Load(Xml)
        ' Center.Latitude and Center.Longitude sit directly under the APRSISCE root. If either is
        ' missing, SelectSingleNode returns Nothing and InnerText throws, which fails the test.
        Return {"Latitude", "Longitude"}.Select(Function(n) StringToDouble(Document.SelectSingleNode("/APRSISCE/Center." & n).InnerText)).ToArray()
    End Function

    <Fact>
    Public Sub RefreshButtonsListThisMachinesSerialPorts()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni.Replace("Normal RMS / Relay", "Dual RMS / Relay Trimode"))
        ' The expected list comes from this machine's own ports, so a machine without serial ports
        ' expects every box to be empty.
        Dim Ports As String() = IO.Ports.SerialPort.GetPortNames()
        For Each Refresh In {Tuple.Create(Main.BtnVHF_RefreshComPort, Main.CmbVHFTNCComPort), Tuple.Create(Main.Btn_UHF_RefreshComPorts, Main.CmbUHFTNCComPort), Tuple.Create(Main.BtnWELDEDEX_RefreshSerialport, Main.CmbPH3JTNCSerialPort)}
            ' The box is emptied first, so the assertion proves that the refresh filled it.
            Refresh.Item2.Items.Clear()
            Fire(Refresh.Item1, "OnClick", EventArgs.Empty)
            ' Each item is the port name followed by two spaces, "Serial Port" and a trailing
            ' space.
            Assert.Equal(Ports.Select(Function(p) p & "  Serial Port "), Refresh.Item2.Items.Cast(Of String))
        Next
        If Ports.Length > 0 Then
            Main.CmbUHFTNCComPort.SelectedIndex = Ports.Length - 1
            ' Choosing the last UHF entry stores only the bare port name, without the description,
            ' in DualRMS_Second.TNCComPort.
            Assert.Equal(Ports.Last(), DualRMS_Second.TNCComPort)
        End If
    End Sub
End Class

Public Class StationToolsRuleTests

    <Fact>
    Public Sub DeviceNamesSplitIntoPortAndDescription()
        Dim Args As Object() = {"USB Serial Port (COM3)", "", ""}
        ' The method is private and Shared, so it is reached through reflection. Invoke writes
        ' ByRef results back into Args, which fills elements 1 and 2.
        GetType(Mod_SerialPort).GetMethod("ConvertToNameDescription", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Args)
        ' From "USB Serial Port (COM3)", the port is the name in parentheses and the description
        ' is the text before it.
        Assert.Equal({"COM3", "USB Serial Port"}, {Args(1), Args(2)})
    End Sub

    <Fact>
    Public Sub SecondFolderKeepsItsIniFilesAndBacksUpWhatItReplaces()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Station.CheckEnvironment()
        Dim Agent As String = Path.Combine(Station.Root, "2ndRMS", "PH3J", "2nd_pktagent.ini")
        ' A known MyCall is written first, so the test can show that the ini survives.
        File.WriteAllText(Agent, "[Settings]" & vbCrLf & "MyCall=KEEP" & vbCrLf)
        ' With only the first flag set, cleaning removes the agent program and leaves a backup
        ' whose name ends in 2nd_pktagent.exe in Config/Backups.
        Assert.True(Clean_2ndRMSFolder(True, False, False, False, False))
        Assert.False(File.Exists(Path.Combine(Station.Root, "2ndRMS", "PH3J", "2nd_pktagent.exe")))
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(Station.Root, "Config", "Backups"), "*2nd_pktagent.exe"))
        ' Recreating restores the program but keeps the existing ini and its KEEP value.
        Create_2ndRMSFolder(True, False, False, False, False)
        Assert.Equal("KEEP", Station.IniValue("Settings", "MyCall", "2ndRMS/PH3J/2nd_pktagent.ini"))
        Assert.True(File.Exists(Path.Combine(Station.Root, "2ndRMS", "PH3J", "2nd_pktagent.exe")))
        ' Without the clean step the copies find their targets there.
        Assert.Contains(Path.Combine(Station.Root, "2ndRMS"), Dialogs.Shown(Sub() Create_2ndRMSFolder(True, False, False, False, False)).Single())
    End Sub

    <Fact>
    Public Sub APRSIS32FileIsSavedAlsoWithoutThePacketAgentPort()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Station.OpenMainWindow(Station.SingleStationIni)
        Dim Xml As String = Path.Combine(Station.Root, "APRSIS32", "aprsis32.xml")
        Dim Original As String = File.ReadAllText(Xml)
        SingleStation.IniFilePath_APRSIS = Xml
        File.WriteAllText(Xml, Original.Replace("WELDEDEX_PA", "OTHER"))
        Assert.True(ConfigAprsIs32(SingleStation))
        Assert.Contains("<CallSign>PA1ABC<", File.ReadAllText(Xml))
        Assert.Contains("<XmitEnabled>1<", File.ReadAllText(Xml))
        File.WriteAllText(Xml, Original)
        Assert.True(ConfigAprsIs32(SingleStation))
        Assert.Contains("<XmitEnabled>0<", File.ReadAllText(Xml))
        File.Delete(Xml)
        ' Once the file is deleted, writing the position returns False and shows one message
        ' starting with this text.
        Assert.StartsWith("kan de XML file", Dialogs.Shown(Sub() Assert.False(Aprsis32_writepos(Xml))).Single())
    End Sub
End Class
