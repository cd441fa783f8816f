''' <summary>
''' Each test builds a fresh station with Station.Prepare, runs the check file through
''' Station.CheckEnvironment and reads TheCheckStatus and the check log. Some tests also load the
''' main window from a DWC.ini written after Prepare and before CheckEnvironment, because that step
''' reads the settings. CheckFileTests cover how check lines are parsed: comments, short lines,
''' empty lines, optional fields and Program If Exists rows.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub CheckFileLinesGiveTheirStatus()
        ' The R row passes because Startup exists in the station copy. Only the failing A row
        ' counts, so the result is Amber, not Red.
        Station.Prepare("FolderExist;R;C:\DWS\Startup" & vbLf & "FolderExist;A;C:\DWS\NoSuchFolder")
        Station.CheckEnvironment()
        ' TheCheckStatus is compared as an Integer, so the enum is converted to match.
        Assert.Equal(CInt(CheckStatus.Amber), TheCheckStatus)
        Assert.Contains("NoSuchFolder", strCheckLogAll)
    End Sub

    <Fact>
    Public Sub MainWindowShowsTheSavedProfile()
        Station.Prepare("FolderExist;A;C:\DWS\Startup")
        ' The file is written after Prepare has copied the station and before CheckEnvironment
        ' reads it. The Field profile is the default, so its values fill the form.
        File.WriteAllText(Path.Combine(Station.Root, "Config", "DWC.ini"),
            "[Settings]" & vbCrLf & "Basic Mode=Normal RMS / Relay" & vbCrLf & "Startup Mode=RMSRelay" & vbCrLf &
            "[Profiles]" & vbCrLf & "DefaultProfile=Field" & vbCrLf & "ProfileList=Default,Field" & vbCrLf &
            "[Field_Profile]" & vbCrLf & "Callsign=PA1ABC" & vbCrLf & "Locator=JO22AB" & vbCrLf & "Team=Team Noord" & vbCrLf)
        Station.CheckEnvironment()
        ' These are the same steps as OpenMainWindow, without its own DWC.ini write.
        Dim Main As Frm_Main = DWC.My.MyProject.Forms.Frm_Main
        Main.Laad_FrmMain()
        Assert.Equal("PA1ABC", Main.TxtCallsign.Text)
        Assert.Equal("Team Noord", Main.TxbSingleTeam.Text)
        Assert.Equal("Field", Main.CmbProfiles.Text)
        Assert.EndsWith(", PA1ABC", Main.Text)
        Assert.Equal("Mode : RMSRelay", Main.TSLMode.Text)
        ' In RMSRelay mode the VHF RMS tab is removed.
        Assert.False(Main.TabControl1.TabPages.Contains(Main.Tab_VHF_RMS))
        Assert.NotEqual("", Main.BtnStartStop.Text)
        ' The shared default form instance stays loaded for later tests, so it is hidden here.
        Main.Hide()
    End Sub
End Class

Public Class CheckFileTests

    <Fact>
    Public Sub CommentsAreSkippedAndShortLinesAreRed()
        ' A line starting with # is skipped, leaving one passing row, so the status is Green.
        Station.Prepare("# only a comment" & vbLf & "FolderExist;A;C:\DWS\Startup")
        Station.CheckEnvironment()
        Assert.Equal(CInt(CheckStatus.Green), TheCheckStatus)

        ' Two fields make the line invalid, and the result is Red even though its severity is A.
        ' The log counts lines from 1.
        Station.Prepare("FolderExist;A" & vbLf & "FolderExist;A;C:\DWS\Startup")
        Station.CheckEnvironment()
        Assert.Equal(CInt(CheckStatus.Red), TheCheckStatus)
        Assert.Contains("Got 2 items, expected at least 3 at line :1", strCheckLogAll)
    End Sub

    <Fact>
    Public Sub ARedLineSetsStatusRed()
        ' A failing R row sets Red even though the next row passes.
        Station.Prepare("FolderExist;R;C:\DWS\NoSuchFolder" & vbLf & "FolderExist;A;C:\DWS\Startup")
        Station.CheckEnvironment()
        Assert.Equal(CInt(CheckStatus.Red), TheCheckStatus)
    End Sub

    <Fact>
    Public Sub OptionalFieldsMayBeLeftOutAndEmptyLinesAreSkipped()
        ' Every optional field is left out, and the trailing line feed leaves an empty last line.
        ' None of these counts as invalid.
        Station.Prepare("File;A;C:\DWS\APRSIS32\aprsis32.xml" & vbLf & "RegKey;A;" & Station.DWSKey & ";Version;9.9.9" & vbLf &
            "DWS RegKey;A;Version;9.9.9" & vbLf & "SyncedFolder;A;C:\DWS\SyncedFolder;x" & vbLf)
        Station.CheckEnvironment()
        Assert.Equal(CInt(CheckStatus.Amber), TheCheckStatus)
        Assert.DoesNotContain("Invalid line", strCheckLogAll)
    End Sub

    <Fact>
    Public Sub ProgramIfExistsListsOnlyInstalledProgramsWithTheirVendorsDownload()
        ' nosuch.exe is not in the station copy, so its row is left out of UpdateList.
        Station.Prepare("Program If Exists;A;C:\DWS\PH3J\nosuch.exe;1.0.0.0;update;wo;N/A;ph3j" & vbLf &
            "Program If Exists;A;C:\DWS\PH3J\pktagent.exe;1.0.0.0;update;wo;N/A;ph3j" & vbLf &
            "Program If Exists;A;C:\DWS\PH3J\pktmoni.exe;1.0.0.0;update;wo;N/A;uz7ho")
        File.WriteAllText(Path.Combine(Station.Root, "Config", "DWC.ini"), "[Settings]" & vbCrLf & "Basic Mode=Dual RMS / Relay Trimode" & vbCrLf)
        Station.CheckEnvironment()
        ' Both addresses start from the default address stored by Prepare. The ph3j file is taken
        ' directly under it, while the uz7ho file goes under "other/".
        Assert.Equal({"http://127.0.0.1:9/pktagent.exe", "http://127.0.0.1:9/other/pktmoni.exe"}, UpdateList.Select(Function(P) P.FileURL))
    End Sub
End Class
