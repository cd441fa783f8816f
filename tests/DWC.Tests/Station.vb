<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A copy of the stand-in station (stubs/station) in a temporary folder, found by DWC through the
''' registry value InstallPath, and the program's own start steps on it.
''' </summary>
Friend Module Station
    Public Const DWSKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DutchWinlinkSystem Team\Dutch Winlink System"
    Public ReadOnly Repo As String = FindRepo()
    Public Root As String

    Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), "dwc-tests-registry-" & Process.GetCurrentProcess().Id))
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Repo, "stubs", "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Private Function FindRepo() As String
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(Folder, "stubs", "station"))
            Folder = Path.GetDirectoryName(Folder.TrimEnd("/"c))
        End While
        Return Folder
    End Function

    ''' <summary>
    ''' A fresh station copy with the check file given; every server address points at a closed
    ''' port of this machine unless Settings says otherwise.
    ''' </summary>
    Public Sub Prepare(CheckFile As String, Optional Settings As Dictionary(Of String, String) = Nothing)
        ' No countdown to the main window left running by an earlier test's check window.
        DWC.My.MyProject.Forms.Frm_CheckEnv.TimerContinueButton.Enabled = False
        ' No synchronized-folder status left by an earlier test's check: offline, it disables Sync now.
        SyncFolder.status = SyncFolderStatusEnum.Unknown
        Root = Path.Combine(Path.GetTempPath(), "dwc-test-" & Guid.NewGuid().ToString("N"), "DWS")
        Directory.CreateDirectory(Path.GetDirectoryName(Root))
        ' The stand-ins (notepad.exe, the stand-in program) note what they opened in $DWC_RUN/opened.log.
        Environment.SetEnvironmentVariable("DWC_RUN", Path.GetDirectoryName(Root))
        Process.Start("cp", "-a """ & Path.Combine(Repo, "stubs", "station") & """ """ & Root & """").WaitForExit()
        File.WriteAllText(Path.Combine(Root, "Config", "dwc_checks_v2_6.txt"), CheckFile)
        ' Flushed at once, for a DWC process started by the test.
        Using Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(DWSKey.Substring(DWSKey.IndexOf("\") + 1))
            Key.SetValue("InstallPath", Root)
            Key.SetValue("Version", "2.6.0")
            For Each Name As String In {"DWS_CHECK_ITEMFILE_URL", "UPDATER_DOWNLOAD", "UPDATER_DOWNLOAD_BETA", "DWS_DOWNLOAD_URL", "PH3J_DOWNLOAD_URL", "PH3J_DOWNLOAD_BETA_URL", "DWS_SYNC_URL", "DWS_USAGE_WEBSITE_URL"}
                Key.SetValue(Name, "http://127.0.0.1:9/")
            Next
            Key.SetValue("URL_TEST_INTERNET_CONNECTION", "127.0.0.1")
            If Settings IsNot Nothing Then
                For Each Setting In Settings
                    Key.SetValue(Setting.Key, Setting.Value)
                Next
            End If
            Key.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' The start steps of the check window (Frm_CheckEnv.Load) up to the status.
    ''' </summary>
    Public Sub CheckEnvironment()
        Init_default_values()
        SetThisApp()
        Init_language()
        Init_Organization()
        IniRead_Modes()
        IniReadSettings()
        Mod_FolderSync.Init()
        DoCheckAll(False)
    End Sub

    Public Const SingleStationIni As String = "[Settings]" & vbCrLf & "Basic Mode=Winlink Express" & vbCrLf & "Startup Mode=WinlinkExpress" & vbCrLf &
        "[Profiles]" & vbCrLf & "DefaultProfile=Default" & vbCrLf & "ProfileList=Default" & vbCrLf &
        "[Default_Profile]" & vbCrLf & "Callsign=PA1ABC" & vbCrLf & "WinlinkPassword=geheim" & vbCrLf & "Locator=JO22AB" & vbCrLf

    ''' <summary>
    ''' Starts DWC as the check window's Continue does, with DWC.ini holding Ini when it is given.
    ''' </summary>
    Public Function OpenMainWindow(Optional Ini As String = Nothing) As Frm_Main
        If Ini IsNot Nothing Then File.WriteAllText(Path.Combine(Root, "Config", "DWC.ini"), Ini)
        CheckEnvironment()
        Dim Main As Frm_Main = DWC.My.MyProject.Forms.Frm_Main
        Main.Laad_FrmMain()
        Return Main
    End Function

    Public Const RelayStationIni As String = "[Settings]" & vbCrLf & "Basic Mode=Normal RMS / Relay" & vbCrLf & "Startup Mode=RMSRelay" & vbCrLf &
        "[Profiles]" & vbCrLf & "DefaultProfile=Relay" & vbCrLf & "ProfileList=Default,Relay" & vbCrLf &
        "[Relay_Profile]" & vbCrLf & "Callsign=PA4RLY" & vbCrLf & "WinlinkPassword=geheim" & vbCrLf & "Locator=JO22AB" & vbCrLf & "TNCType=UZ7HO SoundModem" & vbCrLf & "TNC_Via_TCP=True" & vbCrLf &
        "[DUALRMS_FIRST]" & vbCrLf & "Callsign=PA5VHF" & vbCrLf & "WinlinkPassword=geheim" & vbCrLf & "TNCType=UZ7HO SoundModem" & vbCrLf &
        "[DUALRMS_SECOND]" & vbCrLf & "Callsign=PA6UHF" & vbCrLf & "WinlinkPassword=geheim" & vbCrLf & "TNCType=UZ7HO SoundModem" & vbCrLf &
        "[DUALRMS_COMMON]" & vbCrLf & "Locator=JO22AB" & vbCrLf &
        "[TabsVisited]" & vbCrLf & "Tab0=True" & vbCrLf & "Tab1=True" & vbCrLf & "Tab2=True" & vbCrLf & "Tab3=True" & vbCrLf & "Tab4=True" & vbCrLf

    Public Function Opened() As String
        Dim Log As String = Path.Combine(Path.GetDirectoryName(Root), "opened.log")
        Return If(File.Exists(Log), File.ReadAllText(Log), "")
    End Function

    Public Function IniValue(Section As String, Key As String, Optional RelativePath As String = "Config/DWC.ini") As String
        Return New IniFile(Path.Combine(Root, RelativePath)).GetString(Section, Key, "")
    End Function
End Module


''' <summary>
''' DWC.exe started as its own process on the station, e.g. with a command line.
''' </summary>
Friend Module DWCProcess
    ''' <summary>
    ''' Runs DWC with Arguments until Done is true, DWC ends by itself (Ended) or the time is up;
    ''' then it is ended.
    ''' </summary>
    Public Function RunUntil(Arguments As String, Done As Func(Of Boolean), Optional Seconds As Integer = 120, Optional ByRef Ended As Boolean = False) As Boolean
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DWC.exe") & """ " & Arguments) With {.UseShellExecute = False}
        Using DWC As Process = Process.Start(Start)
            Dim Watch As Stopwatch = Stopwatch.StartNew()
            While Not Done() AndAlso Watch.Elapsed.TotalSeconds < Seconds AndAlso Not DWC.HasExited
                Threading.Thread.Sleep(250)
            End While
            Threading.Thread.Sleep(500)
            Ended = DWC.HasExited
            If Not Ended Then
                DWC.Kill()
                DWC.WaitForExit()
            End If
        End Using
        Return Done()
    End Function
End Module

''' <summary>
''' The stand-in web server (stubs/server) serving a temporary folder on a free port of this machine.
''' </summary>
Friend Class StandInServer
    Implements IDisposable
    Public ReadOnly Www As String = Path.Combine(Path.GetTempPath(), "dwc-www-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Url As String
    Private ReadOnly Server As Process

    Public Sub New()
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Probe.Start()
        Dim Port As Integer = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
        Probe.Stop()
        Url = "http://127.0.0.1:" & Port
        Directory.CreateDirectory(Path.Combine(Www, "downloads"))
        Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Station.Repo, "stubs", "server", "bin", "Debug", "net48", "DWSServer.exe") & """ """ & Www & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>
    ''' Puts Text, or the stand-in program when Text is Nothing, at RelativePath of the served folder.
    ''' </summary>
    Public Sub Serve(RelativePath As String, Optional Text As String = Nothing)
        Dim FileName As String = Path.Combine(Www, RelativePath)
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        If Text Is Nothing Then
            File.Copy(Path.Combine(Station.Repo, "stubs", "program", "bin", "Debug", "net48", "StandInProgram.exe"), FileName, True)
        Else
            File.WriteAllText(FileName, Text)
        End If
    End Sub

    ''' <summary>
    ''' The settings that point DWC's addresses at this server.
    ''' </summary>
    Public Function Settings() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"DWS_CHECK_ITEMFILE_URL", Url & "/downloads/dwc_checks_v2_6.txt"}, {"UPDATER_DOWNLOAD", Url & "/downloads"},
            {"UPDATER_DOWNLOAD_BETA", Url & "/downloads/beta"}, {"DWS_DOWNLOAD_URL", Url & "/downloads/"},
            {"PH3J_DOWNLOAD_URL", Url & "/downloads/ph3j_sw/"}, {"DWS_SYNC_URL", Url & "/scripts/"},
            {"DWS_USAGE_WEBSITE_URL", Url & "/logger/dwc_usage.php"}}
    End Function

    ''' <summary>
    ''' Waits for the usage report that Tools > Check environment sends from its own thread; that
    ''' thread sleeps before it reads the check status and sends, so it must be done before a test
    ''' goes on.
    ''' </summary>
    Public Function UsageReport() As String
        Dim Log As String = Path.Combine(Www, "logger", "usage.log")
        Threading.SpinWait.SpinUntil(Function() File.Exists(Log) AndAlso File.ReadAllText(Log).Contains("status="), 20000)
        Return If(File.Exists(Log), File.ReadAllText(Log), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
    End Sub
End Class
