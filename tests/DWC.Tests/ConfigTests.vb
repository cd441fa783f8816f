Imports System.Threading

''' <summary>
''' Tests that press the General tab's buttons and menu items on the main window, then check the INI
''' files, startup scripts, backups and started processes that end up around Station.Root.
''' </summary>
Public Class ConfigTests

    <Fact>
    Public Sub StartButtonConfiguresTheStationAndStartsTheScript()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni)
        Main.TabControl1.SelectedTab = Main.Tab_General
        ' Dialogs.Shown runs the click while a 100 ms timer closes each open message box and
        ' collects its text; Single() requires exactly one box to have been shown.
        Dim Boxes As List(Of String) = Dialogs.Shown(Sub() Main.BtnStartStop.PerformClick())
        ' The test expects both this error box and the configuration files checked below, so the
        ' start goes on writing files after reporting the error.
        Assert.StartsWith("Error message", Boxes.Single())
        ' The profile's callsign must reach three programs' INI files, each checked under its own
        ' section and key.
        Assert.Equal("PA4RLY", Station.IniValue("Settings", "MyCall", "PH3J/pktagent.ini"))
        Assert.Equal("PA4RLY", Station.IniValue("Properties", "Site Callsign", "RMS Relay/RMS Relay.ini"))
        Assert.Equal("True", Station.IniValue("Site Properties", "Use RMS Relay", "RMS Packet/RMS Packet.ini"))
        Assert.True(File.Exists(Path.Combine(Station.Root, "RMS Packet", "Data", "DWS_WELDEDEX_KISS.aps")))
        Dim Script As String = File.ReadAllText(Path.Combine(Station.Root, "Startup", "Start_Winlink_noautostartafterreboot.vbs"))
        Assert.Contains("Start RMS Relay", Script)
        ' The attributes (START MINIMIZE) follow the quoted program path after a space.
        Assert.Contains("shell.Run Chr(34) & sFile & Chr(34) & "" "" & sAttr,", Script)
        ' At least one backup of pktagent.ini must carry DWC_ in its name; joining the file names
        ' lets a single Contains search cover them all.
        Assert.Contains("DWC_", String.Join(" ", Directory.GetFiles(Path.Combine(Station.Root, "Config", "Backups"), "*pktagent.ini")))
        Assert.Equal("Writing the configuration files", Main.LblModifiedFilesHead.Text)
        Assert.Equal("Start programs", Main.BtnStartStop.Text)

        Main.ShowLastLogfileToolStripMenuItem.PerformClick()
        ' The log is opened by a started program, so the test polls for up to 5000 ms until
        ' Station.Opened reports something.
        Assert.True(SpinWait.SpinUntil(Function() Station.Opened() <> "", 5000))
        ' The expected text is the program name, then its argument: a path ending in
        ' Config/Logs/DWC_Config_<digits>_<digits>.txt.
        Assert.Matches("notepad.exe .*/Config/Logs/DWC_Config_\d+_\d+\.txt", Station.Opened())
    End Sub

    <Fact>
    Public Sub GeneralTabOptionsAreWrittenIntoTheScripts()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.TabControl1.SelectedTab = Main.Tab_General
        Main.ChbBeforeStartup.Checked = True
        Main.ChbAfterStartup.Checked = True
        Main.ChbEnableStartupAfterReboot.Checked = False
        ' Fire calls the checkbox's protected OnClick after Checked has been set, so the click
        ' handler sees the new value.
        Fire(Main.ChbEnableStartupAfterReboot, "OnClick", EventArgs.Empty)
        Dim Startup As String = Path.Combine(Station.Root, "Startup")
        ' With start after reboot off, Start_Winlink.vbs must carry the disabled notice, and the
        ' before and after command files must be named in the noautostartafterreboot script.
        Assert.Contains("Start after reboot disabled", File.ReadAllText(Path.Combine(Startup, "Start_Winlink.vbs")))
        Dim Script As String = File.ReadAllText(Path.Combine(Startup, "Start_Winlink_noautostartafterreboot.vbs"))
        Assert.Contains("before_dwc_startup.cmd", Script)
        Assert.Contains("after_dwc_startup.cmd", Script)
        Main.SaveSettingsToolStripMenuItem.PerformClick()
        ' These options reach the INI only once Save settings is clicked; they are stored as the
        ' text True or False.
        Assert.Equal("False", Station.IniValue("Settings", "StartAfterReboot"))
        Assert.Equal("True", Station.IniValue("Settings", "UseBeforeStartupScript"))
    End Sub

    <Fact>
    Public Sub StopButtonStopsTheRunningPrograms()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        ' Copying /bin/sleep under the name pktagent gives a running process with that name,
        ' placed in the folder above Station.Root.
        Dim Program As String = Path.Combine(Path.GetDirectoryName(Station.Root), "pktagent")
        File.Copy("/bin/sleep", Program)
        ' Two more instances that do not close when asked: each is killed after its own five waits.
        Dim Stubborn As String = Path.Combine(Path.GetDirectoryName(Station.Root), "stubborn", "pktagent")
        Directory.CreateDirectory(Path.GetDirectoryName(Stubborn))
        File.Copy("/bin/bash", Stubborn)
        ' trap '' TERM makes bash ignore SIGTERM while it loops on sleep, so a polite stop cannot
        ' end these two instances.
        Dim Ignore As String = "-c ""trap '' TERM; while :; do sleep 1; done"""
        ' The processes start before the window opens, and the window is expected to show "Stop
        ' programs" because they are running; Using disposes all three Process objects at the end.
        Using Agent As Process = Process.Start(Program, "600"), Second As Process = Process.Start(Stubborn, Ignore), Third As Process = Process.Start(Stubborn, Ignore)
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni)
            Main.TabControl1.SelectedTab = Main.Tab_General
            Assert.Equal("Stop programs", Main.BtnStartStop.Text)
            Main.BtnStartStop.PerformClick()
            ' HasExited is checked without waiting, so the click must not return before the sleep
            ' copy has ended; each bash instance still gets up to a second.
            Assert.True(Agent.HasExited)
            ' And, unlike AndAlso, waits on both processes even when the first wait fails.
            Assert.True(Second.WaitForExit(1000) And Third.WaitForExit(1000))
            Assert.Equal("Start programs", Main.BtnStartStop.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartButtonNamesWhatIsMissing()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        ' Tab3=False marks a tab as not visited and MYCALL is a callsign the check treats as not
        ' set, so the start has two reasons to refuse.
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni.Replace("Tab3=True", "Tab3=False").Replace("Callsign=PA4RLY", "Callsign=MYCALL"))
        Main.TabControl1.SelectedTab = Main.Tab_General
        Dim Reason As String = Dialogs.Shown(Sub() Main.BtnStartStop.PerformClick()).Single()
        Assert.Contains("The callsign is not set", Reason)
        Assert.Contains("Please visit every tab", Reason)
        ' A refused start writes no startup script.
        Assert.False(File.Exists(Path.Combine(Station.Root, "Startup", "Start_Winlink.vbs")))
    End Sub

    <Fact>
    Public Sub AutorunWritesTheDualStationsFiles()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        File.WriteAllText(Path.Combine(Station.Root, "Config", "DWC.ini"), Station.RelayStationIni)
        Dim Script As String = Path.Combine(Station.Root, "Startup", "Start_Winlink_noautostartafterreboot.vbs")
        ' DWCProcess.RunUntil gets the autorun arguments and a condition, and must return True;
        ' here the condition is that the script file appears.
        Assert.True(DWCProcess.RunUntil("autorun profile=Relay mode=dual_rms_both", Function() File.Exists(Script)))
        Assert.Contains("Start Second APRSIS32", File.ReadAllText(Script))
        Assert.Equal("PA5VHF", Station.IniValue("Settings", "MyCall", "PH3J/pktagent.ini"))
        Assert.Equal("PA6UHF", Station.IniValue("Settings", "MyCall", "2ndRMS/PH3J/2nd_pktagent.ini"))
        ' The two stations must not share the RX/TX port; the second station's files live under
        ' 2ndRMS.
        Assert.NotEqual(Station.IniValue("Settings", "PortRXTX", "PH3J/pktagent.ini"), Station.IniValue("Settings", "PortRXTX", "2ndRMS/PH3J/2nd_pktagent.ini"))
        Assert.Equal("8400", Station.IniValue("Setup", "TCP Command Port", "2ndRMS/VARA FM/varafm.ini"))
        Assert.Contains("PA6UHF", File.ReadAllText(Path.Combine(Station.Root, "2ndRMS", "APRSIS32", "APRSIS32.xml")))
    End Sub
