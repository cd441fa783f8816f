<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CheckEnv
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CheckEnv))
        Me.TimerContinueButton = New System.Windows.Forms.Timer(Me.components)
        Me.BtnCheckEnvContinue = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBarCheckfile = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripCheckingOnText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripVersionText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnCheckEnvClipboard = New System.Windows.Forms.Button()
        Me.RtbCheckResults = New System.Windows.Forms.RichTextBox()
        Me.TimerRemoveProgressBar = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerContinueButton
        '
        '
        'BtnCheckEnvContinue
        '
        Me.BtnCheckEnvContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCheckEnvContinue.AutoSize = True
        Me.BtnCheckEnvContinue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnCheckEnvContinue.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCheckEnvContinue.Location = New System.Drawing.Point(650, 270)
        Me.BtnCheckEnvContinue.Name = "BtnCheckEnvContinue"
        Me.BtnCheckEnvContinue.Size = New System.Drawing.Size(59, 23)
        Me.BtnCheckEnvContinue.TabIndex = 2
        Me.BtnCheckEnvContinue.Text = "Continue"
        Me.BtnCheckEnvContinue.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBarCheckfile, Me.ToolStripCheckingOnText, Me.ToolStripVersionText})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 288)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(721, 33)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBarCheckfile
        '
        Me.ToolStripProgressBarCheckfile.Name = "ToolStripProgressBarCheckfile"
        Me.ToolStripProgressBarCheckfile.Size = New System.Drawing.Size(188, 27)
        '
        'ToolStripCheckingOnText
        '
        Me.ToolStripCheckingOnText.Name = "ToolStripCheckingOnText"
        Me.ToolStripCheckingOnText.Size = New System.Drawing.Size(0, 28)
        '
        'ToolStripVersionText
        '
        Me.ToolStripVersionText.Name = "ToolStripVersionText"
        Me.ToolStripVersionText.Size = New System.Drawing.Size(516, 28)
        Me.ToolStripVersionText.Spring = True
        Me.ToolStripVersionText.Text = "VersionTextHere"
        Me.ToolStripVersionText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnCheckEnvClipboard
        '
        Me.BtnCheckEnvClipboard.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCheckEnvClipboard.Location = New System.Drawing.Point(17, 270)
        Me.BtnCheckEnvClipboard.Name = "BtnCheckEnvClipboard"
        Me.BtnCheckEnvClipboard.Size = New System.Drawing.Size(133, 23)
        Me.BtnCheckEnvClipboard.TabIndex = 1
        Me.BtnCheckEnvClipboard.Text = "Copy to Clipboard"
        Me.BtnCheckEnvClipboard.UseVisualStyleBackColor = True
        '
        'RtbCheckResults
        '
        Me.RtbCheckResults.Location = New System.Drawing.Point(17, 8)
        Me.RtbCheckResults.Margin = New System.Windows.Forms.Padding(2)
        Me.RtbCheckResults.Name = "RtbCheckResults"
        Me.RtbCheckResults.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RtbCheckResults.Size = New System.Drawing.Size(692, 257)
        Me.RtbCheckResults.TabIndex = 0
        Me.RtbCheckResults.Text = ""
        '
        'TimerRemoveProgressBar
        '
        '
        'Frm_CheckEnv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 321)
        Me.Controls.Add(Me.RtbCheckResults)
        Me.Controls.Add(Me.BtnCheckEnvClipboard)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.BtnCheckEnvContinue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Frm_CheckEnv"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "frmCheckEnv"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimerContinueButton As System.Windows.Forms.Timer
    Friend WithEvents BtnCheckEnvContinue As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripVersionText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnCheckEnvClipboard As System.Windows.Forms.Button
    Friend WithEvents RtbCheckResults As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStripProgressBarCheckfile As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TimerRemoveProgressBar As System.Windows.Forms.Timer
    Friend WithEvents ToolStripCheckingOnText As System.Windows.Forms.ToolStripStatusLabel
End Class
