Imports System
Imports System.Runtime.InteropServices
Imports System.Text

Public Class IniFile
    Private ReadOnly strFilename As String

    ' Constructor: Pass the file path and filename of the INI file
    Public Sub New(Filename As String)
        strFilename = Filename
    End Sub

    ' Property: Return the INI file path and filename
    Public ReadOnly Property FileName() As String
        Get
            Return strFilename
        End Get
    End Property

    ' Read a string value from an INI file
    Public Function GetString(Section As String, Key As String, [Default] As String) As String
        Dim RetVal As New StringBuilder(1024)
        ' The buffer holds at most 1023 characters plus the terminator, so longer values come
        ' back cut short.
        Dim v As Integer = NativeMethods.GetPrivateProfileString(Section, Key, [Default], RetVal, RetVal.Capacity, strFilename)
        ' A key that exists but is empty also returns 0, so it reads as the default.
        If v > 0 Then
            Return Left(RetVal.ToString, v)
        Else
            Return [Default]
        End If
    End Function

    ' Read an Integer value from an INI file
    Public Function GetInteger(Section As String, Key As String, [Default] As Integer) As Integer
        ' Stored text that is not a number reads as the default.
        Dim Value As String = GetString(Section, Key, CStr([Default]))
        Return If(IsNumeric(Value), CInt(Value), [Default])
    End Function

    ' Read a Boolean value from an INI file
    Public Function GetBoolean(Section As String, Key As String, [Default] As Boolean) As Boolean
        Dim s As String = "False"
        If [Default] = True Then s = "True"
        ' Only "true" in any letter case reads as True; "yes" or "1" read as False.
        If UCase(GetString(Section, Key, s)) = "TRUE" Then
            Return True
        Else
            Return False
        End If
    End Function

    ' Write a String value to an INI file
    Public Sub WriteString(Section As String, Key As String, Value As String)
        NativeMethods.WritePrivateProfileString(Section, Key, Value, strFilename)
        Flush()
    End Sub

    ' Write an Integer value to an INI file
    Public Sub WriteInteger(Section As String, Key As String, Value As Integer)
        WriteString(Section, Key, CStr(Value))
        Flush()
    End Sub

    ' Write a Boolean value to an INI file
    Public Sub WriteBoolean(Section As String, Key As String, Value As Boolean)
        If (Value = True) Then
            WriteString(Section, Key, "True")
        Else
            WriteString(Section, Key, "False")
        End If

        Flush()

    End Sub

    ' Delete the value associated with the key from an INI file
    Public Sub DeleteString(Section As String, Key As String)
        ' A Nothing value tells Windows to remove the key from the section.
        NativeMethods.WritePrivateProfileString(Section, Key, Nothing, strFilename)
        Flush()
    End Sub

    ' Flush any changes to an INI file
    Private Sub Flush()
        ' Passing Nothing for section, key and value makes Windows flush its cached copy of
        ' the file to disk, so other readers see each change at once.
        NativeMethods.WritePrivateProfileString(Nothing, Nothing, Nothing, strFilename)
    End Sub

End Class
