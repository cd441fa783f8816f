''' <summary>
''' Lets the user pick one of three basic modes, stored as text in WinlinkConfig.Sitedata.BasicMode.
''' On load it translates the captions and preselects the radio button matching the stored text,
''' with FormFilling raised during that step. Each radio click writes its mode text at once, and
''' closing saves settings, runs the check-file items, switches the basic mode and rebuilds the
''' language menu and translation before the form closes.
''' </summary>
Public Class Frm_SwitchBasicMode
    Private Sub FrmSwitchBasicMode_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = cThisApp.Title & ", " & m_Lang.Translate_Text("ITEM1200", "", "", "")

        lblExplaining.Text = m_Lang.Translate_Text("ITEM1201", "", "", "")

        m_Lang.Translate_control(RbtSelectBasicModeWinlinkExpress)
        m_Lang.Translate_control(RbtSelectBasicModeNormalRMS)
        m_Lang.Translate_control(RbtSelectBasicModeDualRMSHybrid)
        m_Lang.Translate_control(BtnSwitchBasicModeClose)

        FormFilling = True

        RbtSelectBasicModeDualRMSHybrid.Visible = True
        ' A stored value matching none of the three texts leaves every button unselected.
        Select Case WinlinkConfig.Sitedata.BasicMode
            Case "Winlink Express"
                RbtSelectBasicModeWinlinkExpress.Select()
            Case "Normal RMS / Relay"
                RbtSelectBasicModeNormalRMS.Select()
            Case "Dual RMS / Relay Trimode"
                RbtSelectBasicModeDualRMSHybrid.Select()
        End Select

        FormFilling = False

    End Sub

    Private Sub BtnSwitchBasicModeClose_Click(sender As Object, e As EventArgs) Handles BtnSwitchBasicModeClose.Click

        Save_Settings()   'save current settings

        CheckItemsFromCheckFile()

        Switch_basicmode()

        Init_LanguageAddMenuOptions()
        Do_translate()

        Close()

    End Sub

    Private Sub RbtSelectBasicModeWinlinkExpress_Click(sender As Object, e As EventArgs) Handles RbtSelectBasicModeWinlinkExpress.Click
        ' Each mode text written by these handlers must match the Case strings in the load handler
        ' exactly, or the choice will not be preselected next time.
        WinlinkConfig.Sitedata.BasicMode = "Winlink Express"
    End Sub

    Private Sub RbtSelectBasicModeNormalRMS_Click(sender As Object, e As EventArgs) Handles RbtSelectBasicModeNormalRMS.Click
        WinlinkConfig.Sitedata.BasicMode = "Normal RMS / Relay"
    End Sub

    Private Sub RbtSelectBasicModeDualRMSHybrid_Click(sender As Object, e As EventArgs) Handles RbtSelectBasicModeDualRMSHybrid.Click
        WinlinkConfig.Sitedata.BasicMode = "Dual RMS / Relay Trimode"
    End Sub
End Class
