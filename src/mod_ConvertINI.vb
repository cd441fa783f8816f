' Reads the stored AppVersion from the Settings section of the application's INI file, but only
' when that file exists. It then compares it with the running application's title to separate
' missing, differing and matching versions.
Imports System.IO
Module Mod_ConvertINI

    Private DefaultProfile As String
    Private ProfileList As String
    Private BackupIniFile As String

    Public Sub IniCheckVersion()

        Dim file As New IniFile(cThisApp.IniFilePath)
        Dim strIniVersion As String

        If My.Computer.FileSystem.FileExists(cThisApp.IniFilePath) Then
            strIniVersion = file.GetString("Settings", "AppVersion", "")

            If strIniVersion = "" Then

            ElseIf strIniVersion <> cThisApp.Title Then

            Else
                'same version

            End If


        End If
    End Sub

End Module
