Imports System.Net
Imports System.Threading
Module Mod_WebSendInfo

    Public Sub StartWebSendThread()
        Dim trWebSend As New Thread(AddressOf Report_Usage) With {
            .Name = cThisApp.Title & " Report Usage",
            .IsBackground = True
        }
        trWebSend.Start()
    End Sub

    ''' <summary>
    ''' Runs on its own thread from StartWebSendThread, so the waits and the web call never block
    ''' the form.
    ''' </summary>
    Public Sub Report_Usage()
        Dim strProgramStatus As String = ""
        Dim strURL As String
        Dim strVerstion As String
        Dim strExtraInfo As String = ""
        Dim strCallsign As String
        Dim strNextRelease As String
        Dim iCounter As Integer

        Thread.Sleep(3000)

        'Default call sign to do not report the version nr
        strCallsign = ""
        strURL = AppDefaults.DWS_USAGE_WEBSITE_URL

        ' The website receives one letter per check result. Any value not listed here is sent as
        ' "E".
        Select Case TheCheckStatus
            Case Mod_ChkEnv.RC.CU_OK
                strProgramStatus = "G"
            Case Mod_ChkEnv.RC.CU_DLLError
                strProgramStatus = "B"
            Case Mod_ChkEnv.RC.CU_Abondoned
                strProgramStatus = "A"
            Case Mod_ChkEnv.RC.CU_INI_File_Not_Exist
                strProgramStatus = "U"
            Case Mod_ChkEnv.RC.CU_Not_Initialise
                strProgramStatus = "R"
            Case Else 'This shouldn't happen
                strProgramStatus = "E"
        End Select

        'Find version of DWS, if it is not installed, get defautl
        strVerstion = Get_DWSVersion()

        'Check if DWC reports a new DWS version available this will be sent to the website
        strNextRelease = "n"
        ' When UpdateList is Nothing, new_release stays "n" and no extra_info is added.
        If Not IsNothing(UpdateList) Then
            For iCounter = 0 To UpdateList.Count - 1
                If UpdateList(iCounter).VersionStatus = VersionStatusEnum.Report Then
                    strNextRelease = "y"
                    strExtraInfo = strExtraInfo & If(strExtraInfo = "", "", "; ") & UpdateList(iCounter).ProcessName & ", " & UpdateList(iCounter).FileVersion
                End If
            Next
        End If

        'Get call sign data form the DWS programs
        Select Case WinlinkConfig.Sitedata.BasicMode
            Case "Winlink Express", "Normal RMS / Relay"
                strCallsign = SingleStation.Callsign
            Case "Dual RMS / Relay Trimode"
                strCallsign = DualRMS_First.Callsign & ", " & DualRMS_Second.Callsign
        End Select

        With WinlinkConfig.Sitedata
            strURL = $"{strURL}?callsign={strCallsign}"
            strURL = $"{strURL}&osname={OSFullName()} {DotNetVersion()}"
            strURL = $"{strURL}&swversion={cThisApp.Title}"
            strURL = $"{strURL}&swbuild={cThisApp.BuildDate}"
            strURL = $"{strURL}&opmode={ .StartupMode}"
            strURL = $"{strURL}&status={strProgramStatus}"
            strURL = $"{strURL}&dws_version={strVerstion}"
            strURL = $"{strURL}&new_release={strNextRelease}"
            ' extra_info is appended only when at least one entry is marked Report.
            If strNextRelease = "y" Then strURL = $"{strURL}&extra_info={strExtraInfo}"
            Thread.Sleep(5000)
            WebSend(strURL)
        End With

    End Sub

#Region "Web call"

    ''' <summary>
    ''' Returns True only when the reply begins with "OK :". No connection, an exception or any
    ''' other reply gives False.
    ''' </summary>
    Public Function WebSend(strURL As String) As Boolean

        Dim success As Boolean = True

        If cThisApp.InternetAvailable Then
            Try

                'TLS 1.2 is the security protocol which is used by the .NET Framework WebClient class for secured connection negotiation with the server. Solution: Specify TLS Security protocols type at the beginning of your code. 

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Using client As New WebClient
                    If Strings.Left(client.DownloadString(strURL), 4) <> "OK :" Then
                        success = False
                    End If
                End Using
            Catch ex As Exception
                'HomeDNS offline with the Check Update website
                success = False
            End Try
        Else
            success = False
        End If
        Return success

    End Function
#End Region

End Module
