' Stand-in for the Windows Script Host object model (COM library IWshRuntimeLibrary), which does
' not exist outside Windows: only the members Mod_CreateShortcuts calls. Save writes a real
' shell link file (MS-SHLLINK: header, then the relative path, working folder, arguments and icon
' as string data).
Imports System.IO
Imports System.Text

Namespace IWshRuntimeLibrary

    Public Class IWshShell_Class
        Public Function CreateShortcut(PathLink As String) As IWshShortcut
            Return New IWshShortcut With {.FullName = PathLink}
        End Function
    End Class

    Public Class IWshShortcut
        Public FullName As String
        Public TargetPath As String = ""
        Public WorkingDirectory As String = ""
        Public Arguments As String = ""
        Public IconLocation As String = ""

        Public Sub Save()
            ' The desktop folder is always there on Windows.
            Directory.CreateDirectory(Path.GetDirectoryName(FullName))
            Using Link As New BinaryWriter(File.Create(FullName), Encoding.Unicode)
                Link.Write(&H4C)                                          ' header size
                Link.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray())
                ' has relative path, working folder, arguments, icon; unicode strings
                Link.Write(&H8 Or &H10 Or &H20 Or &H40 Or &H80)
                Link.Write(New Byte(35) {})                               ' attributes, times, size, icon index
                Link.Write(1)                                             ' show normal
                Link.Write(New Byte(11) {})                               ' hot key, reserved
                For Each Text As String In {TargetPath, WorkingDirectory, Arguments, IconLocation}
                    Link.Write(CShort(Text.Length))
                    Link.Write(Encoding.Unicode.GetBytes(Text))
                Next
                Link.Write(0)                                             ' terminal block
            End Using
        End Sub
    End Class
End Namespace
