Imports System.Threading

Public Class ToolsTests

    <Fact>
    Public Sub LanguageMenuRetextsTheWindowsAndIsRemembered()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        ' The submenu has one item per language, English first and Nederlands last.
        Dim Languages = Main.LanguageToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem)
        Assert.Equal({"English", "Nederlands"}, Languages.Select(Function(i) i.Text))
        ' Picking Nederlands retranslates the main window that is already open, including menus,
        ' buttons and list column headers, without any translation errors.
        Languages.Last().PerformClick()
        Assert.Equal(0, m_Lang.Num_Errors)
        Assert.Equal("Bestand", Main.FileToolStripMenuItem.Text)
        Assert.Equal("Programma's starten", Main.BtnStartStop.Text)
        Assert.Equal("Map", Main.ListView1.Columns(0).Text)
        Assert.True(Languages.Last().Checked)
        ' The choice is saved under Language/LastUsed, so the next main window opens in Dutch.
        Assert.Equal("Nederlands", Station.IniValue("Language", "LastUsed"))

        Main = Station.OpenMainWindow()
        Assert.Equal("Bestand", Main.FileToolStripMenuItem.Text)
        ' Item 0 is English.
        Main.LanguageToolStripMenuItem.DropDownItems(0).PerformClick()
        Assert.Equal(0, m_Lang.Num_Errors)
        Assert.Equal("File", Main.FileToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub TutorialShowsTopicsIndexAndPages()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Mod_Tutorial.Start()
        Dim Tutorial As Frm_Tutorial = DWC.My.MyProject.Forms.Frm_Tutorial
        Dim Topic As LinkLabel = Tutorial.TabControlTutorial.TabPages(0).Controls.OfType(Of LinkLabel).Single(Function(l) l.Text = "Starting the programs")
        ' Topic links sit on the first tab page, and clicking one loads its page into
        ' RichTextBox1.
        Fire(Topic, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Topic.Links(0)))
        Assert.Contains("press Start programs", Tutorial.RichTextBox1.Text)
        ' Links inside the page text are opened with explorer.exe and the URL.
        Fire(Tutorial.RichTextBox1, "OnLinkClicked", New LinkClickedEventArgs("http://127.0.0.1/help#start"))
        Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("explorer.exe http://127.0.0.1/help#start"), 5000))
        ' Selecting the index keyword "profile" puts its related topic as a single link on the
        ' second tab page.
        Tutorial.CmbTutorialIndex.SelectedItem = "profile"
        Assert.Equal("The station", Tutorial.TabControlTutorial.TabPages(1).Controls.OfType(Of LinkLabel).Single().Text)
        Tutorial.Close()

        ' Tutorial files are read from OnlineHelp beside the executable. Without that folder,
        ' Start shows exactly one message, and the Finally block puts the folder back even if the
        ' assertion fails.
        Dim Help As String = Path.Combine(Application.StartupPath, "OnlineHelp")
        Directory.Move(Help, Help & ".away")
        Try
            Assert.Equal("Can not find files for tutorial.", Dialogs.Shown(Sub() Mod_Tutorial.Start()).Single())
        Finally
            Directory.Move(Help & ".away", Help)
        End Try
    End Sub

    <Fact>
    Public Sub CleanupListsDeletesAndCloses()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Dim Old As String = Path.Combine(cThisApp.LogFolder, "old.log")
        Dim Recent As String = Path.Combine(cThisApp.LogFolder, "recent.log")
        ' The old log is 1 MiB and backdated 40 days, while the recent one has just been written.
        File.WriteAllText(Old, New String("x"c, 1048576))
        File.WriteAllText(Recent, "x")
        File.SetLastWriteTime(Old, Now.AddDays(-40))
        ' The cleanup window lists only the old log. Its OK button reads Delete, deletes the
        ' listed files, then reads Close, and a second click closes and disposes the window.
        Main.CleanupOldLogfilesToolStripMenuItem.PerformClick()
        Dim Cleanup As Frm_Cleanup = DWC.My.MyProject.Forms.Frm_Cleanup
        Assert.Contains(Path.GetFullPath(Old), Cleanup.txtFilesList.Text)
        Assert.DoesNotContain(Path.GetFullPath(Recent), Cleanup.txtFilesList.Text)
        Assert.Equal("Delete", Cleanup.btnOK.Text)
        Cleanup.btnOK.PerformClick()
        Assert.False(File.Exists(Old))
        Assert.True(File.Exists(Recent))
        Assert.Equal("Close", Cleanup.btnOK.Text)
        Cleanup.btnOK.PerformClick()
        Assert.True(Cleanup.IsDisposed)
    End Sub

    <Fact>
    Public Sub SwitchBasicModeRebuildsTheMainWindow()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.RelayStationIni)
        Main.SwitchBasicModeToolStripMenuItem.PerformClick()
        Dim Switch As Frm_SwitchBasicMode = DWC.My.MyProject.Forms.Frm_SwitchBasicMode
        ' The relay ini starts in Normal RMS.
        Assert.True(Switch.RbtSelectBasicModeNormalRMS.Checked)
        Switch.RbtSelectBasicModeDualRMSHybrid.PerformClick()
        Switch.BtnSwitchBasicModeClose.PerformClick()
        ' Closing the switch window saves the new mode and rebuilds the tabs. The title then ends
        ' with both callsigns.
        Assert.Equal("Dual RMS / Relay Trimode", Station.IniValue("Settings", "Basic Mode"))
        Assert.Equal("DUAL_RMS_BOTH", Sitedata.StartupMode)
        Assert.True(Main.TabControl1.TabPages.Contains(Main.Tab_VHF_RMS))
        Assert.False(Main.TabControl1.TabPages.Contains(Main.Tab_StationInfo))
        Assert.EndsWith(", PA5VHF, PA6UHF", Main.Text)

        Main.SwitchBasicModeToolStripMenuItem.PerformClick()
        ' The window is fetched again from My.Forms after the close, instead of reusing the
        ' earlier reference.
        Switch = DWC.My.MyProject.Forms.Frm_SwitchBasicMode
        Switch.RbtSelectBasicModeWinlinkExpress.PerformClick()
        Switch.BtnSwitchBasicModeClose.PerformClick()
        Assert.Equal("WinlinkExpress", Sitedata.StartupMode)
        ' In Winlink Express mode, Station info is the second tab.
        Assert.Equal(Main.Tab_StationInfo, Main.TabControl1.TabPages(1))
        Assert.False(Main.TabControl1.TabPages.Contains(Main.Tab_VHF_RMS))
    End Sub

    <Fact>
    Public Sub OrganizationChangesTheChecksAndIsSaved()
        ' The OSMTiles line ends with the organization ORG-B. Under the starting organization it
        ' is not among the checks, and the menu bar is green.
        Station.Prepare("FolderExist;A;C:\DWS\Startup" & vbLf & "OSMTiles;A;C:\DWS\APRSIS32\OSMTiles;5;Map tiles;ORG-B")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Assert.Equal(Status_Color_Green, Main.MenuStrip1.BackColor)
        ' Choosing ORG-B reruns the checks, so OSMTiles appears in the log and the bar turns
        ' amber.
        Main.OrganizationToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "ORG-B").PerformClick()
        Assert.Equal("Organization : ORG-B", Main.TSLOrganization.Text)
        Assert.Contains("OSMTiles", strCheckLogAll)
        Assert.Equal(Status_Color_Amber, Main.MenuStrip1.BackColor)
        ' The organization is only written to the ini when the settings are saved.
        Main.SaveSettingsToolStripMenuItem.PerformClick()
        Assert.Equal("ORG-B", Station.IniValue("Settings", "Organization"))
    End Sub

    <Fact>
    Public Sub CheckEnvironmentContinuesByItselfWhenGreen()
        Using Server As New StandInServer()
            Server.Serve("downloads/dwc_checks_v2_6.txt", "FolderExist;A;C:\DWS\Startup")
            Station.Prepare("", Server.Settings())
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
            Main.CheckEnvironmentToolStripMenuItem.PerformClick()
            Dim Check As Frm_CheckEnv = DWC.My.MyProject.Forms.Frm_CheckEnv
            Assert.True(Check.Visible)
            Check.BtnCheckEnvClipboard.PerformClick()
            Assert.Equal(strCheckLogAll, Clipboard.GetText())
            Fire(Check.RtbCheckResults, "OnLinkClicked", New LinkClickedEventArgs(Server.Url))
            Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("explorer.exe " & Server.Url), 5000))
            ' With a green result, the continue timer runs and a usage report with status=G
            ' reaches the server.
            Assert.True(Check.TimerContinueButton.Enabled)
            Assert.Contains("status=G", Server.UsageReport())
            ' Hiding the main window lets the test show that the timer brings it back.
            Main.Hide()
            ' Four ticks are enough for the countdown to hide the check window and show the main
            ' window.
            For Tick As Integer = 1 To 4
                Fire(Check.TimerContinueButton, "OnTick", EventArgs.Empty)
            Next
            Assert.False(Check.Visible)
            Assert.True(Main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub BackupAndLogsFoldersOpenInTheExplorer()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        Main.OpenBackupFolderToolStripMenuItem.PerformClick()
        Main.OpenLogsFolderToolStripMenuItem.PerformClick()
        Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("/Config/Logs") AndAlso Station.Opened().Contains("/Config/Backups"), 5000))
        Assert.Contains("explorer.exe " & Station.Root & "/Config/Backups", Station.Opened())
    End Sub

    <Fact>
    Public Sub AnUnhandledExceptionShowsTheCrashReportAndEndsDWC()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        ' The non-numeric TNCPort value is meant to cause an unhandled exception in the separately
        ' started DWC process.
        File.WriteAllText(Path.Combine(Station.Root, "Config", "DWC.ini"), Station.SingleStationIni & "TNCPort=abc" & vbCrLf)
        Dim Found As Boolean = False
        Dim Ended As Boolean
        ' Return presses the crash report's OK button, which has the focus; DWC then ends by itself.
        DWCProcess.RunUntil("", Function()
                                    ' xdotool prints the ids of windows whose name matches, and
                                    ' empty output means no such window yet. The function always
                                    ' returns False, so the wait runs until DWC exits or 60 s
                                    ' pass, and Ended tells which happened.
                                    Dim Report As String = Xdotool("search --name ""crash report""")
                                    If Report <> "" Then
                                        Found = True
                                        Xdotool("windowfocus " & Report)
                                        Xdotool("key Return")
                                    End If
                                    Return False
                                End Function, 60, Ended)
        Assert.True(Ended)
        Assert.True(Found)
    End Sub

    Private Function Xdotool(Arguments As String) As String
        ' UseShellExecute must be False for output redirection. The output is read to its end
        ' before WaitForExit, so a full pipe cannot block the child.
        Using Run As Process = Process.Start(New ProcessStartInfo("xdotool", Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim Output As String = Run.StandardOutput.ReadToEnd()
            Run.WaitForExit()
            ' Trim drops the trailing newline, so the id can be passed straight to the next
            ' xdotool call.
            Return Output.Trim()
        End Using
    End Function
End Class

Public Class ToolsRuleTests

    <Fact>
    Public Sub TranslationsFillPlaceholdersAndMarkMissingKeys()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Station.CheckEnvironment()
        ' TEXT0022 picks the plural for "3" and the singular for "1".
        Assert.Equal("Stop (3 errors)", m_Lang.Translate_Text("TEXT0022", "3"))
        Assert.Equal("Stop (1 error)", m_Lang.Translate_Text("TEXT0022", "1"))
        Assert.Equal("Stopped:" & vbCrLf, m_Lang.Translate_Text("ITEM0120"))
        Assert.Equal("Can not copy a to b: c", m_Lang.Translate_Text("TEXT0115", "a", "b", "c"))
        ' An empty argument leaves its {text} placeholder in place.
        Assert.Equal("Can not copy {text} to b: c", m_Lang.Translate_Text("TEXT0115", "", "b", "c"))
        ' An unknown key comes back with a leading "?".
        Assert.Equal("?NoSuchKey", m_Lang.Translate_Text("NoSuchKey"))
        ' A key too short to look up is one error; a form without its key leaves its text.
        Dim Errors As Integer = m_Lang.Num_Errors
        ' A two-character key comes back between asterisks and adds one to Num_Errors.
        Assert.Equal("*ab*", m_Lang("ab"))
        Assert.Equal(Errors + 1, m_Lang.Num_Errors)
        Using Window As New Form With {.Name = "NoSuchForm", .Text = "As it was"}
            m_Lang.Translate_control(Window)
            Assert.Equal("As it was", Window.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TutorialIndexHoldsHeadersFilesAndKeywords()
        ' A unique temp folder keeps this index apart from the real help files.
        TutorialDataPath = Path.Combine(Path.GetTempPath(), "dwc-help-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(TutorialDataPath)
        ' The first line is the title, and each later line is "name;file;keywords". Header has no
        ' file, so its Filename is empty and FirstTopic is "first". The keywords "a,b" give two
        ' index entries, both pointing at Second.
        File.WriteAllText(Path.Combine(TutorialDataPath, "index.txt"), "Title" & vbLf & "Header" & vbLf & "First;first" & vbLf & "Second;second;a,b" & vbLf)
        BuildTopicList()
        Assert.Equal("Title", TutorialTitle)
        Assert.Equal({"Header", "First", "Second"}, Topics.Select(Function(t) t.Name))
        Assert.Equal("", Topics(0).Filename)
        Assert.Equal("first", FirstTopic)
        Assert.Equal("second", GetRTFFile("Second"))
        Assert.Equal({"a", "b"}, Index.Select(Function(i) i.index))
        Assert.True(Index.All(Function(i) i.relatedTopic = "Second"))
    End Sub

    <Fact>
    Public Sub WalkTreeFindsOldFilesOfThePatternInEveryFolder()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "dwc-walk-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        For Each Name As String In {"old.log", "sub/old.log", "old.txt", "new.log"}
            File.WriteAllText(Path.Combine(Folder, Name), "12345")
            ' old.log, sub/old.log and old.txt are backdated 31 days, and new.log stays current.
            If Name.StartsWith("old") OrElse Name.StartsWith("sub") Then File.SetLastWriteTime(Path.Combine(Folder, Name), Now.AddDays(-31))
        Next
        Dim Total As Long = 0
        Dim Found As String = ""
        ' This call deletes nothing. The two old .log files of 5 bytes each give Total 10 and two
        ' lines in Found, while old.txt fails the pattern and new.log is too recent.
        WalkTree(False, Folder, "*.log", 30, Total, Found)
        Assert.Equal(10, Total)
        Assert.Equal(2, Found.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Length)
        ' With True, the same two files are deleted, so only new.log and old.txt remain.
        WalkTree(True, Folder, "*.log", 30, Total, Found)
        Assert.Equal({"new.log", "old.txt"}, Directory.GetFiles(Folder, "*", SearchOption.AllDirectories).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        ' A folder that does not exist gives Total -1.
        WalkTree(False, Folder & "-missing", "*.log", 30, Total, Found)
        Assert.Equal(-1, Total)
    End Sub
End Class
