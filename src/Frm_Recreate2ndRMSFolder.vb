''' <summary>
''' Gathers which folders to recreate from five checkboxes and passes them to RecreateFolders when
''' OK is clicked; both buttons hide the form rather than close it.
''' </summary>
Public Class Frm_Recreate2ndRMSFolder
    Private Sub FrmCopy2ndRMSFolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = cThisApp.Title

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Hiding keeps the form instance and its checkbox states for the next time it is shown.
        Me.Hide()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The five flags are positional, so their order must match RecreateFolders' parameter
        ' list.
        RecreateFolders(CkbRecreatePH3J.Checked, CkbRecreateUZ7HO.Checked, CkbRecreateVARAFM.Checked, CkbRecreateRMSPacket.Checked, CkbRecreateAPRSIS.Checked)
        Cursor = System.Windows.Forms.Cursors.Default
        Me.Hide()
    End Sub

    Private Sub CkbRecreateUZ7HO_CheckedChanged(sender As Object, e As EventArgs) Handles CkbRecreateUZ7HO.CheckedChanged

    End Sub
End Class
