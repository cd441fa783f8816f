' Loads TNC definitions from a semicolon-separated kisscodes file into the shared TNCList array,
' then uses that list to fill combo boxes and to look up a TNC by its long name. The lookup copies
' the TNC's KISS codes and modem parameters into the shared TNCData record and builds a modem
' name. ReadKisscodesTXT has to run first, because the other methods index TNCList. Once it has
' run, TNCList ends with one blank element, so loops either stop one short of UBound or match
' entries by name.
Option Explicit On

Module Mod_TNC

    Public Structure TNC_Data_Struct
        Public TNC_Shortname As String
        Public TNC_KISS_ON As String
        Public TNC_KISS_OFF As String
        Public ModemParams As String
        Public ModemName As String
        Public HasMultiplePorts As String
    End Structure
    Public TNCData As TNC_Data_Struct

    Public Structure TNC_List_Struct
        Public TNC_LongName As String
        Public TNC_ShortName As String
        Public TNC_KISS_ON As String
        Public TNC_KISS_OFF As String
        Public ModemParams As String
        Public HasMultiplePorts As String
    End Structure

    Public TNCList() As TNC_List_Struct
    Public ReadOnly TNCPort_List As New ArrayList From {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"}


    ' build the modem parameters string for the supplied TNC type
    Public Sub TNCModemData(ByVal TNC_LongName As String, ByVal TNCTCPHost As String, ByVal TNCTCPPort As String, ByVal RadioBand As String, ByVal Frequency As String, ByVal TNCViaTCP As Boolean)

        ' Clearing these first means that a long name not found in the list leaves empty KISS
        ' strings and modem parameters.
        With TNCData
            .TNC_KISS_ON = ""
            .TNC_KISS_OFF = ""
            .ModemParams = ""

            For N As Integer = 0 To UBound(TNCList)

                If TNCList(N).TNC_LongName = TNC_LongName Then
                    .TNC_Shortname = TNCList(N).TNC_ShortName
                    .TNC_KISS_ON = TNCList(N).TNC_KISS_ON
                    .TNC_KISS_OFF = TNCList(N).TNC_KISS_OFF
                    .ModemParams = TNCList(N).ModemParams
                    .HasMultiplePorts = TNCList(N).HasMultiplePorts
                    Exit For
                End If
            Next

            ' With TCP, host "localhost" and port "8001" give ",/localhost:8001". Otherwise band
            ' "2m", frequency "145.050" and short name "KPC3" give "2m,145.050/KPC3".
            If TNCViaTCP Then
                .ModemName = ",/" & TNCTCPHost & ":" & TNCTCPPort
            Else
                .ModemName = RadioBand & "," & Frequency & "/" & .TNC_Shortname
            End If
        End With
    End Sub
    ''' <summary>
    ''' Returns True only when the matching entry's flag is exactly "1". An unmatched name falls out
    ''' of the loop and returns the Boolean default, False.
    ''' </summary>
    Public Function TNCHasMultiplePorts(ByVal TNC_LongName As String) As Boolean

        For N As Integer = 0 To UBound(TNCList)
            If TNCList(N).TNC_LongName = TNC_LongName Then
                If TNCList(N).HasMultiplePorts = "1" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Rebuilds TNCList from scratch. SelectFilePath chooses between the AppData copy and the sync
    ''' folder's dws copy, and the chosen path is recorded. Returns False when no file is chosen or
    ''' the file does not exist.
    ''' </summary>
    Public Function ReadKisscodesTXT() As Boolean

        ReDim TNCList(0)

        Dim RigControlFile As String = cThisApp.AppDataPath & System.IO.Path.DirectorySeparatorChar & AppDefaults.TNC_KISSCODES_FILENAME 'use file from AppData dir as preference 
        Dim DwsFile As String = SyncFolder.FolderName & "\dws\" & AppDefaults.TNC_KISSCODES_FILENAME 'Check dws file if not in AppData
        Dim ChosenFile As String = SelectFilePath(RigControlFile, DwsFile)

        If ChosenFile = "" Then Return False
        cThisApp.KisscodesFile = ChosenFile
        Dim COMMA As Char = ";"c

        If My.Computer.FileSystem.FileExists(ChosenFile) Then

            Dim Sourcefile As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(ChosenFile)

            While Sourcefile.Peek >= 0

                Dim RawDataLine = Sourcefile.ReadLine
                RawDataLine = RawDataLine.Trim()

                ' Lines starting with "#" are skipped. A blank line splits into a single element,
                ' so it fails the field count check.
                If Strings.Left(RawDataLine, 1) = "#" Then Continue While

                Dim LineArray As String() = RawDataLine.Split(COMMA)
                ' Only lines with exactly the configured number of fields are kept, in this order:
                ' long name, short name, KISS on, KISS off, modem parameters, multi-port flag.
                If LineArray.Count = CInt(AppDefaults.TNC_NUM_LINE_ELEMENTS) Then
                    With TNCList(UBound(TNCList))
                        .TNC_LongName = LineArray(0)
                        .TNC_ShortName = LineArray(1)
                        .TNC_KISS_ON = LineArray(2)
                        .TNC_KISS_OFF = LineArray(3)
                        .ModemParams = LineArray(4)
                        .HasMultiplePorts = LineArray(5)
                        ' Each record fills the current last slot and then grows the array, which
                        ' leaves a blank trailing element after every read.
                        ReDim Preserve TNCList(UBound(TNCList) + 1)
                    End With
                End If
            End While
            Sourcefile.Close()
            Return True

        Else
            Return False
        End If
    End Function
    Public Sub Fill_TNCTypes(ByVal CmbBox As ComboBox, ByVal TNC_LongName As String)

        ' Shows a message box when called while FormFilling is False, then fills the box anyway.
        If FormFilling = False Then MsgBox("Fill_TNCTypes() Internal error")

        With CmbBox
            .Items.Clear()

            Dim N As Integer
            Dim selected As Integer = -1
            ' Stopping at UBound - 1 skips the blank trailing element. If the name is absent,
            ' selected stays -1 and nothing is selected.
            For N = 0 To UBound(TNCList) - 1
                If TNCList(N).TNC_LongName = TNC_LongName Then selected = N
                .Items.Add(TNCList(N).TNC_LongName)
            Next

            .SelectedIndex = selected
        End With
    End Sub
    Public Sub FillTNCPorts(ByVal CmbBox As ComboBox, ByVal TNCPort As String)

        If FormFilling = False Then MsgBox("FillTNCPorts() Internal error")

        With CmbBox
            Dim N As Integer = 0
            ' Each port string's index equals its value minus one, so "4" selects index 3. A port
            ' not in the list leaves index 1, which selects "2".
            Dim selected As Integer = 1

            .Items.Clear()
            For Each Prt As String In TNCPort_List
                If Prt = TNCPort Then selected = N
                .Items.Add(Prt)
                N += 1
            Next
            .SelectedIndex = selected
        End With
    End Sub

End Module
