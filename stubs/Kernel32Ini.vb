' Stand-in for kernel32's GetPrivateProfileString and WritePrivateProfileString, which Mono does
' not have: the Windows INI behaviour that IniFile relies on, written in managed code. Section and
' key names match without regard to case, every other line of the file stays as it is, and a write
' into a folder that does not exist fails silently.
Imports System.IO
Imports System.Text

Friend Class NativeMethods

    Private Shared Function ReadLines(filePath As String) As List(Of String)
        If File.Exists(filePath) Then Return New List(Of String)(File.ReadAllLines(filePath))
        Return New List(Of String)
    End Function

    ' The line of "[section]", or -1.
    Private Shared Function FindSection(lines As List(Of String), section As String) As Integer
        Return lines.FindIndex(Function(l) l.Trim().StartsWith("[") AndAlso
                                   String.Equals(l.Trim().TrimStart("["c).TrimEnd("]"c).Trim(), section, StringComparison.OrdinalIgnoreCase))
    End Function

    ' The line after the section: the next "[" line or the end of the file.
    Private Shared Function SectionEnd(lines As List(Of String), header As Integer) As Integer
        Dim i As Integer = header + 1
        While i < lines.Count AndAlso Not lines(i).Trim().StartsWith("[")
            i += 1
        End While
        Return i
    End Function

    ' The line of "key=" in the section, or -1.
    Private Shared Function FindKey(lines As List(Of String), header As Integer, key As String) As Integer
        For i As Integer = header + 1 To SectionEnd(lines, header) - 1
            Dim eq As Integer = lines(i).IndexOf("="c)
            If eq > 0 AndAlso Not lines(i).TrimStart().StartsWith(";") AndAlso
                String.Equals(lines(i).Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ' The value of the key, else def; returns the number of characters given back.
    Public Shared Function GetPrivateProfileString(section As String, key As String, def As String, retVal As StringBuilder, size As Integer, filePath As String) As Integer
        Dim lines As List(Of String) = ReadLines(filePath)
        Dim header As Integer = FindSection(lines, section)
        Dim value As String = If(def, "")
        If header >= 0 Then
            Dim k As Integer = FindKey(lines, header, key)
            If k >= 0 Then value = lines(k).Substring(lines(k).IndexOf("="c) + 1).Trim()
        End If
        If value.Length > size - 1 Then value = value.Substring(0, size - 1)
        retVal.Clear().Append(value)
        Return value.Length
    End Function

    ' Section Nothing flushes (nothing is cached here), key Nothing deletes the section, val Nothing
    ' deletes the key; otherwise the key is replaced in place or added at the end of its section,
    ' and a new section at the end of the file.
    Public Shared Function WritePrivateProfileString(section As String, key As String, val As String, filePath As String) As Boolean
        If section Is Nothing Then Return True
        Dim lines As List(Of String) = ReadLines(filePath)
        Dim header As Integer = FindSection(lines, section)
        If key Is Nothing OrElse val Is Nothing Then
            If header < 0 Then Return True
            If key Is Nothing Then
                lines.RemoveRange(header, SectionEnd(lines, header) - header)
            Else
                Dim k As Integer = FindKey(lines, header, key)
                If k < 0 Then Return True
                lines.RemoveAt(k)
            End If
        ElseIf header < 0 Then
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & val)
        Else
            Dim k As Integer = FindKey(lines, header, key)
            If k >= 0 Then
                lines(k) = key & "=" & val
            Else
                Dim last As Integer = SectionEnd(lines, header) - 1
                While last > header AndAlso lines(last).Trim() = ""
                    last -= 1
                End While
                lines.Insert(last + 1, key & "=" & val)
            End If
        End If
        Try
            File.WriteAllText(filePath, String.Join(vbCrLf, lines) & vbCrLf)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
