''' <summary>
''' Keeps a list of extra programs, turns it into launch buttons in the main form's extra-programs
''' group box, and can also create shortcuts for them. Entries reach ExtraPrograms either from a
''' semicolon-separated text file, through Make_extra_program_list_from_file and Extra_List_add, or
''' from the staged ExtraQuickList through Make_Checked_List, which keeps only entries whose working
''' directory exists. Do_buttons_extra_programs rebuilds the buttons: it removes the buttons of the
''' current list, rebuilds the list, then adds one button per entry. Each button is named "EP_" plus
''' the entry name, and a click finds the entry whose name equals the button text and starts it
''' through Proc_start.
''' </summary>
Module Mod_Extras

    ''' <summary>
    ''' Validated entries that buttons and shortcuts are built from; Nothing means no entries, so
    ''' callers test it before calling UBound.
    ''' </summary>
    Public ExtraPrograms() As ExtraPrograms_Struct
    ''' <summary>
    ''' Staging list filled by Extra_Quick_List_Add; within this module only Make_Checked_List reads
    ''' it.
    ''' </summary>
    Private ExtraQuickList() As ExtraPrograms_Struct

    ''' <summary>
    ''' One program entry; its name is both the button text and the key a click uses to find the
    ''' entry, so two entries with the same name both launch the first one.
    ''' </summary>
    Structure ExtraPrograms_Struct
        Dim name As String
        Dim fullpath As String
        Dim workdir As String
        Dim args As String
        Dim iconfile As String
    End Structure


    ''' <summary>
    ''' Shows a loading message in the status label, then rebuilds the extra-program buttons.
    ''' </summary>
    Public Sub StartThreadExtraButtons()

        Frm_Main.LblExtraProgramsStatus.Visible = True
        Frm_Main.LblExtraProgramsStatus.Text = "Laden extra programma's....."

        Dim tExtraProgs As New System.Threading.Thread(AddressOf Do_buttons_extra_programs)
        tExtraProgs.Name = cThisApp.Title & " Extra Apps"

        Do_buttons_extra_programs()

        Frm_Main.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds ExtraPrograms from ExtraQuickList, dropping each entry whose working directory does
    ''' not exist after showing a message box for it.
    ''' </summary>
    Public Sub Make_Checked_List()
        Dim checkedOK As Boolean

        Extra_list_init()

        If Not (IsNothing(ExtraQuickList)) Then
            Dim i As Integer
            Dim j As Integer

            For i = 0 To UBound(ExtraQuickList)
                With ExtraQuickList(i)
                    checkedOK = True

                    ' With on an array element edits it in place, so the derived directory is also
                    ' written back into ExtraQuickList; for example, C:\tools\ed.exe yields
                    ' C:\tools.
                    If .workdir = "" Then
                        .workdir = IO.Path.GetDirectoryName(.fullpath)
                    End If

                    If Not IO.Directory.Exists(.workdir) Then
                        checkedOK = False
                        MessageBox.Show("working directory " & .workdir & " does not exist")
                    End If

                    If checkedOK = True Then

                        ' Grows the array by one for each accepted entry, and j is the new last
                        ' index.
                        If ExtraPrograms Is Nothing Then
                            ReDim ExtraPrograms(0)
                            j = 0
                        Else
                            j = UBound(ExtraPrograms) + 1
                            ReDim Preserve ExtraPrograms(j)
                        End If

                        ExtraPrograms(j).name = .name
                        ExtraPrograms(j).fullpath = .fullpath
                        ExtraPrograms(j).workdir = .workdir
                        ExtraPrograms(j).args = .args
                        ExtraPrograms(j).iconfile = .iconfile

                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds one button per entry, stacked top to bottom at a fixed left of 25 pixels. Each top is
    ''' the previous bottom plus 15, starting from 10, so a text-only button of height 25 sits at 25
    ''' and the next one at 65.
    ''' </summary>
    Public Sub Add_extra_app_buttons()

        Dim i As Integer
        Dim First_Y As Integer = 10
        Dim Butt_Width As Integer = 25
        Dim Start_Y As Integer = 15
        Dim Butt_Height As Integer = 25
        Dim Text_LBL_Tab_Index As Integer = Frm_Main.LblExtraProgramsStatus.TabIndex
        Dim Text_size As Size
        Dim Icon As Image
        Dim HighestY As Integer = 0
        Dim ButtonMaxWidth As Integer = 0

        HighestY = First_Y

        ' With no entries, the status label says so and no button is added.
        If IsNothing(ExtraPrograms) Then
            Frm_Main.LblExtraProgramsStatus.Visible = True
            Frm_Main.LblExtraProgramsStatus.Text = m_Lang.Translate_Text("There are no extra programs")
            Exit Sub
        Else
            Frm_Main.LblExtraProgramsStatus.Visible = False
        End If

        For i = 0 To UBound(ExtraPrograms)
            With ExtraPrograms(i)

                Icon = Nothing

                Dim MyMainButton As New System.Windows.Forms.Button
                Dim MainButton As System.Windows.Forms.Button
                MainButton = MyMainButton
                MainButton.TabIndex = Text_LBL_Tab_Index + i
                ' Removebuttonsextraprograms finds these buttons again by the EP_ prefix plus the
                ' name.
                MainButton.Name = "EP_" & .name
                MainButton.Height = Butt_Height
                MainButton.Text = .name
                Text_size = TextRenderer.MeasureText(MyMainButton.Text, MyMainButton.Font)
                If Text_size.Width > ButtonMaxWidth Then ButtonMaxWidth = Text_size.Width
                ' Leaves 20 pixels beside the measured text; an icon adds its own width further
                ' down.
                MainButton.Size = New Size(Text_size.Width + 20, Butt_Height)


                ' A named icon file that is missing leaves the button without an image. Only an
                ' empty icon field falls back to the icon associated with the program file.
                If .iconfile <> "" Then
                    If IO.File.Exists(.iconfile) Then
                        Try
                            Icon = Image.FromStream(IO.File.OpenRead(.iconfile))
                        Catch ex As Exception
                            Icon = Nothing
                        End Try
                    End If
                Else
                    Try
                        ' Any failure while extracting the icon is caught, and the button stays
                        ' text-only.
                        Icon = System.Drawing.Icon.ExtractAssociatedIcon(.fullpath).ToBitmap
                    Catch ex As Exception
                        Icon = Nothing
                    End Try
                End If

                If Icon IsNot Nothing Then
                    MainButton.Image = Icon
                    MainButton.ImageAlign = ContentAlignment.MiddleLeft
                    MainButton.TextAlign = ContentAlignment.MiddleRight
                    MainButton.Width = MainButton.Width + Icon.Width

                    ' The icon sets the height instead of 25: a 32-pixel icon gives 36, which also
                    ' moves the next button down.
                    MainButton.Height = Icon.Height + 4

                End If

                MainButton.Top() = HighestY + Start_Y
                MainButton.Left() = Butt_Width
                HighestY = MainButton.Top + MainButton.Height

                MainButton = Nothing

                ' All buttons share one handler, which tells them apart by their text.
                AddHandler MyMainButton.Click, AddressOf AppButton_Click

                Frm_Main.GrbExtraPrograms.Controls.Add(MyMainButton)

            End With

        Next
    End Sub

    ''' <summary>
    ''' Removes and disposes the buttons of the entries in the current ExtraPrograms, so it must run
    ''' before the list is replaced. For each entry it queries the EP_ buttons again and removes
    ''' every one whose name matches, so a button whose name matches no entry stays.
    ''' </summary>
    Public Sub Removebuttonsextraprograms()

        Dim i As Integer
        Dim y As List(Of Button)

        If Not IsNothing(ExtraPrograms) Then

            For i = 0 To UBound(ExtraPrograms)

                y = (From B In Frm_Main.GrbExtraPrograms.Controls.OfType(Of Button)() Where B.Name.StartsWith("EP_") Select B).ToList
                If y.Count > 0 Then
                    For Each Z In y
                        If Z.Name = "EP_" & ExtraPrograms(i).name Then
                            Frm_Main.GrbExtraPrograms.Controls.Remove(Z)
                            ' Disposes the button's image, if it has one, before the button
                            ' itself.
                            Z.Image?.Dispose()
                            Z.Dispose()
                        End If
                    Next
                End If
            Next

        End If

        Wait(500)

    End Sub

    Public Sub Extra_quick_list_init()
        ' Setting the list to Nothing empties it, and the next add starts again at index 0.
        ExtraQuickList = Nothing
    End Sub

    Public Sub Extra_list_init()
        ExtraPrograms = Nothing
    End Sub

    ''' <summary>
    ''' Appends one entry to ExtraQuickList exactly as given; nothing is checked until
    ''' Make_Checked_List runs.
    ''' </summary>
    Public Sub Extra_Quick_List_Add(ByVal appName As String, ByVal AppFullPath As String, ByVal AppWorkDir As String, ByVal AppArgs As String, ByVal AppIconFile As String)

        If ExtraQuickList Is Nothing Then
            ReDim ExtraQuickList(0)
        Else
            ReDim Preserve ExtraQuickList(UBound(ExtraQuickList) + 1)
        End If

        With ExtraQuickList(UBound(ExtraQuickList))
            .name = appName
            .fullpath = AppFullPath
            .workdir = AppWorkDir
            .args = AppArgs
            .iconfile = AppIconFile
        End With

    End Sub


    ''' <summary>
    ''' Parses one line of the form name;path;workdir;args;iconfile and appends it to ExtraPrograms
    ''' if it passes every check. Every check runs even after one fails, so a bad line can show
    ''' several messages and is still not added. Example: Editor;C:\tools\ed.exe;;-n has an empty
    ''' working directory, which becomes C:\tools; the args are -n and no icon file is set.
    ''' </summary>
    Public Sub Extra_List_add(ByVal TextLine As String)

        Dim Delimiter As String = ";"
        Dim CommentChars As String = "'#"
        Dim args() As String
        Dim NumStoredItem As Integer
        Dim IsAddOK As Boolean

        Dim appName As String = ""
        Dim AppFullPath As String = ""
        Dim AppWorkDir As String = ""
        Dim AppArgs As String = ""
        Dim AppIconFile As String = ""

        IsAddOK = True
        AppWorkDir = ""
        AppArgs = ""
        AppIconFile = ""

        ' Lines starting with ' or # are comments. For an empty line, Left returns an empty
        ' string, which Contains also accepts, so that line is skipped as well.
        If CommentChars.Contains(Left(TextLine, 1)) Or TextLine = "" Then
            IsAddOK = False
        Else

            args = Split(TextLine, Delimiter)

            If Not RequiredArguments(NumStoredItem, args, 2) Then
                IsAddOK = False
                MessageBox.Show("3 items required at line  " & NumStoredItem)
            Else
                appName = args(0)
                If appName = "" Then
                    IsAddOK = False
                    MessageBox.Show("name at line " & NumStoredItem & " is empty")
                End If
                ' The path, working directory and icon file go through SubstituteRealRootDir; the
                ' args are kept as written.
                AppFullPath = SubstituteRealRootDir(args(1))

                If Not IO.File.Exists(AppFullPath) Then
                    IsAddOK = False
                    MessageBox.Show("program " & AppFullPath & " at line " & NumStoredItem & " does not exist")
                End If

                ' Fields after the first two are optional and are read only when the split
                ' produced enough parts.
                If args.Count >= 3 Then
                    AppWorkDir = SubstituteRealRootDir(args(2))
                Else
                    AppWorkDir = ""
                End If

                If AppWorkDir = "" Then
                    AppWorkDir = IO.Path.GetDirectoryName(AppFullPath)
                End If

                If Not IO.Directory.Exists(AppWorkDir) Then
                    IsAddOK = False
                    MessageBox.Show("working directory " & AppWorkDir & " at line " & NumStoredItem & " does not exist")
                End If

                If args.Count >= 4 Then
                    AppArgs = args(3)
                End If

                If args.Count >= 5 Then
                    AppIconFile = SubstituteRealRootDir(args(4))
                End If

            End If

        End If

        If IsAddOK Then

            If ExtraPrograms Is Nothing Then
                ReDim ExtraPrograms(0)
            Else
                ReDim Preserve ExtraPrograms(UBound(ExtraPrograms) + 1)
            End If

            With ExtraPrograms(UBound(ExtraPrograms))
                .name = appName
                .fullpath = AppFullPath
                .workdir = AppWorkDir
                .args = AppArgs
                .iconfile = AppIconFile
            End With

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds ExtraPrograms from temp\test.txt under strDWS_Root, with one Extra_List_add call
    ''' per line. Returns False when the file is missing or no line produced a valid entry, and True
    ''' otherwise.
    ''' </summary>
    Public Function Make_extra_program_list_from_file() As Boolean

        Dim myFile As String
        myFile = strDWS_Root & "\temp\test.txt"

        Dim lineCount As Integer = 0
        Make_extra_program_list_from_file = True

        Extra_list_init()

        If (IO.File.Exists(myFile)) Then

            Using objReader As New System.IO.StreamReader(myFile)

                ' Peek returns -1 at the end of the stream, so the loop stops after the last line.
                Do While objReader.Peek() <> -1

                    Dim TextLine As String = objReader.ReadLine()
                    lineCount = lineCount + 1
                    Extra_List_add(TextLine)

                Loop

            End Using

        Else

            MessageBox.Show("File " & myFile & " does not exist")
            Make_extra_program_list_from_file = False
        End If

        If ExtraPrograms Is Nothing Then
            Make_extra_program_list_from_file = False
        End If

    End Function

    Public Sub Do_buttons_extra_programs()

        ' Old buttons are removed before new ones are added, so an entry never gets two buttons.
        ' The removal goes by the old list, so the list is replaced only after it.
        Removebuttonsextraprograms()
        Make_Checked_List()
        Add_extra_app_buttons()

        Frm_Main.Refresh()

    End Sub

    Public Sub Do_shortcuts_extra_programs()

        ' UBound of Nothing throws, so shortcuts are built only when the list has entries.
        If Not ExtraPrograms Is Nothing Then
            Add_extra_app_shortcuts()
        End If

    End Sub

    Public Sub Add_extra_app_shortcuts()
        Dim i As Integer
        ' Each entry yields one shortcut, made by CreateShortcut from all five fields.
        For i = 0 To UBound(ExtraPrograms)
            With ExtraPrograms(i)
                CreateShortcut(.name, .fullpath, .workdir, .args, .iconfile)
            End With

        Next
    End Sub

    ''' <summary>
    ''' Launches the program whose name equals the clicked button's text. The first match wins, and
    ''' if nothing matches, nothing starts.
    ''' </summary>
    Private Sub AppButton_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim AppNumber As Integer = -1

        'De knop zelf, want elke knop triggert deze callback
        Dim theButton As Button = CType(sender, System.Windows.Forms.Button)

        If Not ExtraPrograms Is Nothing Then

            Dim j As Integer
            For j = 0 To UBound(ExtraPrograms)
                If ExtraPrograms(j).name = theButton.Text Then
                    AppNumber = j
                    Exit For
                End If
            Next

            If AppNumber >= 0 Then
                With ExtraPrograms(AppNumber)

                    Proc_start(.fullpath, .workdir, .args)

                End With
            End If
        End If

    End Sub

End Module
