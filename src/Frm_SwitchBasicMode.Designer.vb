<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SwitchBasicMode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SwitchBasicMode))
        Me.RbtSelectBasicModeWinlinkExpress = New System.Windows.Forms.RadioButton()
        Me.RbtSelectBasicModeNormalRMS = New System.Windows.Forms.RadioButton()
        Me.RbtSelectBasicModeDualRMSHybrid = New System.Windows.Forms.RadioButton()
        Me.BtnSwitchBasicModeClose = New System.Windows.Forms.Button()
        Me.lblExplaining = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'RbtSelectBasicModeWinlinkExpress
        '
        Me.RbtSelectBasicModeWinlinkExpress.AutoSize = True
        Me.RbtSelectBasicModeWinlinkExpress.Location = New System.Drawing.Point(24, 68)
        Me.RbtSelectBasicModeWinlinkExpress.Name = "RbtSelectBasicModeWinlinkExpress"
        Me.RbtSelectBasicModeWinlinkExpress.Size = New System.Drawing.Size(348, 17)
        Me.RbtSelectBasicModeWinlinkExpress.TabIndex = 0
        Me.RbtSelectBasicModeWinlinkExpress.TabStop = True
        Me.RbtSelectBasicModeWinlinkExpress.Text = "Winlink Express, for indivual operators connecting to an RMS station"
        Me.RbtSelectBasicModeWinlinkExpress.UseVisualStyleBackColor = True
        '
        'RbtSelectBasicModeNormalRMS
        '
        Me.RbtSelectBasicModeNormalRMS.AutoSize = True
        Me.RbtSelectBasicModeNormalRMS.Location = New System.Drawing.Point(21, 113)
        Me.RbtSelectBasicModeNormalRMS.Name = "RbtSelectBasicModeNormalRMS"
        Me.RbtSelectBasicModeNormalRMS.Size = New System.Drawing.Size(394, 17)
        Me.RbtSelectBasicModeNormalRMS.TabIndex = 1
        Me.RbtSelectBasicModeNormalRMS.TabStop = True
        Me.RbtSelectBasicModeNormalRMS.Text = "Normal RMS / Relay operation, for common RMS Packet, RMS Relay stations"
        Me.RbtSelectBasicModeNormalRMS.UseVisualStyleBackColor = True
        '
        'RbtSelectBasicModeDualRMSHybrid
        '
        Me.RbtSelectBasicModeDualRMSHybrid.AutoSize = True
        Me.RbtSelectBasicModeDualRMSHybrid.Location = New System.Drawing.Point(21, 159)
        Me.RbtSelectBasicModeDualRMSHybrid.Name = "RbtSelectBasicModeDualRMSHybrid"
        Me.RbtSelectBasicModeDualRMSHybrid.Size = New System.Drawing.Size(205, 17)
        Me.RbtSelectBasicModeDualRMSHybrid.TabIndex = 2
        Me.RbtSelectBasicModeDualRMSHybrid.TabStop = True
        Me.RbtSelectBasicModeDualRMSHybrid.Text = "Dual RMS Packet, RMS Relay station"
        Me.RbtSelectBasicModeDualRMSHybrid.UseVisualStyleBackColor = True
        '
        'BtnSwitchBasicModeClose
        '
        Me.BtnSwitchBasicModeClose.Location = New System.Drawing.Point(384, 212)
        Me.BtnSwitchBasicModeClose.Name = "BtnSwitchBasicModeClose"
        Me.BtnSwitchBasicModeClose.Size = New System.Drawing.Size(110, 31)
        Me.BtnSwitchBasicModeClose.TabIndex = 3
        Me.BtnSwitchBasicModeClose.Text = "Close"
        Me.BtnSwitchBasicModeClose.UseVisualStyleBackColor = True
        '
        'lblExplaining
        '
        Me.lblExplaining.BackColor = System.Drawing.Color.Gold
        Me.lblExplaining.Location = New System.Drawing.Point(0, -3)
        Me.lblExplaining.Name = "lblExplaining"
        Me.lblExplaining.Size = New System.Drawing.Size(505, 36)
        Me.lblExplaining.TabIndex = 6
        Me.lblExplaining.Text = "Kies hier de operationele mode van Winlink, en update de .INI files met gekozen C" & _
    "allsign. locator, etc. "
        '
        'Frm_SwitchBasicMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 254)
        Me.Controls.Add(Me.lblExplaining)
        Me.Controls.Add(Me.BtnSwitchBasicModeClose)
        Me.Controls.Add(Me.RbtSelectBasicModeDualRMSHybrid)
        Me.Controls.Add(Me.RbtSelectBasicModeNormalRMS)
        Me.Controls.Add(Me.RbtSelectBasicModeWinlinkExpress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Frm_SwitchBasicMode"
        Me.Text = "FrmSwitchBasicMode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RbtSelectBasicModeWinlinkExpress As RadioButton
    Friend WithEvents RbtSelectBasicModeNormalRMS As RadioButton
    Friend WithEvents RbtSelectBasicModeDualRMSHybrid As RadioButton
    Friend WithEvents BtnSwitchBasicModeClose As Button
    Friend WithEvents lblExplaining As Label
End Class
