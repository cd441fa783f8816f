Imports System.IO
Imports System.Net

''' <summary>
''' Updates DWC itself. The updater's initialisation file update.ini, found at DownloadURL, names
''' the released version and the installer:
''' [Update]
''' Version=2.6.1.0
''' Installer=DWC_Setup.exe
''' </summary>
Public Class ClsUpdate
    Public AppPath As String
    Public DownloadURL As String
    Public SanityCheck As Boolean = True
    Public ErrorMessage As String = ""
    Public UpdateState As UpdateStates = UpdateStates.Initialize

    Private AvailableVersion As String
    Private InstallerName As String

    ''' <summary>
    ''' Downloads update.ini; False with ErrorMessage set when it can not be read.
    ''' </summary>
    Public Function DownloadAppInfo() As Boolean
        Dim InfoFile As String = Path.Combine(Path.GetTempPath(), "DWC_update.ini")
        UpdateState = UpdateStates.DownloadInfo
        Try
            Dim client As New WebClient
            client.DownloadFile(DownloadURL & "/update.ini", InfoFile)
            Dim Info As New IniFile(InfoFile)
            AvailableVersion = Info.GetString("Update", "Version", "")
            InstallerName = Info.GetString("Update", "Installer", "")
            If AvailableVersion = "" Or InstallerName = "" Then
                Throw New InvalidDataException("update.ini holds no Version or Installer")
            End If
            SanityCheck = True
        Catch ex As Exception
            UpdateState = UpdateStates.ErrorDuringDownload
            ErrorMessage = ex.Message
            SanityCheck = False
        End Try
        Return SanityCheck
    End Function

    ''' <summary>
    ''' True when the downloaded version is newer than the file version of AppPath.
    ''' </summary>
    Public Function IsUpdateAvailable() As Boolean
        If Not DownloadAppInfo() Then Return False
        UpdateState = UpdateStates.DetermineVersion
        Dim Installed As New Version(FileVersionInfo.GetVersionInfo(AppPath).FileVersion)
        If New Version(AvailableVersion) > Installed Then
            UpdateState = UpdateStates.UpgradeAvailable
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Downloads the installer as installer.exe, the process name the next start waits for, and
    ''' starts it.
    ''' </summary>
    Public Sub ProcessInline()
        Dim Installer As String = Path.Combine(Path.GetTempPath(), "installer.exe")
        Try
            UpdateState = UpdateStates.DownloadInstaller
            Dim client As New WebClient
            client.DownloadFile(DownloadURL & "/" & InstallerName, Installer)
            UpdateState = UpdateStates.InstallerDownloaded
        Catch ex As Exception
            UpdateState = UpdateStates.ErrorDuringDownload
            ErrorMessage = ex.Message
            SanityCheck = False
            Exit Sub
        End Try
        Try
            UpdateState = UpdateStates.StartInstaller
            Process.Start(Installer)
        Catch ex As Exception
            UpdateState = UpdateStates.ErrorDuringInstall
            ErrorMessage = "Could not start " & Installer & " : " & ex.Message
            SanityCheck = False
        End Try
    End Sub
End Class
