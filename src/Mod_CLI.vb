''' <summary>
''' Parses the program's command line for an unattended start. Validate_commandline splits the
''' argument string and requires the word autorun followed by exactly two name=value words. It
''' stores the recognised values in the module-level commandline structure and uses Check_profile
''' and Check_mode to accept them. Check_mode also rewrites commandline.mode to its canonical
''' spelling, so it works on the same structure as the parser. A failure returns False with a
''' translated reason in the ByRef argument, while Usage, GetCommandLine and Get_regionalsettings
''' produce text for messages and logs.
''' </summary>
Module Mod_CLI
    ''' <summary>
    ''' Module-level and never reset here, so a _present flag set by one call to
    ''' Validate_commandline stays True afterwards.
    ''' </summary>
    Public commandline As Commandline_struct
    Public Structure Commandline_struct
        'Struct to hold the commandline.
        Dim profilename As String
        Dim profilename_present As Boolean
        Dim mode As String
        Dim mode_present As Boolean
    End Structure
    Private commanderror As String
    ''' <summary>
    ''' True for any non-empty argument string, even one that Validate_commandline would reject.
    ''' </summary>
    Public Function CommandlineUsed() As Boolean
        'Returns True when DWC is started from the commandline
        CommandlineUsed = False
        If Microsoft.VisualBasic.Command() <> "" Then CommandlineUsed = True
    End Function
    ''' <summary>
    ''' Returns True only when every word is valid. Reason is set on the failures that have a
    ''' command line, and is left untouched on success or when there are no arguments.
    ''' </summary>
    Public Function Validate_commandline(ByRef Reason As String) As Boolean
        'Check the commandline and translate it to a usable commandline_struct
        Dim delimStr As String = " "
        Dim delimiter As Char() = delimStr.ToCharArray()
        Dim command_line As String = Microsoft.VisualBasic.Command()
        Dim words As String()

        Dim parameter_name, parameter_value As String()
        Dim errormessage As String = ""
        Dim ecode As Integer
        Dim commandline_OK As Boolean

        commanderror = ""

        ' Split on a single space, so doubled spaces give empty words that change the count:
        ' 'autorun profile=A  mode=RMSPacket' yields four words and is rejected.
        words = command_line.Split(delimiter)
        'Microsoft.VisualBasic.Command() contains the command line arguments (as string)
        'words(0) is the command (autorun)
        'words(N) are the other commandline parameters

        Logger("I", " command string = " & command_line)
        If command_line = "" Then
            Return False
        End If

        ' The command word is matched case-insensitively, but the parameter names further down are
        ' not, so 'Profile=A' falls to the unknown-parameter case.
        If UCase(words(0)) = UCase("Autorun") Then
            commandline_OK = True

            ' Exactly the command plus two name=value words. Any other count returns False with
            ' the reason.
            If words.Count <> 3 Then
                Logger("E", "Missing parameter(s) , got this : " & command_line & " please be sure you run the latest version of the UIView32 mapserver")
                Reason = m_Lang.Translate_Text("CLI_Missing_Parameters", command_line, "", "")
                Return False
            End If

            ' Sized one past the last word index. Slot 0 stays unused so that each slot matches
            ' its index in words.
            ReDim parameter_name(words.Count)
            ReDim parameter_value(words.Count)

            'parse and convert parameter list
            For i = 1 To words.Count - 1
                ' Splits at the first '=' only: 'mode=RMSPacket' gives name 'mode' and value
                ' 'RMSPacket', and 'a=b=c' gives name 'a' and value 'b=c'.
                ecode = InStr(words(i), "=")
                If ecode > 0 Then
                    parameter_value(i) = Mid(words(i), ecode + 1)
                    parameter_name(i) = Mid(words(i), 1, ecode - 1)
                    Logger("I", "arg " & i & " : " & parameter_name(i) & " = " & parameter_value(i))

                    With commandline
                        ' Parameters may come in either order. A repeated name passes the count
                        ' check, with the later value overwriting the earlier one, and nothing
                        ' here checks that both profile and mode were given.
                        Select Case parameter_name(i)
                            Case "profile"
                                .profilename = parameter_value(i)
                                If Check_profile(.profilename) Then
                                    .profilename_present = True
                                Else
                                    errormessage = errormessage & m_Lang.Translate_Text("CLI_Profile_Does_Not_Exist", .profilename, "", "")
                                    commandline_OK = False
                                End If
                            Case "mode"
                                .mode = parameter_value(i)
                                ' Check_mode receives a copy of the text but writes the canonical
                                ' spelling back into commandline.mode, replacing what was typed.
                                If Check_mode(.mode) Then
                                    .mode_present = True
                                Else
                                    errormessage = errormessage & m_Lang.Translate_Text("CLI_Unknown_Mode", .mode, "", "")
                                    commandline_OK = False
                                End If
                        Case Else
                                errormessage = errormessage & m_Lang.Translate_Text("CLI_Unknown_Parameter", parameter_name(i), "", "")
                                commandline_OK = False
                        End Select
                        'If no value is present in the command line set it to false
                        If parameter_value(i) = "" Then
                            errormessage = errormessage & m_Lang.Translate_Text("CLI_Value_Missing", parameter_name(i), "", "")
                            commandline_OK = False
                        End If
                    End With
                Else
                    ' A word without '=' counts as a missing value, and the whole word is reported
                    ' as the name.
                    errormessage = errormessage & m_Lang.Translate_Text("CLI_Value_Missing", words(i), "", "")
                    commandline_OK = False
                End If
            Next

            If commandline_OK Then
                With commandline

                End With
                Return True
            Else

                If errormessage <> "" Then
                    Logger("E", "Commandline Error : " & errormessage)
                    Reason = errormessage
                Else
                    Logger("E", "Missing parameter value : " & errormessage)
                    Reason = "missing arguments. "
                End If

                Return False
            End If
        Else
            'return False when we missed the autorun or uiview command
            Logger("E", "Unknown command line, got  : " & command_line)
            Reason = m_Lang.Translate_Text("CLI_Unknown_Command_Line", command_line, "", "")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Exact, case-sensitive match against the comma-separated StrProfileList, with no trimming:
    ''' for the list 'A, B' the name 'B' fails because the stored entry is ' B'.
    ''' </summary>
    Public Function Check_profile(ByVal ProfileName As String) As Boolean
        'Check if the profile exists)
        Dim profilelist() As String = WinlinkConfig.StrProfileList.Split(",")
        Dim profile As String
        Check_profile = False
        For Each profile In profilelist
            If ProfileName = profile Then
                Check_profile = True
                Exit Function
            End If
        Next
    End Function

    Public Function Check_mode(mode As String) As Boolean
        Check_mode = False
        ' Input is compared upper-cased, so 'rmspacket' matches and commandline.mode becomes
        ' 'RMSPacket'. The DUAL_ labels are already upper-case.
        Select Case UCase(mode)
            Case UCase("WinlinkExpress")
                commandline.mode = "WinlinkExpress"
                Check_mode = True
            Case UCase("WinlinkExpressNoPacket")
                commandline.mode = "WinlinkExpressNoPacket"
                Check_mode = True
            Case UCase("RMSPacket")
                commandline.mode = "RMSPacket"
                Check_mode = True
            Case UCase("RMSRelay")
                commandline.mode = "RMSRelay"
                Check_mode = True
            Case UCase("RMSRelayExpress")
                commandline.mode = "RMSRelayExpress"
                Check_mode = True
            Case "DUAL_RMS_BOTH"
                commandline.mode = "DUAL_RMS_BOTH"
                Check_mode = True
            Case "DUAL_RMS_UHF"
                commandline.mode = "DUAL_RMS_UHF"
                Check_mode = True
            Case "DUAL_RMS_VHF"
                commandline.mode = "DUAL_RMS_VHF"
                Check_mode = True
            Case Else
                Check_mode = False
        End Select
    End Function

    Public Function GetCommandLine() As String
        'Returns the complete commandline
        Return Microsoft.VisualBasic.Command()
    End Function

    Public Function Usage() As String
        'Returns the commandline usage syntax and  example
        Dim delimStr As String = " "
        Dim modes_ As String = "WinlinkExpressNoPacket,RMSPacket"
        modes_ = modes_ & "," & "RMSRelay"
        modes_ = modes_ & "," & "RMSRelayExpress"
        modes_ = modes_ & "," & "DUAL_RMS_BOTH"

        ' The example line is built in the function's own return variable first. It is then passed
        ' to the example translation before the final assignment replaces it.
        Usage = "DWC"
        Usage = Usage & delimStr & "autorun"
        Usage = Usage & delimStr & "profile=Default"
        Usage = Usage & delimStr & "mode=WinlinkExpress"

        Usage = m_Lang.Translate_Text("CLI_Usage", "DWC autorun profile=value mode=WinlinkExpress", modes_, "") & m_Lang.Translate_Text("CLI_Usage_Example", Usage, "", "")

    End Function

    Public Function Get_regionalsettings() As String
        'Returns the User regionalsettings
        Return "Number seperator = " & Application.CurrentCulture.NumberFormat.NumberDecimalSeparator & ", " & _
               "LCID = " & Application.CurrentCulture.LCID & ", " & _
               "Datetime format = " & Application.CurrentCulture.DateTimeFormat.FullDateTimePattern
    End Function
End Module
