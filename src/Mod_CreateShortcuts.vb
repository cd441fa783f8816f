''' <summary>
''' Creates Windows shell shortcut (.lnk) files on the current user's desktop through the Windows
''' Script Host object model, and checks whether one is already there. CreateShortcut builds the
''' path as desktop folder, separator, name and ".lnk", then fills in the target, working directory
''' and arguments, and optionally an icon. ShortcutExists tests that same path, so both methods take
''' the name without its extension. RecreateDWSShortcuts calls CreateShortcut twice: once for a
''' start script under strDWS_Root and once for the running executable.
''' </summary>
Module Mod_CreateShortcuts

    Private Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, _
                                                                                     ByVal nIconIndex As Integer, _
                                                                                     ByVal phiconLarge() As IntPtr, _
                                                                                     ByVal phiconSmall() As IntPtr, _
                                                                                     ByVal nIcons As Integer) As Integer

    Public Sub CreateShortcut(ByVal shortcut_name As String, ByVal app_full_path As String, ByVal workdir As String, Optional ByVal arguments As String = "", Optional ByVal IconLocation As String = "")

        Dim WshShell As New IWshRuntimeLibrary.IWshShell_Class
        Dim WshShortcut As IWshRuntimeLibrary.IWshShortcut

        Dim homedir As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        WshShortcut = WshShell.CreateShortcut(homedir & System.IO.Path.DirectorySeparatorChar & shortcut_name & ".lnk")
        WshShortcut.TargetPath = app_full_path
        WshShortcut.WorkingDirectory = workdir
        WshShortcut.Arguments = arguments
        ' An empty IconLocation leaves the property unset, so the shortcut keeps its default icon.
        If IconLocation <> "" Then WshShortcut.IconLocation = IconLocation
        ' CreateShortcut only builds the object in memory; the .lnk file reaches the desktop at
        ' Save.
        WshShortcut.Save()


    End Sub

    Public Function ShortcutExists(ByVal shortcut_name As String) As Boolean

        Dim homedir As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        If System.IO.File.Exists(homedir & System.IO.Path.DirectorySeparatorChar & shortcut_name & ".lnk") Then Return True Else Return False

    End Function

    Public Sub RecreateDWSShortcuts()

        ' The target is the script inside the startup folder, and the working directory is that
        ' folder itself.
        CreateShortcut("Start Winlink", strDWS_Root & C_DWC_STARTUP_FOLDER & "\" & C_StartScriptNameNoAuto, strDWS_Root & C_DWC_STARTUP_FOLDER, "", strDWS_Root & "\Icons\dws.ico")

        CreateShortcut("DWC", Windows.Forms.Application.ExecutablePath, Windows.Forms.Application.StartupPath, "", "")

    End Sub
End Module
