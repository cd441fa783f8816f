Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Module Mod_Create2ndRMSFolder

    Public Sub RecreateFolders(RecreatePH3J As Boolean,
                               RecreateUZ7HO As Boolean,
                               RecreateVARAFM As Boolean,
                               RecreateRMSPacket As Boolean,
                               RecreateAPRSIS As Boolean)

        ' 1 is DialogResult.OK. Cancel leaves all folders untouched.
        If MessageBox.Show(m_Lang.Translate_Text("TEXT0111"), m_Lang.Translate_Text("TEXT0110", cThisApp.Title), MessageBoxButtons.OKCancel) = 1 Then

            ' Cleaning must come first, because CopyFile without overwrite throws when the target
            ' file already exists.
            If Clean_2ndRMSFolder(RecreatePH3J, RecreateUZ7HO, RecreateVARAFM, RecreateRMSPacket, RecreateAPRSIS) Then
                ' Copying runs only when every selected clean step succeeded. One folder that
                ' could not be fully emptied cancels the copy for all selected programs, including
                ' those whose clean went fine.
                Create_2ndRMSFolder(RecreatePH3J, RecreateUZ7HO, RecreateVARAFM, RecreateRMSPacket, RecreateAPRSIS)
                ' Create_2ndRMSFolder returns nothing and reports each failed program in its own
                ' message box, so this success message appears even after such a copy error.
                MsgBox(m_Lang.Translate_Text("TEXT0112"), vbInformation, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only folders whose flag is set and which exist are cleaned. Ini files are kept so the second
    ''' instance's settings survive.
    ''' </summary>
    Public Function Clean_2ndRMSFolder(RecreatePH3J As Boolean,
                                       RecreateUZ7HO As Boolean,
                                       RecreateVARAFM As Boolean,
                                       RecreateRMSPacket As Boolean,
                                       RecreateAPRSIS As Boolean) As Boolean
        ' Reused for each program in turn. It always holds a path under strDWS_Root\2ndRMS, and
        ' these names match the TargetFolder paths in Create_2ndRMSFolder.
        Dim folder As String
        ' Starts True and can only be switched off. A failure in one folder does not stop the
        ' cleaning of the later ones.
        Dim CleanOK As Boolean = True

        If RecreatePH3J Then
            folder = strDWS_Root & "\2ndRMS\ph3j"
            If Directory.Exists(folder) Then
                ' In a single-line If, both statements after the colon belong to Then, so CleanOK
                ' is cleared and the warning shown only when DeleteFolder reports a failure.
                ' KeepIniFile True also leaves the folder itself and its subfolders in place.
                If Not DeleteFolder(folder, True) Then CleanOK = False : MsgBox(m_Lang.Translate_Text("TEXT0113", folder, "Error deleting folder"), vbOKOnly + MsgBoxStyle.Exclamation, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End If
        End If

        If RecreateUZ7HO Then
            folder = strDWS_Root & "\2ndRMS\uz7ho"
            If Directory.Exists(folder) Then
                If Not DeleteFolder(folder, True) Then CleanOK = False : MsgBox(m_Lang.Translate_Text("TEXT0113", folder, "Error deleting folder"), vbOKOnly + MsgBoxStyle.Exclamation, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End If
        End If

        If RecreateVARAFM Then
            ' This folder name and the rms packet one contain spaces, and they are passed whole to
            ' Directory.Exists and DeleteFolder.
            folder = strDWS_Root & "\2ndRMS\vara fm"
            If Directory.Exists(folder) Then
                If Not DeleteFolder(folder, True) Then CleanOK = False : MsgBox(m_Lang.Translate_Text("TEXT0113", folder, "Error deleting folder"), vbOKOnly + MsgBoxStyle.Exclamation, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End If
        End If

        If RecreateRMSPacket Then
            folder = strDWS_Root & "\2ndRMS\rms packet"
            If Directory.Exists(folder) Then
                If Not DeleteFolder(folder, True) Then CleanOK = False : MsgBox(m_Lang.Translate_Text("TEXT0113", folder, "Error deleting folder"), vbOKOnly + MsgBoxStyle.Exclamation, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End If
        End If

        If RecreateAPRSIS Then
            folder = strDWS_Root & "\2ndRMS\aprsis32"
            If Directory.Exists(folder) Then
                If Not DeleteFolder(folder, True) Then CleanOK = False : MsgBox(m_Lang.Translate_Text("TEXT0113", folder, "Error deleting folder"), vbOKOnly + MsgBoxStyle.Exclamation, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End If
        End If

        ' Assigning to the function name sets its return value. False means at least one selected
        ' folder still holds files the clean step tried to remove.
        Clean_2ndRMSFolder = CleanOK

    End Function

    ''' <summary>
    ''' Each program has its own Try, so a failure in one does not stop the others. Within a block,
    ''' the first failing copy skips the rest of that block.
    ''' </summary>
    Public Sub Create_2ndRMSFolder(RecreatePH3J As Boolean,
                                   RecreateUZ7HO As Boolean,
                                   RecreateVARAFM As Boolean,
                                   RecreateRMSPacket As Boolean,
                                   RecreateAPRSIS As Boolean)
        ' Both paths are reassigned at the start of each block, so the paths in a Catch message
        ' always belong to the program that failed.
        Dim InstallFolder As String
        Dim TargetFolder As String

        If RecreatePH3J Then
            InstallFolder = strDWS_Root & "\ph3j"
            TargetFolder = strDWS_Root & "\2ndRMS\ph3j"
            Try
                'Copy PH3J
                My.Computer.FileSystem.CopyFile(InstallFolder & "\pktagent.exe", TargetFolder & "\2nd_pktagent.exe")
                ' Libraries keep their original names, while each executable and its ini and
                ' bitmap files get the 2nd_ prefix in the target folder.
                My.Computer.FileSystem.CopyFile(InstallFolder & "\bass.dll", TargetFolder & "\bass.dll")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\basswasapi.dll", TargetFolder & "\basswasapi.dll")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\pktdigi.exe", TargetFolder & "\2nd_pktdigi.exe")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\pktmoni.exe", TargetFolder & "\2nd_pktmoni.exe")

                ' Ini files are copied only when the target has none, which keeps the settings
                ' that the clean step left in place.
                If File.Exists(InstallFolder & "\pktagent.ini") AndAlso Not File.Exists(TargetFolder & "\2nd_pktagent.ini") Then
                    ' Example: when 2nd_pktagent.ini survived the clean, the condition is False
                    ' and the old file stays. When the install has no pktagent.ini, nothing is
                    ' copied and no error is raised.
                    My.Computer.FileSystem.CopyFile(InstallFolder & "\pktagent.ini", TargetFolder & "\2nd_pktagent.ini")
                End If

                If File.Exists(InstallFolder & "\pktdigi.ini") AndAlso Not File.Exists(TargetFolder & "\2nd_pktdigi.ini") Then
                    My.Computer.FileSystem.CopyFile(InstallFolder & "\pktdigi.ini", TargetFolder & "\2nd_pktdigi.ini")
                End If

                If File.Exists(InstallFolder & "\pktmoni.ini") AndAlso Not File.Exists(TargetFolder & "\2nd_pktmoni.ini") Then
                    My.Computer.FileSystem.CopyFile(InstallFolder & "\pktmoni.ini", TargetFolder & "\2nd_pktmoni.ini")
                End If

                ' These bitmaps have no existence check, so a missing source bitmap throws and the
                ' second bitmap is then not copied. The ini copies above are already done by then.
                My.Computer.FileSystem.CopyFile(InstallFolder & "\pktmoni.bmp", TargetFolder & "\2nd_pktmoni.bmp")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\pktdigi.bmp", TargetFolder & "\2nd_pktdigi.bmp")

            Catch ex As Exception
                ' Copy errors use the Information style, unlike the Exclamation style for delete
                ' errors. After the message the next selected program is still processed.
                MsgBox(m_Lang.Translate_Text("TEXT0115", InstallFolder, TargetFolder, ex.Message), vbOKOnly + MsgBoxStyle.Information, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End Try
        End If

        If RecreateUZ7HO Then
            InstallFolder = strDWS_Root & "\uz7ho"
            TargetFolder = strDWS_Root & "\2ndRMS\uz7ho"
            Try
                'Copy UZ7HO
                My.Computer.FileSystem.CopyFile(InstallFolder & "\soundmodem.exe", TargetFolder & "\2nd_soundmodem.exe")
                ' For this program only these three files are copied, and only the executable is
                ' renamed.
                My.Computer.FileSystem.CopyFile(InstallFolder & "\CAT.dll", TargetFolder & "\CAT.dll")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\PTT.dll", TargetFolder & "\PTT.dll")

            Catch ex As Exception
                MsgBox(m_Lang.Translate_Text("TEXT0115", InstallFolder, TargetFolder, ex.Message), vbOKOnly + MsgBoxStyle.Information, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End Try
        End If

        If RecreateVARAFM Then
            InstallFolder = strDWS_Root & "\vara fm"
            TargetFolder = strDWS_Root & "\2ndRMS\vara fm"
            Try
                'Copy VARA FM
                If File.Exists(InstallFolder & "\varafm.ini") AndAlso Not File.Exists(TargetFolder & "\varafm.ini") Then
                    ' Unlike PH3J, the VARA FM ini keeps its plain name and is copied before the
                    ' executable, so it is in place even if a later copy fails.
                    My.Computer.FileSystem.CopyFile(InstallFolder & "\varafm.ini", TargetFolder & "\varafm.ini")
                End If

                My.Computer.FileSystem.CopyFile(InstallFolder & "\varafm.exe", TargetFolder & "\2nd_varafm.exe")
                ' The source .dat names are mixed case while the targets are lowercase. The
                ' executable alone gets the 2nd_ prefix.
                My.Computer.FileSystem.CopyFile(InstallFolder & "\varafmWide.dat", TargetFolder & "\varafmwide.dat")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\varafmNarrow.dat", TargetFolder & "\varafmnarrow.dat")

                'Copy VARAFM settings from existing RMS Express installation
                Call CopyVARAFMSetting()
            Catch ex As Exception
                ' CopyVARAFMSetting is reached only when all three copies above succeed. An
                ' exception it raises is caught here too and shown with the same message.
                MsgBox(m_Lang.Translate_Text("TEXT0115", InstallFolder, TargetFolder, ex.Message), vbOKOnly + MsgBoxStyle.Information, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End Try

        End If

        If RecreateRMSPacket Then
            InstallFolder = strDWS_Root & "\rms packet"
            TargetFolder = strDWS_Root & "\2ndRMS\rms packet"
            ' Unlike the single-file copies, CopyDirectory is told to overwrite, so the whole
            ' install tree, ini files included, replaces what the clean step left in the target.
            Try
                'Copy RMS Packet
                My.Computer.FileSystem.CopyDirectory(InstallFolder, TargetFolder, True)
            Catch ex As Exception
                MsgBox(m_Lang.Translate_Text("TEXT0115", InstallFolder, TargetFolder, ex.Message), vbOKOnly + MsgBoxStyle.Information, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End Try
        End If

        If RecreateAPRSIS Then
            InstallFolder = strDWS_Root & "\aprsis32"
            TargetFolder = strDWS_Root & "\2ndRMS\aprsis32"
            Try
                'Copy aprsis32
                My.Computer.FileSystem.CopyFile(InstallFolder & "\aprsis32.exe", TargetFolder & "\2nd_aprsis32.exe")
                My.Computer.FileSystem.CopyFile(InstallFolder & "\aprsis32.xml", TargetFolder & "\aprsis32.xml")

            Catch ex As Exception
                MsgBox(m_Lang.Translate_Text("TEXT0115", InstallFolder, TargetFolder, ex.Message), vbOKOnly + MsgBoxStyle.Information, m_Lang.Translate_Text("TEXT0110", cThisApp.Title))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every file is passed to Backup_file before it is deleted. With KeepIniFile set, .ini files
    ''' and all subfolders remain. Otherwise the whole tree is removed at the end.
    ''' </summary>
    Public Function DeleteFolder(strDirectory As String, KeepIniFile As Boolean) As Boolean
        ' Becomes False on any failed backup or delete at this level or in any subfolder. The
        ' method keeps going instead of stopping at the first failure.
        Dim blnOK As Boolean = True

        ' For a missing folder both loops are skipped and blnOK stays True.
        If Directory.Exists(strDirectory) Then
            Dim di As New DirectoryInfo(strDirectory)
            ' GetFiles covers only this level. Deeper files are reached by the recursive call
            ' below.
            Dim allFiles As FileInfo() = di.GetFiles("*")
            Dim fileEntry As FileInfo
            For Each fileEntry In allFiles


                ' The extension is lowercased, so ".INI" files are kept too.
                If (Path.GetExtension(fileEntry.FullName).ToLower = ".ini" And KeepIniFile = True) Then
                    'Skip deleting ini files if KeepIniFile = True, mostly called from RecreateFolders
                Else

                    ' Backup_file runs first, so when it throws, the file is left undeleted rather
                    ' than removed without a backup.
                    Try
                        Backup_file(fileEntry.FullName)
                        fileEntry.Delete()
                    Catch ex As Exception
                        ' A file that cannot be backed up or deleted only marks the result False.
                        ' The loop carries on with the remaining files.
                        blnOK = False
                    End Try
                End If

            Next

            ' Subfolders are handled after the files of this level, each by a recursive call with
            ' the same KeepIniFile value.
            Dim allFolders As DirectoryInfo() = di.GetDirectories()
            Dim folderEntry As DirectoryInfo


            For idx = 0 To allFolders.Length - 1
                folderEntry = allFolders(idx)
                ' Example: with KeepIniFile True, a subfolder holding a.ini and b.dll loses b.dll
                ' and keeps both a.ini and itself. With False, the inner call also deletes the
                ' subfolder.
                If Not DeleteFolder(folderEntry.FullName, KeepIniFile) Then blnOK = False

            Next
        End If

        If Not KeepIniFile Then
            ' This recursive delete has no Try, so an exception from it reaches the caller instead
            ' of setting blnOK to False.
            Directory.Delete(strDirectory, True)
        End If

        ' True only when every file other than kept ini files was backed up and deleted at every
        ' level.
        Return blnOK

    End Function

    ''' <summary>
    ''' Copies the four registration codes and four callsign licences from [Setup] of the main VARA
    ''' FM ini into the second instance's ini. Keys missing in the source are written as empty
    ''' strings.
    ''' </summary>
    Public Sub CopyVARAFMSetting()
        ' The source path comes from the main installation's program paths in WinlinkConfig, not
        ' from strDWS_Root. Despite its name, the variable holds an ini file path, not a folder.
        Dim VARAFMFolder As String = WinlinkConfig.ProgramPaths.VARAFM & Path.DirectorySeparatorChar & WinlinkConfig.ProgramPaths.IniVARAFM
        ' The target uses the same ini file name as the source, placed in the second-instance VARA
        ' FM folder that Create_2ndRMSFolder fills.
        Dim VARAFMFolder2ndRMS As String = strDWS_Root & "\2ndRMS\vara fm" & "\" & WinlinkConfig.ProgramPaths.IniVARAFM

        Dim file As New IniFile(VARAFMFolder)
        Dim file2ndRMS As New IniFile(VARAFMFolder2ndRMS)

        ' All eight keys are read from and written to this one section.
        Dim SectionSetup As String = "Setup"
        Dim strRegistrationCode As String
        Dim strRegistrationCode1 As String
        Dim strRegistrationCode2 As String
        Dim strRegistrationCode3 As String

        Dim strCallsignLicence0 As String
        Dim strCallsignLicence1 As String
        Dim strCallsignLicence2 As String
        Dim strCallsignLicence3 As String

        ' Registration keys run unsuffixed, then 1 to 3, while the licence keys below run 0 to 3.
        ' Each name is used verbatim on both sides.
        strRegistrationCode = file.GetString(SectionSetup, "Registration Code", "")
        strRegistrationCode1 = file.GetString(SectionSetup, "Registration Code 1", "")
        strRegistrationCode2 = file.GetString(SectionSetup, "Registration Code 2", "")
        strRegistrationCode3 = file.GetString(SectionSetup, "Registration Code 3", "")

        strCallsignLicence0 = file.GetString(SectionSetup, "Callsign Licence 0", "")
        strCallsignLicence1 = file.GetString(SectionSetup, "Callsign Licence 1", "")
        strCallsignLicence2 = file.GetString(SectionSetup, "Callsign Licence 2", "")
        strCallsignLicence3 = file.GetString(SectionSetup, "Callsign Licence 3", "")

        ' Writes follow the reads one for one, so each target key receives the value of the
        ' same-named source key.
        file2ndRMS.WriteString(SectionSetup, "Registration Code", strRegistrationCode)
        file2ndRMS.WriteString(SectionSetup, "Registration Code 1", strRegistrationCode1)
        file2ndRMS.WriteString(SectionSetup, "Registration Code 2", strRegistrationCode2)
        file2ndRMS.WriteString(SectionSetup, "Registration Code 3", strRegistrationCode3)

        file2ndRMS.WriteString(SectionSetup, "Callsign Licence 0", strCallsignLicence0)
        file2ndRMS.WriteString(SectionSetup, "Callsign Licence 1", strCallsignLicence1)
        file2ndRMS.WriteString(SectionSetup, "Callsign Licence 2", strCallsignLicence2)
        file2ndRMS.WriteString(SectionSetup, "Callsign Licence 3", strCallsignLicence3)

    End Sub

End Module