End Class

''' <summary>
''' Calls the configuration routines directly instead of through buttons, setting and reading module
''' state such as Sitedata, SingleStation, DualRMS_First and DualRMS_Second.
''' </summary>
Public Class ConfigRuleTests

    ''' <summary>
    ''' Each written name must appear in StrLogging followed by CRLF. Each name that is not written
    ''' must not appear at all, and because that is a substring search, listing pktagent.ini also
    ''' rules out 2nd_pktagent.ini.
    ''' </summary>
    <Theory>
    <InlineData("WinlinkExpress", "pktagent.ini,RMS Express.ini,aprsis32.xml,soundmodem.ini,varafm.ini", "RMS Packet.ini,RMS Relay.ini")>
    <InlineData("WinlinkExpressNoPacket", "RMS Express.ini,varafm.ini,vara.ini,vara chat.ini", "pktagent.ini,aprsis32.xml,soundmodem.ini")>
    <InlineData("RMSPacket", "pktagent.ini,RMS Packet.ini,aprsis32.xml,soundmodem.ini", "RMS Express.ini,RMS Relay.ini")>
    <InlineData("RMSRelay", "pktagent.ini,RMS Packet.ini,RMS Relay.ini", "RMS Express.ini")>
    <InlineData("RMSRelayExpress", "pktagent.ini,RMS Packet.ini,RMS Relay.ini,RMS Express.ini", "2nd_pktagent.ini")>
    Public Sub EachModeWritesItsFiles(Mode As String, Written As String, NotWritten As String)
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Station.OpenMainWindow(Station.SingleStationIni)
        ' Modes starting with Winlink get the Winlink Express basic mode; the rest, such as
        ' RMSRelayExpress, get Normal RMS / Relay.
        Sitedata.BasicMode = If(Mode.StartsWith("Winlink"), "Winlink Express", "Normal RMS / Relay")
        Sitedata.StartupMode = Mode
        WinlinkConfigFiles()
        For Each Name As String In Written.Split(","c)
            Assert.Contains(Name & vbCrLf, StrLogging)
        Next
        For Each Name As String In NotWritten.Split(","c)
            Assert.DoesNotContain(Name, StrLogging)
        Next
    End Sub

    <Fact>
    Public Sub PortsInUseAreSkippedAndStayDistinct()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Station.OpenMainWindow(Station.RelayStationIni)
        ' Binding the loopback address on MonRXPort makes that port taken; for example, a taken
        ' 8001 must make ScanPort return "8002".
        Dim Taken As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(SingleStation.PH3J_MonRXPort))
        Taken.Start()
        Try
            Assert.Equal(CStr(CInt(SingleStation.PH3J_MonRXPort) + 1), ScanPort(SingleStation.PH3J_MonRXPort))
            ScanPacketAgentPorts()
            ScanPacketAgentPorts_DualMode()
        Finally
            Taken.Stop()
        End Try
        Dim Ports As New List(Of String) From {SingleStation.TNCTCPPort}
        Ports.AddRange({SingleStation.PH3J_RXTXPort, SingleStation.PH3J_MonRXPort, SingleStation.PH3J_MonTXPort, SingleStation.PH3J_TXPort})
        ' The TCP port and the four packet agent ports of a single station must be five different
        ' numbers.
        Assert.Equal(5, Ports.Distinct().Count())
        Dim First() As String = {DualRMS_First.PH3J_RXTXPort, DualRMS_First.PH3J_MonRXPort, DualRMS_First.PH3J_MonTXPort, DualRMS_First.PH3J_TXPort}
        Dim Second() As String = {DualRMS_Second.PH3J_RXTXPort, DualRMS_Second.PH3J_MonRXPort, DualRMS_Second.PH3J_MonTXPort, DualRMS_Second.PH3J_TXPort}
        ' No packet agent port may be shared between the first and the second station.
        Assert.Empty(First.Intersect(Second))
    End Sub

    <Fact>
    Public Sub ValidDataNamesEachProblem()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Station.OpenMainWindow(Station.RelayStationIni)
        Dim Reason As String = ""
        ' Reason is filled by the call; with valid data the check passes.
        Assert.True(CheckForValidData(Reason))
        ' Putting the default values back counts as not set.
        SingleStation.Callsign = AppDefaults.DWS_UNKNOWN_CALLSIGN
        SingleStation.WinlinkPassword = AppDefaults.WINLINK_PASSWORD
        TabsVisited.Tab2 = False
        Assert.False(CheckForValidData(Reason))
        ' The three problems are joined by CRLF in the order TEXT0070, TEXT0071, TEXT0072, with no
        ' line break at the end.
        Assert.Equal(m_Lang.Translate_Text("TEXT0070") & vbCrLf & m_Lang.Translate_Text("TEXT0071") & vbCrLf & m_Lang.Translate_Text("TEXT0072"), Reason)
    End Sub

    <Fact>
    Public Sub BeaconAndWelcomeTextsKeepTheirLimits()
        ' This test needs no window: the text routines read Sitedata alone.
        Sitedata.StartupMode = "RMSRelay"
        Sitedata.RmsRelayOperatingMode = "3"
        Sitedata.Team = "Team"
        Sitedata.Location = "Utrecht"
        ' For operating mode 3, the welcome text adds -10 to the callsign and says RMS Relay-Hold.
        Assert.Equal("Welcome, PA4RLY-10 RMS Relay-Hold, Team,Loc: Utrecht,PL:255,MF:4,MS:3", RmsWelcomeText("PA4RLY", "255", "4", "3"))
        ' A 2000-character location pushes each text past its limit: the beacon is cut to 1000
        ' characters still ending in ">", the welcome text to 80 and the extra info to 100.
        Sitedata.Location = New String("x"c, 2000)
        Dim Beacon As String = RmsBeaconText("PA4RLY", "255", "4", "3", "144.850")
        Assert.Equal(1000, Beacon.Length)
        Assert.EndsWith(">", Beacon)
        Assert.Equal(80, RmsWelcomeText("PA4RLY", "255", "4", "3").Length)
        Assert.Equal(100, ConfigRmsAdditionalInfo("255", "4", "3", 1, 2, 3, 4).Length)
    End Sub

    <Fact>
    Public Sub PhgAndFrequencyTexts()
        Assert.Equal("PHG3260", PHG_Text(3, 2, 6, 0))
        ' A second value of 10 is written as 1:10 in the PHG text, while PHG_PktDigi gives 9 in
        ' that place.
        Assert.Equal("PHG1:10", PHG_Text(1, 10, 1, 0))
        Assert.Equal("1,9,1,0", PHG_PktDigi(1, 10, 1, 0))
        Assert.Equal("144850000", Winlink_Frequency("144.850"))
        ' MHz text with a dot or a comma becomes whole hertz: 430,0125 gives 430012500.
        Assert.Equal("430012500", Winlink_Frequency("430,0125"))
    End Sub
End Class
