Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tab_WELDEDEX_Packet As TabPage
    Friend WithEvents LblTabWELDEDEXPacketInfo As Label
    Friend WithEvents BtnWELDEDEX_RefreshSerialport As Button
    Friend WithEvents ChbWELDEDEX_AllowRemoteAcces As CheckBox
    Friend WithEvents LblWELDEDEX_LocalHost As Label
    Friend WithEvents CmbWELDEDEX_TNCType As ComboBox
    Friend WithEvents Lbl_WELDEDEX_TNC_Port As Label
    Friend WithEvents CmbOBVIFEN_TNCPortNumber As ComboBox
    Friend WithEvents CmbWELDEDEX_LocalIPaddresses As ComboBox
    Friend WithEvents LblWELDEDEX_TNC_Baudrate As Label
    Friend WithEvents LblWELDEDEX_TNC_Comport As Label
    Friend WithEvents RdbSingleWELDEDEX_TNCViaTcp As RadioButton
    Friend WithEvents RdbWELDEDEX_TNCviaCom As RadioButton
    Friend WithEvents LblWELDEDEX_TNC_TCPHost As Label
    Friend WithEvents TxtWELDEDEX_TNC_TCPHost As TextBox
End Class
