Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtWELDEDEX_TNC_TCPPort As TextBox
    Friend WithEvents LblWELDEDEX_TNC_TCPPort As Label
    Friend WithEvents RdbDualWELDEDEX_VHFViaTCP As RadioButton
    Friend WithEvents RdbDualWELDEDEX_UHFViaTCP As RadioButton
End Class
