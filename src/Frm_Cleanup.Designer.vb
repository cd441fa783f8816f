<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Cleanup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Cleanup))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.txtFilesList = New System.Windows.Forms.TextBox()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.LblTotals = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(759, 312)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 28)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Location = New System.Drawing.Point(21, 303)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(54, 13)
        Me.lblPrompt.TabIndex = 4
        Me.lblPrompt.Text = "LblPrompt"
        '
        'txtFilesList
        '
        Me.txtFilesList.Location = New System.Drawing.Point(12, 50)
        Me.txtFilesList.Multiline = True
        Me.txtFilesList.Name = "txtFilesList"
        Me.txtFilesList.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFilesList.Size = New System.Drawing.Size(820, 203)
        Me.txtFilesList.TabIndex = 5
        '
        'lblIntro
        '
        Me.lblIntro.BackColor = System.Drawing.Color.Gold
        Me.lblIntro.Location = New System.Drawing.Point(0, -2)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(844, 37)
        Me.lblIntro.TabIndex = 6
        Me.lblIntro.Text = "Intro text"
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(647, 313)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(82, 26)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'LblTotals
        '
        Me.LblTotals.AutoSize = True
        Me.LblTotals.Location = New System.Drawing.Point(21, 278)
        Me.LblTotals.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTotals.Name = "LblTotals"
        Me.LblTotals.Size = New System.Drawing.Size(46, 13)
        Me.LblTotals.TabIndex = 8
        Me.LblTotals.Text = "lblTotals"
        '
        'FrmCleanup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 352)
        Me.Controls.Add(Me.LblTotals)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.lblIntro)
        Me.Controls.Add(Me.txtFilesList)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmCleanup"
        Me.Text = "frmCleanup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents txtFilesList As System.Windows.Forms.TextBox
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents LblTotals As System.Windows.Forms.Label
End Class
