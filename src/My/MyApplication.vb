' Handles two application-wide events of the VB application framework. An unhandled exception is
' turned into a crash report dialog, and the process ends once the dialog is closed. A change in
' network availability updates the NetworkAvailable and InternetAvailable flags on cThisApp, then
' calls DisplayVersions, so that call sees the new flag values.
Namespace My
    Partial Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            'catch unhandelled exceptions

            ShowCrashReport(e.Exception)
        End Sub

        ''' <summary>
        ''' Builds the report text in Dutch and English around ProblemSolvingInformation and
        ''' ex.ToString. ex.ToString includes the exception type, message and stack trace.
        ''' ShowDialog blocks until the user closes the form, so the text can be copied before the
        ''' process ends.
        ''' </summary>
        Private Sub ShowCrashReport(ex As Exception)
            Dim CrashReport As New Frm_CrashReport()
            CrashReport.Text = cThisApp.Title & " crash report"
            CrashReport.TxbError.Text = vbNewLine
            CrashReport.TxbError.Text &= "Er is een fout opgetreden in " & cThisApp.Title
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= "Stuur deze informatie naar het " & cThisApp.SupportTeam
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= ProblemSolvingInformation()
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= ".NET dump " & vbNewLine
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= ex.ToString
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.TxbError.Text &= "Please sent this to the " & cThisApp.SupportTeam
            CrashReport.TxbError.Text &= vbNewLine
            CrashReport.ShowDialog()
            ' Only reached after the dialog closes, so the application never resumes after an
            ' unhandled exception.
            Environment.Exit(0) 'crash tho
        End Sub

        Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
            If e.IsNetworkAvailable Then
                Wait(5000) 'sleep or the netdrive is not connected versions on the app wont be displayed
                cThisApp.NetworkAvailable = True
                'check for internet connection
                Try
                    ' Both a False result and any exception thrown by Ping leave InternetAvailable
                    ' False.
                    If My.Computer.Network.Ping(AppDefaults.URL_TEST_INTERNET_CONNECTION) Then
                        cThisApp.InternetAvailable = True
                    Else
                        cThisApp.InternetAvailable = False
                    End If
                Catch
                    cThisApp.InternetAvailable = False
                End Try
            Else
                ' Without a network there is no internet either, so both flags are cleared without
                ' pinging.
                cThisApp.InternetAvailable = False
                cThisApp.NetworkAvailable = False
            End If
            DisplayVersions()
        End Sub
    End Class
End Namespace
