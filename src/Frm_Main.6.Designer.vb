Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

End Class
