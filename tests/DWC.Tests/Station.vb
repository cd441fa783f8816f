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
        Root = Path.Combine(Path.GetTempPath(), "dwc-test-" & Guid.NewGuid().ToString("N"), "DWS")
        Directory.CreateDirectory(Path.GetDirectoryName(Root))
        Process.Start("cp", "-a """ & Path.Combine(Repo, "stubs", "station") & """ """ & Root & """").WaitForExit()
        File.WriteAllText(Path.Combine(Root, "Config", "dwc_checks_v2_6.txt"), CheckFile)
        Microsoft.Win32.Registry.SetValue(DWSKey, "InstallPath", Root)
        Microsoft.Win32.Registry.SetValue(DWSKey, "Version", "2.6.0")
        For Each Name As String In {"DWS_CHECK_ITEMFILE_URL", "UPDATER_DOWNLOAD", "UPDATER_DOWNLOAD_BETA", "DWS_DOWNLOAD_URL", "PH3J_DOWNLOAD_URL", "PH3J_DOWNLOAD_BETA_URL", "DWS_SYNC_URL", "DWS_USAGE_WEBSITE_URL"}
            Microsoft.Win32.Registry.SetValue(DWSKey, Name, "http://127.0.0.1:9/")
        Next
        Microsoft.Win32.Registry.SetValue(DWSKey, "URL_TEST_INTERNET_CONNECTION", "127.0.0.1")
        If Settings IsNot Nothing Then
            For Each Setting In Settings
                Microsoft.Win32.Registry.SetValue(DWSKey, Setting.Key, Setting.Value)
            Next
        End If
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

    Public Function IniValue(Section As String, Key As String, Optional RelativePath As String = "Config/DWC.ini") As String
        Return New IniFile(Path.Combine(Root, RelativePath)).GetString(Section, Key, "")
    End Function
End Module

