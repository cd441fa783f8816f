' Keeps a local folder in step with a per-organization file list served over HTTP. Init fills
' SyncFolder and creates the folder. CheckSyncFolder then fetches the remote list into FolderInfo,
' compares each entry with the local copy by MD5 and modification time, and downloads what
' differs. It also scans the disk into LocalFolderInfo to flag local files the server no longer
' lists. The resulting SyncFolder.status drives the summary text, the tree view on the main form
' and whether empty folders may be removed. While files change, the deny-write rule on the folder
' tree is lifted and then put back.
#Region "Imports"

Imports System.IO
Imports System.Security.Cryptography
Imports System.Net
Imports System.Management
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.IO.Ports
Imports System.Timers
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl

#End Region ' Imports

Module Mod_FolderSync

    ''' <summary>
    ''' One entry of either file list. Filename is relative to the sync folder and uses "/" as
    ''' separator, so remote and local names can be compared as plain strings.
    ''' </summary>
    Structure FolderInfo_struct
        Dim Filename As String
        Dim md5 As String
        ''' <summary>
        ''' Seconds since 1970 UTC, compared with the local file's value from GetUnixTimestamp.
        ''' </summary>
        Dim timestamp As Integer
        ''' <summary>
        ''' Set by CheckSyncFolder for remote entries. Entries after an aborted download keep the
        ''' structure default of False.
        ''' </summary>
        Dim uptodate As Boolean
        ''' <summary>
        ''' Set only on LocalFolderInfo entries, true when no remote entry has the same Filename.
        ''' </summary>
        Dim obsolete As Boolean
    End Structure

    Enum SyncFolderStatusEnum
        ''' <summary>
        ''' Value 0, so a SyncFolder that has never been checked reads as Unknown.
        ''' </summary>
        Unknown
        Synchronized
        SynchronizedWithObsolete
        NotSynchronized
        NotSynchronizedWithObsolete
        RemoteFolderUnavailable
        ErrorDownloadingFile
        ErrorDeletingObsoleteFiles
    End Enum

    ''' <summary>
    ''' Settings and last outcome of the one synchronized folder. Init must fill it before any other
    ''' routine here runs.
    ''' </summary>
    Structure SyncFolder_struct
        Dim FolderName As String
        Dim Url As String
        Dim Organization As String
        Dim status As SyncFolderStatusEnum
    End Structure

    ''' <summary>
    ''' Remote file list, zero-based. It is Nothing when reset or when the server listed no files,
    ''' and routines test for Nothing before calling UBound.
    ''' </summary>
    Public FolderInfo() As FolderInfo_struct
    ''' <summary>
    ''' Files found on disk under the sync folder, rebuilt from scratch by GetLocalFolderInfo.
    ''' </summary>
    Public LocalFolderInfo() As FolderInfo_struct
    Public SyncFolder As SyncFolder_struct

    ''' <summary>
    ''' Runs a full check with downloads enabled and stores the result, which later feeds
    ''' RemoveEmptyFolder and BuildTreeview. Of all outcomes, only a failed download is reported to
    ''' the user here.
    ''' </summary>
    Sub DoSynchronize()
        ResetFolderLists()
        SyncFolder.status = CheckSyncFolder(True, cThisApp.InternetAvailable)

        Select Case SyncFolder.status
            Case SyncFolderStatusEnum.Synchronized
            Case SyncFolderStatusEnum.SynchronizedWithObsolete
            Case SyncFolderStatusEnum.NotSynchronized
            Case SyncFolderStatusEnum.NotSynchronizedWithObsolete
            Case SyncFolderStatusEnum.RemoteFolderUnavailable
            Case SyncFolderStatusEnum.ErrorDownloadingFile
                MsgBox("error downloading file", vbExclamation, cThisApp.Title & ", error sync folder")
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Builds the folder path from the DWS root, takes the URL from app defaults and lowercases the
    ''' organization so it matches the server's query key. It then makes sure the folder exists.
    ''' </summary>
    Sub Init()
        ResetFolderLists()
        SyncFolder.FolderName = strDWS_Root & Path.DirectorySeparatorChar & C_DWS_SYNCED_FOLDER
        SyncFolder.Url = AppDefaults.DWS_SYNC_URL
        SyncFolder.Organization = WinlinkConfig.Sitedata.Organization.ToLower()
        CheckSyncFolderExists(SyncFolder.FolderName)
    End Sub


    ''' <summary>
    ''' Both lists must be cleared before a new remote fetch, because GetRemoteFolderInfo appends to
    ''' FolderInfo rather than replacing it.
    ''' </summary>
    Sub ResetFolderLists()
        FolderInfo = Nothing
        LocalFolderInfo = Nothing
    End Sub


    ''' <summary>
    ''' Builds a translated one-line status from the flags left by the last check. For example, 3
    ''' remote files of which 2 are up to date, plus 1 obsolete local file, give the file count 3,
    ''' "1 need to be updated" and "1 obsolete". Returns "-" when no remote list is loaded.
    ''' </summary>
    Function SyncFolderSummary() As String
        Dim res As String = ""
        Dim x As Integer = 0
        Dim uptodate As Integer = 0
        Dim tobeupdated As Integer = 0
        Dim obsolete As Integer = 0

        If FolderInfo Is Nothing Then
            res = "-"
        Else
            ' UBound gives the last index, so the file count is FilesCount + 1.
            Dim FilesCount As Integer = UBound(FolderInfo)
            res = m_Lang.Translate_Text("There are n files", CStr(FilesCount + 1), "", "")
            For x = 0 To FilesCount
                If (FolderInfo(x).uptodate = True) Then uptodate = uptodate + 1 Else tobeupdated = tobeupdated + 1
            Next
            ' Obsolete flags are only meaningful after CheckSyncFolder or DeleteObsoleteFiles has
            ' compared the two lists.
            If Not IsNothing(LocalFolderInfo) Then
                For x = 0 To UBound(LocalFolderInfo)
                    If (LocalFolderInfo(x).obsolete) Then
                        obsolete = obsolete + 1
                    End If
                Next
            End If

            If (tobeupdated > 0) Then
                res = res & ", " & m_Lang.Translate_Text("n files need to be updated", CStr(tobeupdated), "", "")
            End If
            ' The "synchronized" phrase appears only when every remote entry is up to date.
            If (uptodate = FilesCount + 1) Then
                res = res & ", " & m_Lang.Translate_Text("SyncFolder status, the folder is synchronized", "", "", "")
            End If
            If (obsolete > 0) Then
                res = res & ", " & m_Lang.Translate_Text("n obsolete files can be deleted", CStr(obsolete), "", "")
            End If
        End If

        Return res
    End Function

    ''' <summary>
    ''' Rescans the disk, deletes every local file whose name is absent from the remote list, prunes
    ''' empty folders and restores the deny-write rule. It does nothing unless both lists are
    ''' present, so an empty or unavailable server list never causes a wipe.
    ''' </summary>
    Sub DeleteObsoleteFiles()
        GetLocalFolderInfo(SyncFolder.FolderName)
        If IsNothing(LocalFolderInfo) = False And IsNothing(FolderInfo) = False Then
            SetSyncFoldersReadOnly(SyncFolder.FolderName, False)
            Dim x As Integer = 0
            Dim FileToDelete As String

            ' Each local file starts as obsolete and is cleared on the first exact name match in
            ' FolderInfo.
            For x = 0 To UBound(LocalFolderInfo)
                LocalFolderInfo(x).obsolete = True
                Dim dirname As String = Path.GetDirectoryName(SyncFolder.FolderName & Path.DirectorySeparatorChar & LocalFolderInfo(x).Filename)
                For y = 0 To UBound(FolderInfo)
                    If LocalFolderInfo(x).Filename = FolderInfo(y).Filename Then
                        LocalFolderInfo(x).obsolete = False
                    End If
                Next
                ' Not applies after the comparison, so this branch runs when obsolete is True. A
                ' failed delete only changes the status; the loop continues with the next file.
                If Not LocalFolderInfo(x).obsolete = False Then
                    FileToDelete = SyncFolder.FolderName & Path.DirectorySeparatorChar & LocalFolderInfo(x).Filename
                    Try
                        File.Delete(FileToDelete)
                    Catch ex As Exception
                        SyncFolder.status = SyncFolderStatusEnum.ErrorDeletingObsoleteFiles
                    End Try

                End If
            Next
            ' RemoveEmptyFolder acts only while the status is Synchronized or
            ' SynchronizedWithObsolete. After a failed download it leaves folders alone.
            RemoveEmptyFolder(SyncFolder.FolderName)
            SetSyncFoldersReadOnly(SyncFolder.FolderName, True)
        End If
    End Sub

    ''' <summary>
    ''' Recursively deletes folders that end up with neither files nor subfolders, working bottom-up
    ''' so a parent emptied by its children's removal can go too. A delete failure sets
    ''' ErrorDeletingObsoleteFiles; later calls in the same pass then do nothing, because of the
    ''' status check.
    ''' </summary>
    Sub RemoveEmptyFolder(path As String)
        Select Case SyncFolder.status
            Case SyncFolderStatusEnum.Synchronized, SyncFolderStatusEnum.SynchronizedWithObsolete
                If Directory.Exists(path) Then
                    ' first we remove the files, then we check if the folder is empty
                    Dim fileCount = Directory.EnumerateFiles(path).Count
                    ' Directory.Exists guards only this level; each recursive call checks its own
                    ' path again.
                    Dim dircount = Directory.GetDirectories(path).Count
                    If fileCount = 0 Then        ' No files in directory
                        If dircount = 0 Then     ' No files and no directories, so empty directory
                            Try
                                Directory.Delete(path)
                            Catch ex As Exception
                                SyncFolder.status = SyncFolderStatusEnum.ErrorDeletingObsoleteFiles
                            End Try
                        Else ' Files in subdirectories exists, check those directories
                            ' Children are pruned first; the directory count is read again
                            ' afterwards to see whether this folder became empty.
                            For Each Subdir As String In Directory.GetDirectories(path)
                                RemoveEmptyFolder(Subdir)
                            Next
                            ' Recheck the number of directories, after RemoveEmptyFolder
                            dircount = Directory.GetDirectories(path).Count
                            If dircount = 0 Then
                                Try
                                    Directory.Delete(path)
                                Catch ex As Exception
                                    SyncFolder.status = SyncFolderStatusEnum.ErrorDeletingObsoleteFiles
                                End Try
                            End If
                        End If
                    Else            ' Files exists in the directory path
                        ' A folder holding files is kept, but its subfolders may still be empty
                        ' and are visited.
                        For Each Subdir As String In Directory.GetDirectories(path)
                            RemoveEmptyFolder(Subdir)
                        Next
                    End If
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Applies or removes the deny-write rule on the folder and on every subfolder below it, depth
    ''' first. Directory.GetDirectories throws if the path is missing, so the folder must exist.
    ''' </summary>
    Sub SetSyncFoldersReadOnly(path As String, setReadOnly As Boolean)
        SetFolderReadOnly(path, setReadOnly)
        For Each Subdir As String In Directory.GetDirectories(path)
            SetSyncFoldersReadOnly(Subdir, setReadOnly)
        Next
    End Sub

    Sub SetFolderReadOnly(folderName As String, setReadOnly As Boolean)
        Dim denyWrite As String = SystemInformation.UserDomainName & Path.DirectorySeparatorChar & SystemInformation.UserName
        Dim denyWriteFileAcl As New FileSystemAccessRule(denyWrite, FileSystemRights.Write, AccessControlType.Deny)

        Dim folderAcl As DirectorySecurity
        Dim dirInfo As New IO.DirectoryInfo(folderName)
        If (setReadOnly) Then
            Try
                folderAcl = dirInfo.GetAccessControl()
                folderAcl.AddAccessRule(denyWriteFileAcl)
                dirInfo.SetAccessControl(folderAcl)
            Catch ex As Exception

            End Try
        Else
            Try
                folderAcl = dirInfo.GetAccessControl()
                ' RemoveAccessRule matches the rule by account, rights and type, so removal works
                ' with a freshly built rule equal to the one added earlier.
                folderAcl.RemoveAccessRule(denyWriteFileAcl)
                dirInfo.SetAccessControl(folderAcl)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens Explorer on the folder of the parent node's Name. Subfolder nodes carry the directory
    ''' name as Name. The root node's Name is never set, so for top-level files this opens the sync
    ''' folder itself.
    ''' </summary>
    Sub OpenContainingFolder(ByVal selectedNode As TreeNode)
        System.Diagnostics.Process.Start("explorer.exe", SyncFolder.FolderName & Path.DirectorySeparatorChar & selectedNode.Parent.Name)
    End Sub

    ''' <summary>
    ''' Compares the remote list with the disk and returns a status, without writing
    ''' SyncFolder.status itself. With DoSync False it only marks differing files as
    ''' NotSynchronized. With DoSync True it downloads them and stops at the first failed download
    ''' with ErrorDownloadingFile. Without internet it returns RemoteFolderUnavailable and leaves
    ''' the folder untouched.
    ''' </summary>
    Function CheckSyncFolder(DoSync As Boolean, InternetAvailable As Boolean) As SyncFolderStatusEnum
        Dim _status As SyncFolderStatusEnum = SyncFolderStatusEnum.Synchronized
        If InternetAvailable = False Then
            _status = SyncFolderStatusEnum.RemoteFolderUnavailable
        Else
            ResetFolderLists()
            ' The deny-write rule is lifted for the whole pass, and it is restored at the end even
            ' when the remote listing fails.
            SetSyncFoldersReadOnly(SyncFolder.FolderName, False)
            If GetRemoteFolderInfo(SyncFolder.Url, SyncFolder.Organization) Then
                Dim i As Integer
                Dim LocalFileName As String
                Dim LocalMD5 As String
                Dim CheckMd5Failed As Boolean = False
                ' If evaluates to -1 when FolderInfo is Nothing, so the loop body never runs for
                ' an empty list.
                For i = 0 To If(FolderInfo Is Nothing, -1, UBound(FolderInfo))
                    FolderInfo(i).uptodate = True
                    LocalFileName = SyncFolder.FolderName & Path.DirectorySeparatorChar & FolderInfo(i).Filename
                    If (File.Exists(LocalFileName)) Then
                        LocalMD5 = Md5(LocalFileName)
                        ' Md5 returns "" when the file cannot be read, for example while another
                        ' program holds it open. That mismatch then also triggers a download
                        ' attempt.
                        If LocalMD5 = "" Then CheckMd5Failed = True
                        ' A file is refreshed when its local write time is older than the server's
                        ' timestamp or its hash differs. For example, local 100 vs remote 200
                        ' triggers a refresh even with equal hashes.
                        If (GetUnixTimestamp(LocalFileName) < FolderInfo(i).timestamp Or LocalMD5 <> FolderInfo(i).md5) Then
                            If (DoSync) Then
                                If (Not Download_file(SyncFolder.Url, SyncFolder.Organization, SyncFolder.FolderName, FolderInfo(i).Filename)) Then
                                    FolderInfo(i).uptodate = False
                                    _status = SyncFolderStatusEnum.ErrorDownloadingFile
                                    ' Exit For leaves later entries with uptodate False and skips
                                    ' their downloads, but the obsolete scan below still runs.
                                    Exit For
                                End If
                            Else
                                FolderInfo(i).uptodate = False
                                _status = SyncFolderStatusEnum.NotSynchronized
                            End If
                        End If
                    Else
                        If (DoSync) Then
                            If (Not Download_file(SyncFolder.Url, SyncFolder.Organization, SyncFolder.FolderName, FolderInfo(i).Filename)) Then
                                FolderInfo(i).uptodate = False
                                _status = SyncFolderStatusEnum.ErrorDownloadingFile
                                Exit For
                            End If
                        Else
                            FolderInfo(i).uptodate = False
                            _status = SyncFolderStatusEnum.NotSynchronized
                        End If
                    End If
                Next
                ' An unreadable local file overrides any other status for this pass with
                ' NotSynchronized and shows a hint to the user.
                If (CheckMd5Failed = True) Then
                    _status = SyncFolderStatusEnum.NotSynchronized
                    MsgBox("please check for opened files in the SyncFolder", vbInformation, cThisApp.Title & ", can not get file info")
                End If
                ' Obsolete marking only upgrades Synchronized and NotSynchronized to their
                ' "WithObsolete" forms. An error status stays as it is.
                GetLocalFolderInfo(SyncFolder.FolderName)
                If IsNothing(LocalFolderInfo) = False And IsNothing(FolderInfo) = False Then
                    For x = 0 To UBound(LocalFolderInfo)
                        LocalFolderInfo(x).obsolete = True
                        For y = 0 To UBound(FolderInfo)
                            If LocalFolderInfo(x).Filename = FolderInfo(y).Filename Then
                                LocalFolderInfo(x).obsolete = False
                            End If
                        Next
                        If LocalFolderInfo(x).obsolete = True Then
                            If _status = SyncFolderStatusEnum.Synchronized Then _status = SyncFolderStatusEnum.SynchronizedWithObsolete
                            If _status = SyncFolderStatusEnum.NotSynchronized Then _status = SyncFolderStatusEnum.NotSynchronizedWithObsolete
                        End If
                    Next
                End If
            Else
                _status = SyncFolderStatusEnum.RemoteFolderUnavailable
            End If
            ' Restores the deny-write rule on the whole tree, pairing with the removal at the
            ' start of this branch.
            SetSyncFoldersReadOnly(SyncFolder.FolderName, True)
        End If
        Return _status

    End Function

    ''' <summary>
    ''' Redraws the main form's tree from FolderInfo and LocalFolderInfo. Remote files are green
    ''' when up to date and yellow otherwise, folders are light blue, and local obsolete files are
    ''' gray with a translated suffix. Without a remote list it shows a single node with a status
    ''' label, which is empty except when the remote folder is unavailable.
    ''' </summary>
    Sub BuildTreeview()
        Dim myNodes As TreeNode
        Dim myNodes2 As TreeNode
        Dim myNodes3() As TreeNode
        Dim filename As String
        Dim dirname As String
        Dim folderLabel As String = ""

        ' Only RemoteFolderUnavailable gets label text. Every other status leaves the label empty.
        Select Case SyncFolder.status
            Case SyncFolderStatusEnum.Synchronized, SyncFolderStatusEnum.SynchronizedWithObsolete
                folderLabel = ""
            Case SyncFolderStatusEnum.NotSynchronized
                folderLabel = ""
            Case SyncFolderStatusEnum.RemoteFolderUnavailable
                folderLabel = m_Lang.Translate_Text("SyncFolder status, remote folder unavailable", "", "", "")
            Case Else
        End Select
        If IsNothing(FolderInfo) Then
            With Frm_Main.TrvSyncedFolder
                .BeginUpdate()
                .Nodes.Clear()
                .Nodes.Add(folderLabel)
                .EndUpdate()
            End With
        Else
            With Frm_Main.TrvSyncedFolder
                .BeginUpdate()
                .Nodes.Clear()
                ' The root node's text is the full folder path. Its Name stays empty, which
                ' OpenContainingFolder relies on for top-level files.
                myNodes2 = .Nodes.Add(SyncFolder.FolderName)
                For x As Integer = 0 To UBound(FolderInfo)
                    filename = Path.GetFileName(FolderInfo(x).Filename)
                    dirname = Path.GetDirectoryName(FolderInfo(x).Filename)
                    If dirname = "" Then
                        myNodes = myNodes2.Nodes.Add(filename)
                        myNodes.Name = filename
                        If (FolderInfo(x).uptodate = True) Then
                            myNodes.BackColor = System.Drawing.Color.LightGreen
                        Else
                            myNodes.BackColor = System.Drawing.Color.Yellow
                        End If
                    Else


                        ' Find searches the whole tree by node Name, so all files sharing a
                        ' directory string hang under one folder node. Nested paths such as "a/b"
                        ' become a single node named by the whole directory string, not a chain of
                        ' nodes.
                        myNodes3 = myNodes2.Nodes.Find(dirname, True)
                        If myNodes3.Length = 0 Then
                            myNodes = myNodes2.Nodes.Add(dirname)
                            myNodes.Name = dirname
                            myNodes.BackColor = System.Drawing.Color.LightBlue
                            myNodes = myNodes.Nodes.Add(filename)
                            myNodes.Name = filename
                            If (FolderInfo(x).uptodate = True) Then
                                myNodes.BackColor = System.Drawing.Color.LightGreen
                            Else
                                myNodes.BackColor = System.Drawing.Color.Yellow
                            End If
                        Else
                            myNodes = myNodes3(0).Nodes.Add(filename)
                            myNodes.Name = filename
                            If (FolderInfo(x).uptodate = True) Then
                                myNodes.BackColor = System.Drawing.Color.LightGreen
                            Else
                                myNodes.BackColor = System.Drawing.Color.Yellow
                            End If
                        End If
                    End If
                Next
                ' Obsolete files reuse existing folder nodes found by Name, so they sit beside
                ' current files of the same directory.
                If IsNothing(LocalFolderInfo) = False Then
                    For x = 0 To UBound(LocalFolderInfo)
                        If LocalFolderInfo(x).obsolete = True Then
                            filename = Path.GetFileName(LocalFolderInfo(x).Filename)
                            dirname = Path.GetDirectoryName(LocalFolderInfo(x).Filename)
                            If dirname = "" Then
                                myNodes = myNodes2.Nodes.Add(filename & " (" & m_Lang.Translate_Text("obsolete file", "", "", "") & ")")
                                myNodes.Name = filename
                                myNodes.BackColor = System.Drawing.Color.LightGray
                            Else
                                myNodes3 = myNodes2.Nodes.Find(dirname, True)
                                If myNodes3.Length = 0 Then
                                    myNodes = myNodes2.Nodes.Add(dirname)
                                    myNodes.Name = dirname
                                    myNodes.BackColor = System.Drawing.Color.LightBlue
                                    myNodes = myNodes.Nodes.Add(filename & " (" & m_Lang.Translate_Text("obsolete file", "", "", "") & ")")
                                    myNodes.Name = filename
                                    myNodes.BackColor = System.Drawing.Color.LightGray
                                Else
                                    myNodes = myNodes3(0).Nodes.Add(filename & " (" & m_Lang.Translate_Text("obsolete file", "", "", "") & ")")
                                    myNodes.Name = filename
                                    myNodes.BackColor = System.Drawing.Color.LightGray

                                End If
                            End If
                        End If
                    Next
                End If
                .ExpandAll()
                .EndUpdate()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Downloads one listed file into localDirectory, keeping its relative subfolder, and returns
    ''' False on any failure. The target must resolve inside localDirectory. Missing subfolders are
    ''' created, with an error box if that fails. The server must confirm the file via List_file,
    ''' and then the body is streamed over an existing file.
    ''' </summary>
    Function Download_file(downloadUrl As String, organization As String, localDirectory As String, fileName As String) As Boolean
        Dim result As Boolean = True
        If Not Directory.Exists(localDirectory) Then
            result = False
            Return False
        End If


        ' Rejects names whose resolved path leaves the sync folder, such as ones containing "..",
        ' before anything is created or written.
        If Not IsInsideFolder(localDirectory, localDirectory & "/" & fileName) Then
            Return False
        End If

        Dim _fileName As String = Path.GetFileName(fileName)
        Dim subdirectory As String = Path.GetDirectoryName(fileName)
        If Directory.Exists(localDirectory & "/" & subdirectory) = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(localDirectory & "/" & subdirectory)
            Catch ex As Exception
                MsgBox(ex.Message, vbInformation, "create directory failed")
                Return False
            End Try
        End If
        Dim _localFile As String = localDirectory & "/" & fileName
        Dim listStatus As String = List_file(downloadUrl, organization, fileName)
        ' The listing reply is comma separated. The first field must be "OK", and fields 2 and 3
        ' are read, so a confirming reply needs at least four fields.
        Dim listFile As String() = listStatus.Split(","c)
        If listFile(0) = "OK" Then  ' filename exists at server side
            Dim _json As String = listFile(3)
            Dim _filenameAtServer As String = listFile(2)

            ' The organization is appended unescaped, while the file name is escaped because it
            ' may contain "/", spaces or other reserved characters.
            Dim queryParams As String = "?organization=" & organization & "&filename=" & Uri.EscapeDataString(fileName)
            downloadUrl = downloadUrl & "get_file.php" & queryParams
            Try
                Dim _request As HttpWebRequest = DirectCast(WebRequest.Create(downloadUrl), HttpWebRequest)
                _request.Credentials = New NetworkCredential("username", "password")
                Using _response As WebResponse = _request.GetResponse()
                    Using _responseStream As Stream = _response.GetResponseStream()
                        Using _fileStream As New FileStream(_localFile, FileMode.Create, FileAccess.Write)
                            ' Copies in 2048-byte chunks until Read returns 0, which marks the end
                            ' of the response stream.
                            Dim _buffer(2047) As Byte
                            Dim _bytesRead As Integer
                            Do
                                _bytesRead = _responseStream.Read(_buffer, 0, _buffer.Length)
                                _fileStream.Write(_buffer, 0, _bytesRead)
                            Loop Until _bytesRead = 0
                            _responseStream.Close()
                            _fileStream.Flush()
                            _fileStream.Close()
                        End Using
                        _responseStream.Close()
                    End Using
                    _response.Close()
                End Using
                Md5(_localFile)
            Catch ex As Exception
                result = False
            End Try
        Else
            result = False
        End If
        Return result
    End Function


    ''' <summary>
    ''' Resolves both paths and checks the candidate starts with the base plus a trailing separator.
    ''' The separator stops a sibling such as "C:\sync2" from passing as inside "C:\sync".
    ''' Comparison ignores case, and any resolution error counts as outside.
    ''' </summary>
    Private Function IsInsideFolder(baseFolder As String, candidate As String) As Boolean
        Try
            Dim basePath As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim fullPath As String = Path.GetFullPath(candidate)
            Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the folder when missing. It always returns True; an exception from CreateDirectory
    ''' propagates to the caller.
    ''' </summary>
    Function CheckSyncFolderExists(FolderName As String) As Boolean
        Dim result As Boolean = True
        If Not Directory.Exists(FolderName) Then
            Directory.CreateDirectory(FolderName)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Fetches the organization's list and appends one FolderInfo entry per non-empty record. The
    ''' reply is "|"-separated: the first part must contain "OK", and each later part is
    ''' "name,md5,timestamp". For example, "OK|a.txt,h,100|" yields one entry, and the empty
    ''' trailing part is skipped. Network or parse errors return False and may leave a partly filled
    ''' list.
    ''' </summary>
    Function GetRemoteFolderInfo(downloadUrl As String, organization As String) As Boolean
        Dim result As Boolean = True
        Dim queryParams As String = "?organization=" & organization
        downloadUrl = downloadUrl & "list_folder.php" & queryParams
        Try
            Dim httpWebClient As New Net.WebClient()
            Dim strArray As String() = httpWebClient.DownloadString(downloadUrl).Split("|"c)
            Dim index As Integer = -1
            If strArray(0).Contains("OK") Then
                For i As Integer = 1 To UBound(strArray)
                    ' Split is repeated for each field; a record with fewer than three fields or a
                    ' non-numeric timestamp throws and ends the whole parse in the Catch.
                    If Not strArray(i).Split(","c)(0) = "" Then
                        index = index + 1
                        If IsNothing(FolderInfo) Then
                            ReDim FolderInfo(0)
                        Else
                            ' Growing by one with ReDim Preserve keeps earlier entries, and index
                            ' always equals the new last slot.
                            ReDim Preserve FolderInfo(UBound(FolderInfo) + 1)
                        End If
                        FolderInfo(index).Filename = strArray(i).Split(","c)(0)
                        FolderInfo(index).md5 = strArray(i).Split(","c)(1)
                        FolderInfo(index).timestamp = CInt(strArray(i).Split(","c)(2))
                    End If
                Next
            Else
                result = False
            End If
        Catch ex As Exception
            Dim msg As String = ex.Message
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Clears LocalFolderInfo and refills it by walking the folder tree. It always returns True; a
    ''' missing root makes Searchfolder throw to the caller.
    ''' </summary>
    Function GetLocalFolderInfo(SyncFolder As String) As Boolean
        Dim result As Boolean = True
        Dim path As String = SyncFolder
        LocalFolderInfo = Nothing
        Searchfolder(path)
        Return result
    End Function

    ''' <summary>
    ''' Recursively adds every file under folder to LocalFolderInfo with a root-relative "/" path.
    ''' Errors in a subfolder are swallowed so the rest of the scan continues, but errors reading
    ''' the starting folder propagate.
    ''' </summary>
    Sub Searchfolder(folder As String)
        Dim folders As String() = Directory.GetFiles(folder)
        Dim str As String = ""
        For Each foldername As String In folders
            str = foldername
            If IsNothing(LocalFolderInfo) Then
                ReDim LocalFolderInfo(0)
            Else
                ReDim Preserve LocalFolderInfo(UBound(LocalFolderInfo) + 1)
            End If
            ' Strips the sync root plus separator, then swaps separators for "/". For example,
            ' root\docs\a.txt becomes "docs/a.txt", matching the remote naming.
            LocalFolderInfo(UBound(LocalFolderInfo)).Filename = str.Replace(SyncFolder.FolderName & Path.DirectorySeparatorChar, "")
            LocalFolderInfo(UBound(LocalFolderInfo)).Filename = LocalFolderInfo(UBound(LocalFolderInfo)).Filename.Replace(CStr(Path.DirectorySeparatorChar), "/")

        Next
        For Each foldername As String In Directory.GetDirectories(folder)
            str = foldername
            Try
                Searchfolder(str)
            Catch ex As Exception


            End Try

        Next
    End Sub

    ''' <summary>
    ''' Asks the server about one file and returns its reply with line feeds removed. On any error
    ''' it returns the exception message instead, which Download_file then treats as a non-"OK"
    ''' reply.
    ''' </summary>
    Function List_file(downloadUrl As String, organization As String, filename As String) As String
        Dim queryParams As String = "?organization=" & organization & "&filename=" & Uri.EscapeDataString(filename)
        downloadUrl = downloadUrl & "list_file.php" & queryParams
        Dim result As String
        Try
            Dim httpWebClient As New Net.WebClient()
            result = httpWebClient.DownloadString(downloadUrl)
            ' Removing the line feed keeps a trailing newline out of the last comma field.
            result = result.Replace(vbLf, "")
        Catch ex As Exception
            result = ex.Message
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the file's MD5 as 32 lowercase hex characters, the same format as the server's list.
    ''' It returns "" when the file cannot be opened or read.
    ''' </summary>
    Function Md5(file_name As String) As String
        Dim hash_byte As Byte()
        Dim md5Hasher As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim infile As FileStream
        Try
            infile = File.OpenRead(file_name)
            infile.Position = 0
            hash_byte = md5Hasher.ComputeHash(infile)

        Catch ex As Exception
            Return ""
        End Try

        Dim res As String = PrintByteArray(hash_byte)
        infile.Close()
        Return res
    End Function


    ''' <summary>
    ''' Concatenates each byte as two uppercase hex digits and lowercases the result. For example,
    ''' bytes 0x0A and 0xFF give "0aff".
    ''' </summary>
    Public Function PrintByteArray(ByVal array() As Byte) As String
        Dim val As String = ""
        For i As Integer = 0 To array.Length - 1
            val = val + array(i).ToString("X2")
        Next
        Return val.ToLower
    End Function

    ''' <summary>
    ''' Seconds from the Unix epoch to the file's last write time in UTC. For example, a write one
    ''' day after the epoch gives 86400. CInt raises an OverflowException for values beyond Int32's
    ''' range.
    ''' </summary>
    Function GetUnixTimestamp(Filename As String) As Integer
        Dim _creationTime = File.GetCreationTime(Filename)
        Dim _lastWriteTime = File.GetLastWriteTimeUtc(Filename)
        Return CInt((_lastWriteTime - DateSerial(1970, 1, 1)).TotalSeconds)
    End Function

    ''' <summary>
    ''' Picks which of two copies of a file to use. If the original's directory is missing, it
    ''' returns "". If only the synced copy exists, that copy is returned. When both exist, the one
    ''' with the later write time wins, and ties favor the original. When the synced copy or its
    ''' directory is missing, the original is returned.
    ''' </summary>
    Function SelectFilePath(FilenameOrig As String, FilenameSynced As String) As String
        Dim dirNameSynced As String = Path.GetDirectoryName(FilenameSynced)
        Dim dirNameOrig As String = Path.GetDirectoryName(FilenameOrig)
        Dim result As String = ""

        ' An empty string means no usable file, either because the original's directory is absent
        ' or because neither copy exists.
        If Directory.Exists(dirNameOrig) Then
            If Not File.Exists(FilenameOrig) Then
                If Directory.Exists(dirNameSynced) Then
                    If File.Exists(FilenameSynced) Then
                        result = FilenameSynced
                    End If
                Else
                    result = ""
                End If
            Else
                If Directory.Exists(dirNameSynced) Then
                    If File.Exists(FilenameSynced) Then
                        Dim timeStampSynced As Integer
                        Dim timeStampOrig As Integer
                        Try
                            Dim md5_1 As String = Md5(FilenameSynced)
                            Dim md5_2 As String = Md5(FilenameOrig)
                            timeStampSynced = GetUnixTimestamp(FilenameSynced)
                            timeStampOrig = GetUnixTimestamp(FilenameOrig)
                        Catch ex As Exception
                            result = ""
                        End Try
                        ' If reading the timestamps failed, both stay 0 and this comparison falls
                        ' through to the original.
                        If timeStampSynced > timeStampOrig Then
                            result = FilenameSynced
                        Else
                            result = FilenameOrig
                        End If
                    Else
                        result = FilenameOrig
                    End If
                Else
                    result = FilenameOrig
                End If
            End If
        End If
        Return result
    End Function


End Module
