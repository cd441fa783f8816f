''' <summary>
''' Checks IniFile against a temporary file whose name carries a new GUID, so each test instance
''' gets its own file. Section and key names are matched regardless of case, and an empty, missing
''' or non-numeric value gives back the default. Writes replace a key in place or add it to its
''' section, deletes take out a key or a whole section, and every other line stays. A write into a
''' folder that does not exist creates nothing.
''' </summary>
Public Class IniFileTests
    Private ReadOnly FileName As String = Path.Combine(Path.GetTempPath(), "dwc-ini-" & Guid.NewGuid().ToString("N") & ".ini")

    <Fact>
    Public Sub ReadsValuesWithoutRegardToCaseAndDefaultsOtherwise()
        File.WriteAllText(FileName, "; comment" & vbCrLf & "[Settings]" & vbCrLf & "Callsign = PA1ABC" & vbCrLf & "Empty=" & vbCrLf & "Port=8100" & vbCrLf & "Streams=many" & vbCrLf)
        Dim Ini As New IniFile(FileName)
        Assert.Equal("PA1ABC", Ini.GetString("settings", "CALLSIGN", "x"))
        Assert.Equal("x", Ini.GetString("Settings", "Empty", "x"))
        Assert.Equal("x", Ini.GetString("Other", "Callsign", "x"))
        Assert.Equal(8100, Ini.GetInteger("Settings", "Port", 0))
        Assert.Equal(4, Ini.GetInteger("Settings", "Streams", 4))
        Assert.True(New IniFile(FileName & ".missing").GetBoolean("Settings", "Callsign", True))
    End Sub

    <Fact>
    Public Sub WritesInPlaceAppendsAndDeletesLeavingOtherLines()
        File.WriteAllText(FileName, "; keep me" & vbCrLf & "[A]" & vbCrLf & "One=1" & vbCrLf & "Two=2" & vbCrLf & vbCrLf & "[B]" & vbCrLf & "Three=3" & vbCrLf)
        Dim Ini As New IniFile(FileName)
        Ini.WriteString("a", "one", "11")
        Ini.WriteBoolean("A", "Four", True)
        Ini.WriteInteger("C", "Five", 5)
        Ini.DeleteString("A", "Two")
        Ini.WriteString("B", Nothing, Nothing)
        ' Traced: one=11 replaces the whole One=1 line, so the key takes the new spelling.
        ' Four=True is inserted after the last non-blank line of [A], so the blank line still
        ' comes before the next header. [C] is appended at the end, and deleting [B] removes its
        ' header together with Three=3.
        Assert.Equal({"; keep me", "[A]", "one=11", "Four=True", "", "[C]", "Five=5"}, File.ReadAllLines(FileName))
    End Sub

    <Fact>
    Public Sub CreatesTheFileButNotAMissingFolder()
        Call New IniFile(FileName).WriteString("S", "K", "V")
        Assert.Equal("V", New IniFile(FileName).GetString("S", "K", ""))
        Dim Elsewhere As String = Path.Combine(FileName & ".dir", "x.ini")
        Call New IniFile(Elsewhere).WriteString("S", "K", "V")
        Assert.False(File.Exists(Elsewhere))
    End Sub
End Class
