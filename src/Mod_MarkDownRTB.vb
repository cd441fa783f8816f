Imports System.IO

''' <summary>
''' Shows a Markdown-style text file in the tutorial's RichTextBox: "#" header lines, "-" or "*"
''' bullets and **bold** words; everything else as plain text.
''' </summary>
Module Mod_MarkDownRTB

    Public Sub LoadTextFile(FileName As String)
        With Frm_Tutorial.RichTextBox1
            .Clear()
            For Each Line As String In File.ReadAllLines(FileName)
                Dim Header As Boolean = Line.StartsWith("#")
                Dim Bullet As Boolean = Line.StartsWith("- ") Or Line.StartsWith("* ")
                If Header Then Line = Line.TrimStart("#"c).Trim()
                If Bullet Then Line = Line.Substring(2)
                Dim Parts() As String = Split(Line & vbLf, "**")
                For i As Integer = 0 To UBound(Parts)
                    .SelectionStart = .TextLength
                    .SelectionBullet = Bullet
                    ' Odd parts stand between a pair of **.
                    .SelectionFont = If(Header Or i Mod 2 = 1, font_ArialBold, font_Arial)
                    .SelectedText = Parts(i)
                Next
            Next
        End With
    End Sub
End Module
