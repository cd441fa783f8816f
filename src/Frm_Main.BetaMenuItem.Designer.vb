Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents UseWELDEDEXBetaVersionsToolStripMenuItem As ToolStripMenuItem
End Class
