<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Recreate2ndRMSFolder
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Recreate2ndRMSFolder))
        Me.CkbRecreatePH3J = New System.Windows.Forms.CheckBox()
        Me.CkbRecreateRMSPacket = New System.Windows.Forms.CheckBox()
        Me.CkbRecreateAPRSIS = New System.Windows.Forms.CheckBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.CkbRecreateUZ7HO = New System.Windows.Forms.CheckBox()
        Me.CkbRecreateVARAFM = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CkbRecreatePH3J
        '
        Me.CkbRecreatePH3J.AutoSize = True
        Me.CkbRecreatePH3J.Location = New System.Drawing.Point(45, 38)
        Me.CkbRecreatePH3J.Margin = New System.Windows.Forms.Padding(4)
        Me.CkbRecreatePH3J.Name = "CkbRecreatePH3J"
        Me.CkbRecreatePH3J.Size = New System.Drawing.Size(208, 26)
        Me.CkbRecreatePH3J.TabIndex = 0
        Me.CkbRecreatePH3J.Text = "Recreate PH3J folder"
        Me.CkbRecreatePH3J.UseVisualStyleBackColor = True
        '
        'CkbRecreateRMSPacket
        '
        Me.CkbRecreateRMSPacket.AutoSize = True
        Me.CkbRecreateRMSPacket.Location = New System.Drawing.Point(45, 123)
        Me.CkbRecreateRMSPacket.Margin = New System.Windows.Forms.Padding(4)
        Me.CkbRecreateRMSPacket.Name = "CkbRecreateRMSPacket"
        Me.CkbRecreateRMSPacket.Size = New System.Drawing.Size(209, 21)
        Me.CkbRecreateRMSPacket.TabIndex = 1
        Me.CkbRecreateRMSPacket.Text = "Recreate RMS Packet folder"
        Me.CkbRecreateRMSPacket.UseVisualStyleBackColor = True
        '
        'CkbRecreateAPRSIS
        '
        Me.CkbRecreateAPRSIS.AutoSize = True
        Me.CkbRecreateAPRSIS.Location = New System.Drawing.Point(45, 151)
        Me.CkbRecreateAPRSIS.Margin = New System.Windows.Forms.Padding(4)
        Me.CkbRecreateAPRSIS.Name = "CkbRecreateAPRSIS"
        Me.CkbRecreateAPRSIS.Size = New System.Drawing.Size(181, 21)
        Me.CkbRecreateAPRSIS.TabIndex = 2
        Me.CkbRecreateAPRSIS.Text = "Recreate APRSIS folder"
        Me.CkbRecreateAPRSIS.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(227, 213)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(135, 28)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Text = "Close"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(405, 213)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(135, 28)
        Me.BtnOK.TabIndex = 4
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'LblInfo
        '
        Me.LblInfo.AutoSize = True
        Me.LblInfo.Location = New System.Drawing.Point(29, 6)
        Me.LblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(195, 17)
        Me.LblInfo.TabIndex = 5
        Me.LblInfo.Text = "Select folders to be recreated"
        '
        'CkbRecreateUZ7HO
        '
        Me.CkbRecreateUZ7HO.AutoSize = True
        Me.CkbRecreateUZ7HO.Location = New System.Drawing.Point(45, 66)
        Me.CkbRecreateUZ7HO.Margin = New System.Windows.Forms.Padding(4)
        Me.CkbRecreateUZ7HO.Name = "CkbRecreateUZ7HO"
        Me.CkbRecreateUZ7HO.Size = New System.Drawing.Size(180, 21)
        Me.CkbRecreateUZ7HO.TabIndex = 6
        Me.CkbRecreateUZ7HO.Text = "Recreate UZ7HO folder"
        Me.CkbRecreateUZ7HO.UseVisualStyleBackColor = True
        '
        'CkbRecreateVARAFM
        '
        Me.CkbRecreateVARAFM.AutoSize = True
        Me.CkbRecreateVARAFM.Location = New System.Drawing.Point(45, 95)
        Me.CkbRecreateVARAFM.Margin = New System.Windows.Forms.Padding(4)
        Me.CkbRecreateVARAFM.Name = "CkbRecreateVARAFM"
        Me.CkbRecreateVARAFM.Size = New System.Drawing.Size(192, 21)
        Me.CkbRecreateVARAFM.TabIndex = 7
        Me.CkbRecreateVARAFM.Text = "Recreate VARA FM folder"
        Me.CkbRecreateVARAFM.UseVisualStyleBackColor = True
        '
        'Frm_Recreate2ndRMSFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 257)
        Me.Controls.Add(Me.CkbRecreateVARAFM)
        Me.Controls.Add(Me.CkbRecreateUZ7HO)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.CkbRecreateAPRSIS)
        Me.Controls.Add(Me.CkbRecreateRMSPacket)
        Me.Controls.Add(Me.CkbRecreatePH3J)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Frm_Recreate2ndRMSFolder"
        Me.Text = "FrmCopy2ndRMSFolder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CkbRecreatePH3J As CheckBox
    Friend WithEvents CkbRecreateRMSPacket As CheckBox
    Friend WithEvents CkbRecreateAPRSIS As CheckBox
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnOK As Button
    Friend WithEvents LblInfo As Label
    Friend WithEvents CkbRecreateUZ7HO As CheckBox
    Friend WithEvents CkbRecreateVARAFM As CheckBox
End Class
