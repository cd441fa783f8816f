Imports System.IO
Imports System.Text

''' <summary>
''' Shows a Markdown-style text file in the tutorial's RichTextBox: "#" header lines, "-" or "*"
''' bullets and **bold** words; everything else as plain text. The text is turned into RTF.
''' </summary>
Module Mod_MarkDownRTB

    Public Sub LoadTextFile(FileName As String)
        Dim Rtf As New StringBuilder("{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0\fs24 ")
        For Each Line As String In File.ReadAllLines(FileName)
            Line = String.Concat(Line.Select(Function(c) If(AscW(c) > 127, "\u" & AscW(c) & "?", If("\{}".Contains(c), "\" & c, CStr(c)))))
            If Line.StartsWith("#") Then
                Line = "\b " & Line.TrimStart("#"c).Trim() & "\b0 "
            ElseIf Line.StartsWith("- ") Or Line.StartsWith("* ") Then
                Line = "\u8226? " & Line.Substring(2)
            End If
            ' Odd parts stand between a pair of **.
            Dim Parts() As String = Split(Line, "**")
            For i As Integer = 1 To UBound(Parts) Step 2
                Parts(i) = "\b " & Parts(i) & "\b0 "
            Next
            Rtf.Append(Join(Parts, "") & "\par" & vbCrLf)
        Next
        Frm_Tutorial.RichTextBox1.Rtf = Rtf.Append("}").ToString()
    End Sub
End Module
