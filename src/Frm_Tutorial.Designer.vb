<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Tutorial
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Tutorial))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControlTutorial = New System.Windows.Forms.TabControl()
        Me.TabTutorialContent = New System.Windows.Forms.TabPage()
        Me.TabTutorialIndex = New System.Windows.Forms.TabPage()
        Me.LblIndexLookup = New System.Windows.Forms.Label()
        Me.CmbTutorialIndex = New System.Windows.Forms.ComboBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblTutorialTitle = New System.Windows.Forms.Label()
        Me.BtnTutorialClose = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControlTutorial.SuspendLayout()
        Me.TabTutorialIndex.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControlTutorial)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(867, 491)
        Me.SplitContainer1.SplitterDistance = 234
        Me.SplitContainer1.TabIndex = 1
        '
        'TabControlTutorial
        '
        Me.TabControlTutorial.Controls.Add(Me.TabTutorialContent)
        Me.TabControlTutorial.Controls.Add(Me.TabTutorialIndex)
        Me.TabControlTutorial.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlTutorial.Location = New System.Drawing.Point(3, 3)
        Me.TabControlTutorial.Name = "TabControlTutorial"
        Me.TabControlTutorial.SelectedIndex = 0
        Me.TabControlTutorial.Size = New System.Drawing.Size(200, 100)
        Me.TabControlTutorial.TabIndex = 1
        '
        'TabTutorialContent
        '
        Me.TabTutorialContent.AutoScroll = True
        Me.TabTutorialContent.Location = New System.Drawing.Point(4, 26)
        Me.TabTutorialContent.Name = "TabTutorialContent"
        Me.TabTutorialContent.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTutorialContent.Size = New System.Drawing.Size(192, 70)
        Me.TabTutorialContent.TabIndex = 0
        Me.TabTutorialContent.Text = "TabPage1"
        Me.TabTutorialContent.UseVisualStyleBackColor = True
        '
        'TabTutorialIndex
        '
        Me.TabTutorialIndex.Controls.Add(Me.LblIndexLookup)
        Me.TabTutorialIndex.Controls.Add(Me.CmbTutorialIndex)
        Me.TabTutorialIndex.Location = New System.Drawing.Point(4, 26)
        Me.TabTutorialIndex.Name = "TabTutorialIndex"
        Me.TabTutorialIndex.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTutorialIndex.Size = New System.Drawing.Size(192, 70)
        Me.TabTutorialIndex.TabIndex = 1
        Me.TabTutorialIndex.Text = "TabPage2"
        Me.TabTutorialIndex.UseVisualStyleBackColor = True
        '
        'LblIndexLookup
        '
        Me.LblIndexLookup.AutoSize = True
        Me.LblIndexLookup.Location = New System.Drawing.Point(5, 12)
        Me.LblIndexLookup.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblIndexLookup.Name = "LblIndexLookup"
        Me.LblIndexLookup.Size = New System.Drawing.Size(41, 17)
        Me.LblIndexLookup.TabIndex = 1
        Me.LblIndexLookup.Text = "Index"
        '
        'CmbTutorialIndex
        '
        Me.CmbTutorialIndex.FormattingEnabled = True
        Me.CmbTutorialIndex.Location = New System.Drawing.Point(8, 31)
        Me.CmbTutorialIndex.Margin = New System.Windows.Forms.Padding(2)
        Me.CmbTutorialIndex.Name = "CmbTutorialIndex"
        Me.CmbTutorialIndex.Size = New System.Drawing.Size(173, 25)
        Me.CmbTutorialIndex.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(60)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(629, 491)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(225, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Topics"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.LblTutorialTitle)
        Me.SplitContainer2.Panel2.Controls.Add(Me.BtnTutorialClose)
        Me.SplitContainer2.Size = New System.Drawing.Size(867, 552)
        Me.SplitContainer2.SplitterDistance = 491
        Me.SplitContainer2.TabIndex = 2
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 35)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 10, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(867, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'LblTutorialTitle
        '
        Me.LblTutorialTitle.AutoSize = True
        Me.LblTutorialTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTutorialTitle.Location = New System.Drawing.Point(92, 4)
        Me.LblTutorialTitle.Name = "LblTutorialTitle"
        Me.LblTutorialTitle.Size = New System.Drawing.Size(163, 24)
        Me.LblTutorialTitle.TabIndex = 1
        Me.LblTutorialTitle.Text = "Tutorial for DWC"
        '
        'BtnTutorialClose
        '
        Me.BtnTutorialClose.Location = New System.Drawing.Point(733, 7)
        Me.BtnTutorialClose.Name = "BtnTutorialClose"
        Me.BtnTutorialClose.Size = New System.Drawing.Size(110, 23)
        Me.BtnTutorialClose.TabIndex = 0
        Me.BtnTutorialClose.Text = "Close"
        Me.BtnTutorialClose.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(437, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Frm_Tutorial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 552)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Frm_Tutorial"
        Me.Text = "FrmTutorial"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControlTutorial.ResumeLayout(False)
        Me.TabTutorialIndex.ResumeLayout(False)
        Me.TabTutorialIndex.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents BtnTutorialClose As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents LblTutorialTitle As Label
    Friend WithEvents TabControlTutorial As TabControl
    Friend WithEvents TabTutorialContent As TabPage
    Friend WithEvents TabTutorialIndex As TabPage
    Friend WithEvents LblIndexLookup As Label
    Friend WithEvents CmbTutorialIndex As ComboBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents Button1 As Button
End Class
