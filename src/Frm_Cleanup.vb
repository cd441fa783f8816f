Public Class Frm_Cleanup

    ''' <summary>
    ''' Workform load event
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub FrmCleanup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim totalSize As Long ' we are casting this to long as we cant use decimals to hold data bigger tha 128 bits but we need to express this in MB(1MB = 1048576 bytes)
        Dim lngSpaceToTrim As Long
        Me.Text = m_Lang.Translate_Text("ITEM1002")
        Me.lblIntro.Text = m_Lang.Translate_Text("ITEM1011", AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS)
        Me.lblPrompt.Text = m_Lang.Translate_Text("ITEM1007")
        Me.txtFilesList.Text = m_Lang.Translate_Text("ITEM1013")
        Dim Basicmessage As String
        Dim ShowQuit As Boolean = False
        BuildTMPFileList()
        ' UBound of an empty TMPFiles array is -1, so the loop body does not run and the dialog
        ' falls into the nothing-found branch.
        For Counter = 0 To UBound(TMPFiles) ' here we check each directory for obsolete files

            Basicmessage = ""
            ' Reset for each folder so the size and message shown belong to this folder only; the
            ' running total is kept in lngSpaceToTrim.
            totalSize = 0

            WalkTree(False, TMPFiles(Counter).Directory, TMPFiles(Counter).Extension, AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS, totalSize, Basicmessage)
            lngSpaceToTrim += totalSize
            ' Get files found and label each with the amount of retained days specified in the configuration file
            Me.txtFilesList.Text += vbNewLine + m_Lang.Translate_Text("ITEM1000", TMPFiles(Counter).Directory, TMPFiles(Counter).Extension)
            If Basicmessage <> "" Then
                ' Bytes are shown as MB to three places, e.g. 5242880 / 1048576 = "5.000".
                Me.txtFilesList.Text += vbNewLine + Basicmessage + m_Lang.Translate_Text("ITEM1001", Format(totalSize / 1048576.0, "0.000"))
                ' One folder with old files is enough to switch OK into its delete text below.
                ShowQuit = True
            Else
                Me.txtFilesList.Text += m_Lang.Translate_Text("ITEM1004")
            End If
        Next
        If ShowQuit Then
            Me.btnQuit.Text = m_Lang.Translate_Text("ITEM1008")
            Me.btnQuit.Visible = True
            Me.btnOK.Text = m_Lang.Translate_Text("ITEM1005")

            Me.LblTotals.Text = m_Lang.Translate_Text("ITEM1006", AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS, Format(lngSpaceToTrim / 1048576.0, "0.000"))
            Me.lblPrompt.Text = m_Lang.Translate_Text("ITEM1007")
        Else
            Me.btnQuit.Visible = False
            Me.btnOK.Text = m_Lang.Translate_Text("ITEM1008")
            Me.LblTotals.Text = ""
            Me.lblPrompt.Text = m_Lang.Translate_Text("ITEM1009")
        End If

    End Sub
    ''' <summary>
    ''' OK button click event
    ''' </summary>
    ''' <remarks>
    ''' delete files if size >0>.Age retention specified in the config file. If no files are available to delete, the program will display that and allow use to quit
    ''' </remarks>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Basicmessage As String = ""
        Dim totalSize As Long
        ' The button text is the dialog's state: ITEM1005 deletes, ITEM1009 and ITEM1008 close.
        ' Any text set on btnOK must match one of these translations or the click does nothing.
        Select Case Me.btnOK.Text

            Case m_Lang.Translate_Text("ITEM1005")

                BuildTMPFileList()
                For Counter = 0 To UBound(TMPFiles)
                    ' Same walk as on load but with True as the first argument; this is the only
                    ' call that passes True.
                    WalkTree(True, TMPFiles(Counter).Directory, TMPFiles(Counter).Extension, AppDefaults.DWC_OLD_TMP_FILES_RETENTION_DAYS, totalSize, Basicmessage)
                Next
                Me.txtFilesList.Text = m_Lang.Translate_Text("Cleanup_Files Files deleted")

                Me.btnOK.Text = m_Lang.Translate_Text("ITEM1008")
                Me.btnQuit.Visible = False
                Me.lblPrompt.Text = ""
                Me.LblTotals.Text = ""

            Case m_Lang.Translate_Text("ITEM1009")
                ' Dispose closes the form.
                Me.Dispose()

            Case m_Lang.Translate_Text("ITEM1008")
                Me.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Quit button rtn
    ''' </summary>
    ''' <remarks>
    ''' Exit appn on userrequest
    ''' </remarks>
    Private Sub BtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()

    End Sub


    ''' <summary>
    ''' Quit button click event
    ''' </summary>
    ''' <remarks>
    ''' Exit appn on userrequest
    ''' </remarks>
    Private Sub BtnQuit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Dispose()
    End Sub
    Private Sub FrmCleanup_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub
End Class
