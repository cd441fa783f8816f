' Stand-in of the DWS project's web server, for DWC on this machine: it serves a folder on
' 127.0.0.1 and does the work of the server scripts DWC calls.
'   DWSServer.exe <folder> <port>
' - a file of the folder is sent as it is; a folder is refused (403), a missing file is 404;
'   a folder whose name ends in .zip is sent zipped (a program update);
' - scripts/list_folder.php, list_file.php and get_file.php serve synced/<organization>/ with the
'   md5 and UTC time (seconds since 1970) of the real files;
' - logger/dwc_usage.php appends each usage report to logger/usage.log and answers "OK : logged".
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text

Module Server
    Private Root As String

    Sub Main(Args() As String)
        Root = Path.GetFullPath(Args(0))
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Args(1) & "/")
        Listener.Start()
        Console.WriteLine("DWS stand-in server on port " & Args(1) & " serving " & Root)
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Try
                Answer(Context.Request, Context.Response)
            Catch ex As Exception
                Context.Response.StatusCode = 500
            End Try
            Context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(Request As HttpListenerRequest, Response As HttpListenerResponse)
        Dim Name As String = Request.Url.AbsolutePath.TrimStart("/"c)
        Dim Query = Request.QueryString
        Console.WriteLine(Request.Url.PathAndQuery)
        Select Case Name
            Case "scripts/list_folder.php"
                Dim Folder As String = Synced(Query("organization"))
                Dim Files = If(Directory.Exists(Folder), Directory.GetFiles(Folder, "*", SearchOption.AllDirectories), {})
                Send(Response, "OK|" & String.Join("", Files.Select(Function(f) Relative(Folder, f) & "," & FileMd5(f) & "," & UnixTime(f) & "|")))
            Case "scripts/list_file.php"
                Dim FileName As String = Path.Combine(Synced(Query("organization")), Query("filename"))
                Send(Response, If(File.Exists(FileName), "OK," & FileMd5(FileName) & "," & Query("filename") & "," & UnixTime(FileName), "ERROR,not found"))
            Case "scripts/get_file.php"
                SendFile(Response, Path.Combine(Synced(Query("organization")), Query("filename")))
            Case "logger/dwc_usage.php"
                Directory.CreateDirectory(Path.Combine(Root, "logger"))
                File.AppendAllText(Path.Combine(Root, "logger", "usage.log"), Request.Url.Query & vbLf)
                Send(Response, "OK : logged")
            Case Else
                SendFile(Response, Path.Combine(Root, Name))
        End Select
    End Sub

    Private Function Synced(Organization As String) As String
        Return Path.Combine(Root, "synced", Organization)
    End Function

    Private Function Relative(Folder As String, FileName As String) As String
        Return FileName.Substring(Folder.Length + 1).Replace(Path.DirectorySeparatorChar, "/"c)
    End Function

    Private Function FileMd5(FileName As String) As String
        Using Hasher As MD5 = MD5.Create(), Data As FileStream = File.OpenRead(FileName)
            Return String.Concat(Hasher.ComputeHash(Data).Select(Function(b) b.ToString("x2")))
        End Using
    End Function

    Private Function UnixTime(FileName As String) As Long
        Return CLng((File.GetLastWriteTimeUtc(FileName) - New DateTime(1970, 1, 1)).TotalSeconds)
    End Function

    Private Sub Send(Response As HttpListenerResponse, Text As String)
        Dim Data() As Byte = Encoding.UTF8.GetBytes(Text)
        Response.OutputStream.Write(Data, 0, Data.Length)
    End Sub

    Private Sub SendFile(Response As HttpListenerResponse, FileName As String)
        If Not Path.GetFullPath(FileName).StartsWith(Root) Then
            Response.StatusCode = 403
        ElseIf Directory.Exists(FileName) AndAlso FileName.EndsWith(".zip") Then
            Using Zipped As New MemoryStream()
                Using Archive As New ZipArchive(Zipped, ZipArchiveMode.Create, True)
                    For Each Member As String In Directory.GetFiles(FileName, "*", SearchOption.AllDirectories)
                        Archive.CreateEntryFromFile(Member, Relative(FileName, Member))
                    Next
                End Using
                Zipped.WriteTo(Response.OutputStream)
            End Using
        ElseIf Directory.Exists(FileName) Then
            Response.StatusCode = 403
        ElseIf File.Exists(FileName) Then
            Using Data As FileStream = File.OpenRead(FileName)
                Data.CopyTo(Response.OutputStream)
            End Using
        Else
            Response.StatusCode = 404
        End If
    End Sub
End Module
