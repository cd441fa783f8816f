Imports System.IO

Public Class ClsLanguage
    Public Enum LangCodes
        Dutch = 0
        English = 1
    End Enum

    Public LangCode As Integer
    Dim Languages() As LanguagesType 'list of available languages
    Dim Translation() As TranslateType  ' list of translatable items


    Dim c_AppIniFile As String 'name of ini file of programm
    Dim c_LanguageFolder As String  'language file folder
    Dim c_AppForm As Form
    Dim c_CurrentLanguage As String 'specification of language to be used
    Dim c_Translators As String
    Dim c_intMinimumVersion As Integer
    Dim c_LogfileName As String
    Dim c_LogText As String
    Dim c_LogSeverity As String
    Dim c_LogFirstEntry As Boolean = True
    Dim c_NumErrors As Integer
    Dim c_MenuForm As Control
    Private ReadOnly c_Status As Boolean = True


    Sub New(AppName As String, IniFile As String, LanguageFolder As String)
        c_AppIniFile = IniFile
        c_LanguageFolder = LanguageFolder
        ReDim Languages(0) 'default for a single language, actual number is determined by Get_languages

        c_Translators = ""
        ' get al available languages and read the contents of ALL languages into memory
        If Get_languages() Then
            c_Status = True
            ' get current language
            GetLastUsedLanguage()
            ' read translation items 
            ReadLanguage(c_CurrentLanguage)
            SaveLastUsedLanguage()
        Else
            c_Status = False
        End If

    End Sub
    Public ReadOnly Property Status As Boolean
        Get
            Status = c_Status
        End Get
    End Property


    Public WriteOnly Property MenuFormControl As Control
        Set(value As Control)
            c_MenuForm = value
        End Set
    End Property

    ''' <summary>
    ''' Call this before a batch of translations so that Num_Errors and Translate_errormessage cover
    ''' only that batch.
    ''' </summary>
    Public Sub Translate_start()
        c_LogText = ""
        c_NumErrors = 0
    End Sub

    Public ReadOnly Property Translate_errormessage() As String
        Get
            Translate_errormessage = c_LogText
        End Get
    End Property

    Public ReadOnly Property Num_Errors() As Integer
        Get
            Num_Errors = c_NumErrors
        End Get
    End Property

    ''' <summary>
    ''' find last user language in ini file if any
    ''' if not then set to hardware language (but that is done on the  frmMain form load module)
    ''' </summary>
    ''' <remarks>
    '''  in ini file  of programm,   EG   LastUsed = English 
    ''' </remarks>
    Public Sub GetLastUsedLanguage()
        Dim ini As New IniFile(c_AppIniFile)
        Dim strLang As String = ""
        ' The stored value must match a DEF name exactly, including case.
        Dim strTemp As String = ini.GetString("Language", "LastUsed", "")
        If Languages IsNot Nothing Then
            For x As Integer = 0 To UBound(Languages) - 1
                If strTemp = Languages(x).Name Then
                    strLang = strTemp
                    Exit For
                End If
            Next
        End If

        If strLang <> "" Then
            c_CurrentLanguage = strLang
        Else
            ' An unknown or missing LastUsed value falls back to the first .lf file returned by
            ' Dir.
            c_CurrentLanguage = Languages(0).Name
        End If
    End Sub

    Public Sub SaveLastUsedLanguage()
        Dim ini As New IniFile(Mod_General.cThisApp.IniFilePath)
        ini.WriteString("Language", "LastUsed", c_CurrentLanguage)
    End Sub
    ''' <summary>
    ''' find all files with extension .lf in a given folder, get attributes and store in array
    ''' </summary>
    ''' <returns>true = ok, false = nog 1 ook geen file gevonden</returns>
    ''' <remarks>
    ''' for programm startup, to determine the actual languages available
    ''' </remarks>
    Private Function Get_languages() As Boolean
        Dim ret As Boolean = True
        Dim TestFile, dirname As String
        dirname = c_LanguageFolder

        'CHECK if at least one file is found
        TestFile = Dir(dirname & "\*.lf")  ' Start the search.
        ' With no .lf file at all, the function returns False and Languages keeps its single empty
        ' slot.
        If TestFile = "" Then
            ret = False
            Exit Function
        End If
        Do While (TestFile <> "")   ' Retrieve all files.
            Dim languagenumber As Integer
            ' Languages always keeps one empty slot at the end: the array grows by one, and the
            ' file fills the old last index. With two files, UBound is 2 and the entries sit at 0
            ' and 1. That is why every loop over Languages stops at UBound - 1.
            languagenumber = UBound(Languages)
            ReDim Preserve Languages(languagenumber + 1)
            ' Each call resets Translation, so after this loop Translation holds only the last
            ' file's keys. The constructor then calls ReadLanguage to load the chosen language
            ' instead.
            Read_languageFile(dirname & IO.Path.DirectorySeparatorChar & TestFile, languagenumber)
            TestFile = Dir()  ' Get next file.
        Loop
        Dim x As Integer

        ' Example: files with versions 3 and 5 give a MinimumVersion of 3.
        c_intMinimumVersion = 9999
        For x = 0 To UBound(Languages) - 1
            If Languages(x).Version < c_intMinimumVersion Then
                c_intMinimumVersion = Languages(x).Version
            End If
        Next

        Get_languages = ret
    End Function

    ''' <summary>
    ''' open one file by name, load and apply te translations to the form, also starting with the menu items
    ''' </summary>
    ''' <param name="Language"></param>
    ''' <returns></returns>
    Public Function ReadLanguage(ByVal Language As String) As Boolean
        Dim ret As Boolean = True

        For x As Integer = 0 To UBound(Languages) - 1
            If Languages(x).Name = Language Then
                Read_languageFile(Languages(x).Filename, x)
            End If
        Next
        ReadLanguage = ret
    End Function

    ''' <summary>
    ''' read translations file
    ''' </summary>
    ''' <param name="strFile">
    ''' filename of language file
    ''' </param>
    ''' <returns>
    ''' true = ok.  Fals = error
    ''' </returns>
    ''' <remarks>
    '''  file must be encoded in UTF Unicode
    ''' </remarks>
    Public Function Read_languageFile(ByVal strFile As String, ByVal intLang As Integer) As Boolean
        Dim ret As Boolean = True
        Dim line As String
        Dim EqualsPosition As Integer  ' location of the = sign in the record
        Dim cnt As Integer

        Dim hasDEF As Boolean = False
        Dim hasVER As Boolean = False
        Dim hasTRANSLATOR As Boolean = False
        Dim TranslatorText As String

        Dim LangName As String = ""

        Dim ItemName As String
        Dim TranslatedText As String
        Dim VersionText As String
        Dim TranslatorStart As String
        Dim RecCounter As Long

        Dim IsRemarkLine As Boolean
        Dim IsBlankLine As Boolean
        Dim IsDEF As Boolean
        Dim IsTranslator As Boolean
        Dim IsVer As Boolean

        Dim SC1 As Byte
        Dim SC2 As Byte


        ' Translation restarts with one empty element. A file with no key lines therefore leaves a
        ' single entry with no name.
        ReDim Translation(0)


        FreeFile()
        Dim sr As New StreamReader(strFile)  'default encoding UTF8 with BOM

        RecCounter = 1
        cnt = 0
        Do While Not sr.EndOfStream   'each record read
            line = sr.ReadLine

            'strip first 2 bytes if they appear
            If Len(line) > 2 Then
                SC1 = Asc(Mid(line, 1, 1))
                SC2 = Asc(Mid(line, 2, 1))
                ' Characters 255 and 254 at the start are the UTF-16 little-endian byte order mark
                ' read as text. Only lines longer than 2 characters are checked.
                If SC1 = 255 And SC2 = 254 Then 'FF FE 
                    'strip the first 2 chars
                    line = Mid(line, 3, Len(line) - 2)
                End If
            End If


            IsRemarkLine = False
            IsBlankLine = False
            hasVER = False
            IsDEF = False
            IsVer = False
            IsTranslator = False

            ' A line starting with ";" is a remark. Only the first DEF and the first TRANSLATOR
            ' line of a file are used.
            If Mid(line, 1, 1) = ";" Then
                IsRemarkLine = True
            ElseIf Len(line) = 0 Then
                IsBlankLine = True
            End If

            If Not IsRemarkLine And Not IsBlankLine Then
                'DEF
                If hasDEF = False Then
                    If Mid(line, 1, 4) = "DEF=" Then
                        LangName = Mid(line, 5, Len(line) - 4)
                        Languages(intLang).Filename = strFile
                        Languages(intLang).Name = LangName
                        hasDEF = True
                        IsDEF = True
                    End If
                End If

                'TRANSLATOR
                If hasTRANSLATOR = False Then
                    TranslatorStart = "TRANSLATOR="
                    If Mid(line, 1, Len(TranslatorStart)) = TranslatorStart Then
                        TranslatorText = Mid(line, Len(TranslatorStart) + 1, Len(line) - Len(TranslatorStart))
                        Languages(intLang).Author = TranslatorText
                        hasTRANSLATOR = True
                        IsTranslator = True
                    End If
                End If

                'VER
                If hasVER = False Then
                    ' This line also sets Name to the DEF value read so far. If VER comes before
                    ' DEF in the file, Name is set to "" until DEF is read.
                    If Mid(line, 1, 4) = "VER=" Then
                        VersionText = Mid(line, 5, Len(line) - 4)
                        Languages(intLang).Version = Val(VersionText)
                        Languages(intLang).Name = LangName
                        hasVER = True
                        IsVer = True
                    End If
                End If

                If Not IsDEF And Not IsTranslator And Not IsVer Then
                    'a key = value entry where the value is to be used for display
                    EqualsPosition = InStr(line, "=")
                    If EqualsPosition > 0 Then
                        ItemName = Mid(line, 1, EqualsPosition - 1)
                        TranslatedText = Mid(line, EqualsPosition + 1, Len(line) - EqualsPosition)

                        ReDim Preserve Translation(cnt)
                        With Translation(cnt)
                            .ItemName = ItemName
                            .Text = TranslatedText
                            .Usage = 0
                        End With
                        cnt = cnt + 1
                    End If
                End If

            End If
            RecCounter = RecCounter + 1
        Loop
        sr.Close()
        Return ret
    End Function

    Public ReadOnly Property LanguageList() As String
        'list of possible languages
        Get
            Dim ListOfLanguages As String = ""
            If Languages IsNot Nothing Then
                For x As Integer = 0 To UBound(Languages) - 1
                    ListOfLanguages = ListOfLanguages & Languages(x).Name & ","
                Next
            End If

            ' This removes the trailing comma. An empty list stays "".
            If ListOfLanguages.Length > 1 Then
                ListOfLanguages = Left(ListOfLanguages, ListOfLanguages.Length - 1)
            End If
            LanguageList = ListOfLanguages
        End Get
    End Property
    Public ReadOnly Property DefaultLanguage() As String
        Get
            DefaultLanguage = ""
            If Languages IsNot Nothing Then
                DefaultLanguage = Languages(0).Name
            End If
        End Get
    End Property

    Public Property Language() As String
        Get
            Language = c_CurrentLanguage
        End Get
        Set(value As String)
            Dim FoundValue As Boolean = False
            Dim FoundPosition As Integer
            For x As Integer = 0 To UBound(Languages) - 1
                If value = Languages(x).Name Then
                    FoundValue = True
                    FoundPosition = x
                    Exit For
                End If
            Next
            If FoundValue Then
                c_CurrentLanguage = value
                SaveLastUsedLanguage()
                ' The choice is saved to the ini file before the file is read. A name that is not
                ' in Languages leaves the current language unchanged.
                Read_languageFile(Languages(FoundPosition).Filename, FoundPosition)
            Else
                MsgBox("can not locate language file for language " & value & ".", MsgBoxStyle.Critical, Application.ProductName)
            End If

        End Set
    End Property

    Public ReadOnly Property Logfilename() As String
        Get
            Logfilename = c_LogfileName
        End Get
    End Property


    ''' <summary>
    ''' This gives one line per language, in the form "Name by Author".
    ''' </summary>
    Public ReadOnly Property Translators() As String
        'make a list of all actual translators
        Get
            c_Translators = ""
            For x As Integer = 0 To UBound(Languages) - 1
                If c_Translators = "" Then
                    c_Translators = c_Translators & Languages(x).Name & " by " & Languages(x).Author
                Else
                    c_Translators = c_Translators & vbCrLf & Languages(x).Name & " by " & Languages(x).Author
                End If
            Next
            Translators = c_Translators
        End Get
    End Property

    Private Function LookupKey(ByVal Key As String) As Integer
        Dim ret As Integer = -1
        For x As Integer = 0 To UBound(Translation)
            If Translation(x).ItemName = Key Then
                ret = x
                ' Usage counts lookups so that ReportUsage can list keys that were never asked
                ' for. The first match wins.
                Translation(x).Usage = Translation(x).Usage + 1
                Exit For
            End If
        Next
        LookupKey = ret
    End Function


    ''' <summary>
    ''' Call this only after all forms and texts have been translated. Usage starts again at 0
    ''' whenever a language file is read.
    ''' </summary>
    Public Sub ReportUsage()
        For x As Integer = 0 To UBound(Translation)
            If Translation(x).Usage = 0 Then
                Log("W", "Unused key " & Translation(x).ItemName)
            End If
        Next
    End Sub

    Public ReadOnly Property MinimumVersion() As Integer
        Get
            MinimumVersion = c_intMinimumVersion
        End Get
    End Property


    Default Public ReadOnly Property Translate2(strKey As String, Optional Val1 As String = "", Optional Val2 As String = "") As String
        'for translation steered by a variable, not by a control
        Get
            Dim x As Integer
            Dim r As String
            Dim Description As String
            Dim Location As String
            Dim SendLogMsg As Boolean = False

            ' The key wrapped in asterisks is returned as it stands when the key is not found, so
            ' a missing key shows up on screen.
            r = "*" & strKey & "*"
            x = -1
            ' A key shorter than 4 characters is never looked up.
            If strKey.Length < 4 Then
                c_LogText = "Invalid translation key used: [" & strKey & "], use one of MENUnnnn, ITEMnnnn, or TEXTnnnn "
                c_LogSeverity = "E"
                c_NumErrors += 1
                SendLogMsg = True
            Else
                For y As Integer = 0 To UBound(Translation)
                    If Translation(y).ItemName = strKey Then
                        r = Translation(y).Text
                        x = y
                        Translation(y).Usage = Translation(y).Usage + 1
                        Exit For
                    End If
                Next
            End If

            If x = -1 And strKey.Length >= 4 Then
                ' key not found
                c_LogText = "Key not found: [" & strKey & "]"
                c_LogSeverity = "E"
                c_NumErrors += 1
                SendLogMsg = True
            ElseIf r = "" Then
                ' empty key met value, offer description
                r = "* " & Get_hints_value(strKey)
                Description = Get_hints_description(strKey)
                Location = Get_hints_location(strKey)
                c_LogText = "Define key " & strKey & ", location : " & Location & ", description " & Description & ", default value = " & r
                c_LogSeverity = "I"
                SendLogMsg = True
                c_NumErrors += 1
            End If

            If SendLogMsg Then
                Log(c_LogSeverity, c_LogText)
            End If

            'Replace CRLF in text key by true constant
            x = InStr(1, r, "{CRLF}")
            Do While x > 0
                ' Example: for "A{CRLF}B" with x = 2, the parts are Mid(r,1,1) = "A" and
                ' Mid(r,8,1) = "B", giving "A" & vbCrLf & "B".
                r = Mid(r, 1, x - 1) & vbCrLf & Mid(r, x + 6, Len(r) - (x + 5))
                x = InStr(1, r, "{CRLF}")
            Loop

            'Replace {VAL1} in text str by Val1
            x = InStr(1, r, "{VAL1}")
            ' Only the first {VAL1} is replaced, unlike {CRLF}, where every occurrence is
            ' replaced.
            If x > 0 Then
                r = Mid(r, 1, x - 1) & Val1 & Mid(r, x + 6, Len(r) - (x + 5))
            End If

            'Replace {VAL2} in text by Val2
            x = InStr(1, r, "{VAL2}")
            If x > 0 Then
                r = Mid(r, 1, x - 1) & Val2 & Mid(r, x + 6, Len(r) - (x + 5))
            End If

            Translate2 = r

        End Get
    End Property

    Public Sub Translate_control(control As System.Windows.Forms.Control)
        Dim ItemName As String
        Dim x As Integer
        Dim SendLogMsg As Boolean = False

        x = -1
        ' Controls are looked up under "Control_" followed by the control name. A missing or empty
        ' value leaves the control's text unchanged and is logged as an error.
        ItemName = "Control_" & control.Name

        If Translation IsNot Nothing Then
            x = LookupKey(ItemName)
        End If
        If x = -1 Then
            ' key not found
            c_LogText = "Key not found: [" & ItemName & "] " & control.Parent?.ToString
            c_LogSeverity = "E"
            c_NumErrors += 1
            SendLogMsg = True
        Else
            If Not Translation(x).Text = "" Then
                control.Text = Translation(x).Text
            Else
                'empty key
                c_LogText = "Key is empty : [" & ItemName & "] " & " " & control.Parent?.ToString
                c_LogSeverity = "E"
                c_NumErrors += 1
                SendLogMsg = True
            End If
        End If

        If SendLogMsg Then
            Log(c_LogSeverity, c_LogText)
        End If
    End Sub

    Public Sub Translate_menuitem(control As System.Windows.Forms.ToolStripMenuItem)
        Dim ItemName As String
        Dim x As Integer
        Dim SendLogMsg As Boolean = False

        x = -1
        ' Menu items are looked up under "Menu_" followed by the item name.
        ItemName = "Menu_" & control.Name

        If Translation IsNot Nothing Then
            x = LookupKey(ItemName)
        End If
        If x = -1 Then
            ' key not found
            c_LogText = "Key not found: [" & ItemName & "] " & control.GetCurrentParent().Name
            c_LogSeverity = "E"
            c_NumErrors += 1
            SendLogMsg = True
        Else
            If Not Translation(x).Text = "" Then
                control.Text = Translation(x).Text
            Else
                'empty key
                c_LogText = "Key is empty : [" & ItemName & "] " & control.GetCurrentParent().Name
                c_LogSeverity = "E"
                c_NumErrors += 1
                SendLogMsg = True
            End If

        End If

        If SendLogMsg Then
            Log(c_LogSeverity, c_LogText)
        End If

    End Sub
    Public ReadOnly Property Translate_Text(strKey As String, Optional Text1 As String = "", Optional Text2 As String = "", Optional Text3 As String = "") As String
        'for translation of variables from code
        'Text1, 2, 3 will replace {text} in requested source text (strKey)
        'if in text a {[value1 if 1, value2 for all other cases]} occurs, then the value1 value2 or value3 will be determined by text 1
        Get
            Dim x As Integer
            Dim r As String = ""
            Dim Description As String
            Dim Location As String
            Dim SendLogMsg As Boolean = False
            Dim BaseText As String = ""

            x = -1

            ' BaseText is empty, so the key is used as given.
            strKey = BaseText & strKey

            If Translation IsNot Nothing Then
                x = LookupKey(strKey)

                If x = -1 Then
                    ' A missing key returns "?" followed by the key. This differs from Translate2,
                    ' which returns the key wrapped in "*".
                    r = "?" & strKey
                Else
                    r = Translation(x).Text
                End If
            End If


            If x = -1 Then
                ' key not found
                c_LogText = "Key not found: [" & strKey & "]"
                c_LogSeverity = "E"
                c_NumErrors += 1
                SendLogMsg = True
            ElseIf r = "" Then
                ' empty key met value, offer description
                r = "* " & Get_hints_value(strKey)
                Description = Get_hints_description(strKey)
                Location = Get_hints_location(strKey)
                c_LogText = "Define key " & strKey & ", location : " & Location & ", description " & Description & ", default value = " & r
                c_LogSeverity = "I"
                SendLogMsg = True
                c_NumErrors += 1
            End If

            If SendLogMsg Then
                Log(c_LogSeverity, c_LogText)
            End If

            'Replace CRLF in text key by true constant
            x = InStr(1, r, "{CRLF}")
            Do While x > 0
                r = Mid(r, 1, x - 1) & vbCrLf & Mid(r, x + 6, Len(r) - (x + 5))
                x = InStr(1, r, "{CRLF}")
            Loop
            If Not Text1 = "" Then
                ' "{text}" does not match inside "{text2}" or "{text3}", so this loop leaves those
                ' placeholders alone. A placeholder whose argument is empty stays in the result as
                ' it is.
                x = InStr(1, r, "{text}")
                Do While x > 0
                    r = Mid(r, 1, x - 1) & Text1 & Mid(r, x + 6, Len(r) - (x + 5))
                    x = InStr(1, r, "{text}")
                Loop
            End If
            If Not Text2 = "" Then
                x = InStr(1, r, "{text2}")
                Do While x > 0
                    r = Mid(r, 1, x - 1) & Text2 & Mid(r, x + 7, Len(r) - (x + 6))
                    x = InStr(1, r, "{text2}")
                Loop
            End If

            If Not Text3 = "" Then
                x = InStr(1, r, "{text3}")
                Do While x > 0
                    r = Mid(r, 1, x - 1) & Text3 & Mid(r, x + 7, Len(r) - (x + 6))
                    x = InStr(1, r, "{text3}")
                Loop
            End If

            ' The plural choice runs after the {text} substitution and is driven only by Text1.
            ' "{[one,many]}" picks "one" only when CInt(Text1) is 1.
            If IsNumeric(Text1) Then
                r = TextMultiples(r, Text1)
            End If

            Translate_Text = r

        End Get
    End Property
    Private Function TextMultiples(Text As String, Value As String) As String

        Dim r As String
        Dim s As String
        Dim StartPos As Integer
        Dim EndPos As Integer
        Dim Part() As String

        r = ""

        If IsNumeric(Value) Then
            r = Text
            StartPos = InStr(1, r, "{[")
            EndPos = InStr(1, r, "]}")
            ' This catches a "]}" before "{[" and a "{[" with no "]}". When neither marker is
            ' present, both positions are 0 and the text passes through unchanged.
            If StartPos > EndPos Then
                c_NumErrors += 1
                Log("E", "Invalid {[single,multiple]} found : " & Text)
            Else
                Do While StartPos > 0 And Not EndPos = 0 And Not StartPos >= EndPos
                    'replace {[........]} by {0} or by {1}
                    s = Mid(r, StartPos + 2, EndPos - StartPos - 2)
                    'split text by separator ,
                    Part = s.Split(","c)
                    ' Each group needs exactly one comma, so neither wording may contain a comma.
                    ' On a bad group the whole text is returned without choosing any wording.
                    If Not Part.Count = 2 Then
                        c_NumErrors += 1
                        Log("E", "Invalid {[single,multiple]} found : " & Text)
                        TextMultiples = Text
                        Exit Function
                    Else
                        If CInt(Value) = 1 Then
                            s = Part(0)
                        Else
                            s = Part(1)
                        End If
                        ' Example: "3 file{[,s]}" gives StartPos 7 and EndPos 11, so s is ",s". A
                        ' value of 3 picks "s" and gives "3 files"; a value of 1 gives "3 file".
                        ' The length passed to Mid runs past the end, and Mid returns the rest of
                        ' the string.
                        r = Mid(r, 1, StartPos - 1) & s & Mid(r, EndPos + 2, Len(r) - (EndPos - 2))
                        StartPos = InStr(1, r, "{[")
                        EndPos = InStr(1, r, "]}")
                    End If


                Loop


            End If
        End If


        TextMultiples = r
    End Function

    Private Function Get_hints_description(strKey As String) As String
        'place holder
        Get_hints_description = "description on key " & strKey
    End Function

    Private Function Get_hints_location(strKey As String) As String
        'place holder
        Get_hints_location = "location of on key " & strKey
    End Function

    Private Function Get_hints_value(strKey As String) As String
        'place holder
        Get_hints_value = "hint on key " & strKey
    End Function


    Public Sub Log(Severity As String, Message As String)
        'maintain a programm log file
        '1 file per day

        ' PREFIX  SEVERITY   MESSAGE
        'pre-fix will be timestamp 2017-03-31 09:20:55  I = information (blue),    W = warning (orange),   E = error (red)

        Dim FirstEntry As Boolean = False
        Dim ProductName As String

        Dim SecurePath As String

        Dim oline As String
        Dim sw As IO.StreamWriter

        ProductName = Application.ProductName

        SecurePath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
        ' This drops the last folder of the all-users data path, so the Logs folder sits one level
        ' higher.
        SecurePath = SecurePath.Substring(0, SecurePath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        ' If the Logs folder does not exist, the StreamWriter below throws and the message is
        ' dropped silently.
        c_LogfileName = SecurePath & "\Logs\" & Application.ProductName
        ' The date in the name gives one file per day. Example: a product App on 5 May 2024 writes
        ' to App_language_translation_logfile_20240505.txt.
        c_LogfileName = c_LogfileName & "_language_translation_logfile" & "_" & Date.Now.ToString("yyyyMMdd") & ".txt"

        'setup logfile if it does not exist
        If Not My.Computer.FileSystem.FileExists(c_LogfileName) Then
            FirstEntry = True
        End If

        'prepare output text

        oline = TimeStamp() & " - " & Severity & " - " & Message


        ' The header is written only when the day's file does not exist yet.
        If FirstEntry Then
            oline = "###########################################################################" & vbCrLf &
                    "# logfile of app " & cThisApp.Title & "# logfile started at " & TimeStamp() &
                    vbCrLf & "###########################################################################" &
                    vbCrLf & oline
        End If
        ' a break between invocations of the programm
        If c_LogFirstEntry Then
            c_LogText = "Start of program"
            c_LogSeverity = "I"
            c_LogFirstEntry = False
        End If

        Try
            sw = New IO.StreamWriter(c_LogfileName, True)
            sw.WriteLine(oline)
            sw.Flush()
            sw.Close()
            ' A successful write clears c_LogText. Translate_errormessage then returns the last
            ' message only when its write failed.
            c_LogText = ""
        Catch ex As Exception
            ' just forget that this message could not be appended to the file
        End Try

    End Sub

    Private Function TimeStamp() As String
        Return Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Private Structure LanguagesType
        Dim Name As String  'language name
        Dim Filename As String 'language file path name
        Dim Version As Integer  'version code. 1 builtin always exists with the version of the programm. if higher then the programm will issue a warning
        Dim Author As String
    End Structure

    Private Structure TranslateType
        Dim ItemName As String 'pesonal key or name of form or control
        Dim Text As String  'translated text in current program
        Dim Usage As Integer 'how many times have we found this record  'can be 0 (warning) or multiple times 

    End Structure


End Class
