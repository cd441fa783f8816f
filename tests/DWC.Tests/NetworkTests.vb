Imports System.Threading

''' <summary>
''' Each test starts a StandInServer, points the station's registry addresses at it through
''' Server.Settings and drives DWC in this process through Station. End Using kills the server
''' process, so any step after the block meets a server that is gone.
''' </summary>
Public Class NetworkTests
    ''' <summary>
    ''' Three check rows: one FolderExist row and two Program rows. Judging by what the tests below
    ''' serve, the ph3j row with updatezip is fetched from PH3J_DOWNLOAD_URL as
    ''' pktagent_1_2_0_0.zip, which is the exe name plus the version with dots turned into
    ''' underscores. The vara row is fetched as downloads/vara/VARAFM.exe.
    ''' </summary>
    Private Const ServedChecks As String = "FolderExist;A;C:\DWS\Startup" & vbLf & "Program;A;C:\DWS\PH3J\pktagent.exe;1.2.0.0;updatezip;wo;N/A;ph3j" & vbLf &
        "Program;A;C:\DWS\VARA FM\VARAFM.exe;1.2.0.0;update;wo;N/A;vara"

    <Fact>
    Public Sub CheckFileIsDownloadedAndTheLocalCopyServesWhenTheServerFails()
        Using Server As New StandInServer()
            Server.Serve("downloads/dwc_checks_v2_6.txt", "FolderExist;A;C:\DWS\ServedFolder")
            Station.Prepare("FolderExist;A;C:\DWS\LocalFolder", Server.Settings())
            Station.CheckEnvironment()
            ' The served check file was read in place of the local one written by Prepare.
            Assert.Contains("ServedFolder", strCheckLogAll)
            ' The local copy that was replaced is kept in BackupFolder with a DWC_ prefix.
            ' Single() fails if there is no backup or more than one.
            Assert.Contains("LocalFolder", File.ReadAllText(Directory.GetFiles(cThisApp.BackupFolder, "DWC_*_dwc_checks_v2_6.txt").Single()))
        End Using
        ' The server was killed at End Using, so the download fails here. ServedFolder still shows
        ' because the downloaded file had become the local copy, and the failed download marks the
        ' internet as unavailable.
        Station.CheckEnvironment()
        Assert.Contains("ServedFolder", strCheckLogAll)
        Assert.False(cThisApp.InternetAvailable)
    End Sub

    <Fact>
    Public Sub StartInstallsANewerDWC()
        Using Server As New StandInServer()
            Server.Serve("downloads/update.ini", "[Update]" & vbLf & "Version=9.0.0.0" & vbLf & "Installer=DWC_Setup.exe")
            Server.Serve("downloads/DWC_Setup.exe")
            Station.Prepare("FolderExist;A;C:\DWS\Startup", Server.Settings())
            ' DWC runs as its own mono process. RunUntil stops when opened.log names
            ' installer.exe, or after its default of 120 seconds, and then kills DWC.
            Assert.True(DWCProcess.RunUntil("", Function() Station.Opened().Contains("installer.exe")))
        End Using
    End Sub

    <Fact>
    Public Sub ReleasedAndBetaInstallersAreStarted()
        Using Server As New StandInServer()
            Server.Serve("downloads/update.ini", "[Update]" & vbLf & "Version=2.6.0.0" & vbLf & "Installer=DWC_Setup.exe")
            Server.Serve("downloads/beta/update.ini", "[Update]" & vbLf & "Version=2.6.1.0" & vbLf & "Installer=Beta_Setup.exe")
            Server.Serve("downloads/DWC_Setup.exe")
            Server.Serve("downloads/beta/Beta_Setup.exe")
            Server.Serve("downloads/dwc_checks_v2_6.txt", "FolderExist;A;C:\DWS\Startup")
            Station.Prepare("", Server.Settings())
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
            Main.InstallReleasedDWCVersionToolStripMenuItem.PerformClick()
            ' The installer is started off the UI thread, so this polls opened.log for up to 10
            ' seconds.
            Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("installer.exe"), 10000))

            ' Clearing the log means the next wait can only be satisfied by a new installer start,
            ' not by the released one above.
            File.Delete(Path.Combine(Path.GetDirectoryName(Station.Root), "opened.log"))
            ' Beta is switched on before Check environment, so the check reads the beta
            ' update.ini. The log then holds both the released "up to date" line and the beta
            ' line.
            Main.UseBetaVersionToolStripMenuItem.PerformClick()
            Main.CheckEnvironmentToolStripMenuItem.PerformClick()
            Assert.Contains("DWC is up to date", strCheckLogAll)
            Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("installer.exe"), 10000))
            Assert.Contains("The DWC beta version is installed", strCheckLogAll)
            ' UsageReport also waits for the check's background sender to finish before the server
            ' is disposed.
            Assert.Contains("status=", Server.UsageReport())
        End Using
    End Sub

    <Fact>
    Public Sub ProgramRowsAreUpdatedFromTheServer()
        Using Server As New StandInServer()
            Server.Serve("downloads/dwc_checks_v2_6.txt", ServedChecks)
            Server.Serve("downloads/ph3j_sw/pktagent_1_2_0_0.zip/pktagent.exe")
            Server.Serve("downloads/vara/VARAFM.exe")
            Station.Prepare("", Server.Settings())
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
            ' Column 5 holds each program row's action. Before the update, both rows show Install.
            Assert.Equal({"Install", "Install"}, Main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(5).Text))
            Main.TabControl1.SelectedTab = Main.Tab_ProgramStatus
            For Each Row As Integer In {0, 1}
                Main.ListView1.Items(Row).Selected = True
                ' The protected double-click handler is invoked on the selected row. Exactly one
                ' dialog must appear, asking whether to update " now?".
                Assert.Contains(" now?", Dialogs.Shown(Sub() Fire(Main.ListView1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))).Single())
            Next
            Assert.Equal(GetVersion(Path.Combine(Station.Root, "PH3J", "pktagent.exe")), "1.2.0.0")
            Assert.Equal({"Up to date", "Up to date"}, Main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(5).Text))
        End Using
    End Sub

    <Fact>
    Public Sub AProgramUpdateThatCannotBeExtractedFails()
        Using Server As New StandInServer()
            Server.Serve("downloads/dwc_checks_v2_6.txt", ServedChecks)
            ' Plain text is served under the zip's name, so extraction must fail.
            Server.Serve("downloads/ph3j_sw/pktagent_1_2_0_0.zip", "not a zip")
            Station.Prepare("", Server.Settings())
            Station.OpenMainWindow(Station.SingleStationIni)
            ' Updated starts as True, so the final assert proves that UpdateProgram itself
            ' returned False.
            Dim Updated As Boolean = True
            ' Two dialogs appear during the failed download and extraction.
            Assert.Equal(2, Dialogs.Shown(Sub() Updated = UpdateProgram("pktagent.exe")).Count)
            Assert.False(Updated)
        End Using
    End Sub

    <Fact>
    Public Sub SyncNowMirrorsTheServerFolder()
        Using Server As New StandInServer()
            Server.Serve("downloads/dwc_checks_v2_6.txt", "FolderExist;A;C:\DWS\Startup")
            ' The server holds a changed README and a file in a subfolder. Locally, README is
            ' older and gone.txt does not exist on the server.
            Server.Serve("synced/org-a/README.txt", "new text")
            Server.Serve("synced/org-a/maps/area.txt", "map")
            Station.Prepare("", Server.Settings())
            Dim Synced As String = Path.Combine(Station.Root, "SyncedFolder")
            Directory.CreateDirectory(Synced)
            File.WriteAllText(Path.Combine(Synced, "README.txt"), "old text")
            File.WriteAllText(Path.Combine(Synced, "gone.txt"), "obsolete")
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
            Main.TabControl1.SelectedTab = Main.Tab_SyncFolder
            Main.BtnSyncSynchronizedFolder.PerformClick()
            ' Sync now overwrites changed files, creates missing subfolders and deletes local
            ' files the server lacks.
            Assert.Equal("new text", File.ReadAllText(Path.Combine(Synced, "README.txt")))
            Assert.Equal("map", File.ReadAllText(Path.Combine(Synced, "maps", "area.txt")))
            Assert.False(File.Exists(Path.Combine(Synced, "gone.txt")))
            Dim Area As TreeNode = Main.TrvSyncedFolder.Nodes.Find("area.txt", True).Single()
            ' A file that has just been synchronized is marked light green in the tree.
            Assert.Equal(Color.LightGreen, Area.BackColor)
            Main.TrvSyncedFolder.SelectedNode = Area
            Fire(Main.TrvSyncedFolder, "OnDoubleClick", EventArgs.Empty)
            Assert.True(SpinWait.SpinUntil(Function() Station.Opened().Contains("explorer.exe " & Synced & "/maps"), 5000))
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyServerFolderIsSynchronized()
        Using Server As New StandInServer()
            ' The SyncedFolder row names a folder for which the server serves nothing, so the
            ' empty mirror is already synchronized.
            Server.Serve("downloads/dwc_checks_v2_6.txt", "SyncedFolder;A;C:\DWS\SyncedFolder;x;x")
            Station.Prepare("", Server.Settings())
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
            Assert.Equal(SyncFolderStatusEnum.Synchronized, SyncFolder.status)
            Main.BtnSyncSynchronizedFolder.PerformClick()
            Assert.Equal(SyncFolderStatusEnum.Synchronized, SyncFolder.status)
            ' The tab label shows "-" when nothing needed syncing.
            Assert.Equal("-", Main.LblTabSynchronizedFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CheckEnvironmentReportsUsageWithTheStatus()
        Using Server As New StandInServer()
            ' The folder is missing and its severity is A, so the usage report must carry
            ' status=A.
            Server.Serve("downloads/dwc_checks_v2_6.txt", "FolderExist;A;C:\DWS\NoSuchFolder")
            Station.Prepare("", Server.Settings())
            Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
            Main.CheckEnvironmentToolStripMenuItem.PerformClick()
            Dim Usage As String = Server.UsageReport()
            ' The callsign comes from the Default profile in SingleStationIni.
            Assert.Contains("callsign=PA1ABC", Usage)
            Assert.Contains("status=A", Usage)
        End Using
    End Sub

    <Fact>
    Public Sub NetworkTimerShowsTheInternetState()
        ' No server runs here; Prepare points the internet test at loopback, which answers.
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        Dim Main As Frm_Main = Station.OpenMainWindow(Station.SingleStationIni)
        ' Forced to False so the tick must set it back.
        cThisApp.InternetAvailable = False
        ' Invokes the timer's protected tick handler directly, without waiting for the interval.
        Fire(Main.tmrNetworkStatus, "OnTick", EventArgs.Empty)
        Assert.True(cThisApp.InternetAvailable)
        Assert.Equal("Internet", Main.TSLNetwork.Text)
    End Sub
End Class

Public Class NetworkRuleTests

    <Theory>
    <InlineData("1.1.0.0", "1.2.0.0", "ph3j", VersionStatusEnum.Upgrade)>
    <InlineData("1.2.0.0", "1.2.0.0", "ph3j", VersionStatusEnum.UpToDate)>
    <InlineData("1.3.0.0", "1.2.0.0", "ph3j", VersionStatusEnum.Downgrade)>
    <InlineData("1.3.0.0", "1.2.0.0", "winlink", VersionStatusEnum.Report)>
    <InlineData("1.2.0.1", "1.2.0.1", "ph3j", VersionStatusEnum.BetaUpToDate)>
    <InlineData("1.2.0.0", "1.2.0.1", "ph3j", VersionStatusEnum.Upgrade)>
    <InlineData("0.0.0.0", "1.2.0.1", "ph3j", VersionStatusEnum.BetaNotInstalled)>
    <InlineData("1.2", "1.2.0.0", "ph3j", VersionStatusEnum.VersionError)>
    Public Sub ProgramVersionsCompare(Installed As String, Required As String, Vendor As String, Expected As Object)
        Assert.Equal(Expected, CObj(VersionCheck(Installed, Required, Vendor)))
    End Sub

    <Fact>
    Public Sub UpdaterComparesVersionsAndNamesServerRefusals()
        Using Server As New StandInServer()
            Dim Update As New ClsUpdate With {.AppPath = Path.Combine(Station.Repo, "src", "bin", "Debug", "net48", "DWC.exe"), .DownloadURL = Server.Url & "/downloads"}
            For Each Served In {New With {.Version = "2.6.1.0", .Newer = True}, New With {.Version = "2.6.0.0", .Newer = False}, New With {.Version = "2.5.9.0", .Newer = False}}
                Server.Serve("downloads/update.ini", "[Update]" & vbLf & "Version=" & Served.Version & vbLf & "Installer=Missing.exe")
                Assert.Equal(Served.Newer, Update.IsUpdateAvailable())
                Assert.True(Update.SanityCheck)
            Next
            ' Missing.exe is never served, so the download gets a 404.
            Update.ProcessInline()
            Assert.Equal(UpdateStates.ErrorDuringDownload, Update.UpdateState)
            Assert.Contains("(404)", Update.ErrorMessage)
            Directory.CreateDirectory(Path.Combine(Server.Www, "refused", "update.ini"))
            Update.DownloadURL = Server.Url & "/refused"
            Assert.False(Update.IsUpdateAvailable())
            Assert.Contains("(403)", Update.ErrorMessage)
        End Using
    End Sub

    <Fact>
    Public Sub SyncComparesHashesTimesAndFindsObsoleteFiles()
        Using Server As New StandInServer()
            Server.Serve("synced/org-a/same.txt", "same")
            Server.Serve("synced/org-a/changed.txt", "server")
            Station.Prepare("FolderExist;A;C:\DWS\Startup", Server.Settings())
            ' CheckEnvironment runs Mod_FolderSync.Init, which sets SyncFolder.FolderName.
            Station.CheckEnvironment()
            File.WriteAllText(Path.Combine(SyncFolder.FolderName, "same.txt"), "same")
            ' Both local files are dated a day ahead of the server. same.txt still counts as up to
            ' date because its content matches, while changed.txt does not, because its content
            ' differs.
            File.SetLastWriteTimeUtc(Path.Combine(SyncFolder.FolderName, "same.txt"), Date.UtcNow.AddDays(1))
            File.WriteAllText(Path.Combine(SyncFolder.FolderName, "changed.txt"), "local")
            File.SetLastWriteTimeUtc(Path.Combine(SyncFolder.FolderName, "changed.txt"), Date.UtcNow.AddDays(1))
            File.WriteAllText(Path.Combine(SyncFolder.FolderName, "obsolete.txt"), "x")
            ' First argument False only compares; True also downloads. Local-only files are
            ' reported as obsolete in either case.
            Assert.Equal(SyncFolderStatusEnum.NotSynchronizedWithObsolete, CheckSyncFolder(False, True))
            Assert.True(FolderInfo.Single(Function(f) f.Filename = "same.txt").uptodate)
            Assert.False(FolderInfo.Single(Function(f) f.Filename = "changed.txt").uptodate)
            Assert.True(LocalFolderInfo.Single(Function(f) f.Filename = "obsolete.txt").obsolete)
            Assert.Equal(SyncFolderStatusEnum.SynchronizedWithObsolete, CheckSyncFolder(True, True))
            ' Syncing replaces changed.txt but leaves obsolete.txt, which is why the status still
            ' reads WithObsolete.
            Assert.Equal("server", File.ReadAllText(Path.Combine(SyncFolder.FolderName, "changed.txt")))
        End Using
    End Sub
End Class
