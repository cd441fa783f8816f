' Shows a help tutorial: a left tab control lists topics and an index, and a read-only rich text
' box on the right shows the chosen topic's file. On load, the form sizes and centers itself,
' builds the topic links and index entries from the Mod_Tutorial lists, and then shows the first
' topic. Clicking a topic link or an index result recolours the links and loads the matching file
' through DisplayText. Picking an index keyword rebuilds the result links on the second tab. The
' left panel width is measured once in DisplayTopics and re-applied whenever the split container
' resizes.
Imports DWC.Mod_MarkDownRTB

Public Class Frm_Tutorial

    Public Sub New()

        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' FileName is a base name without extension. The .rtf file is tried first, then the .txt file,
    ''' and if neither is found a message is shown in the text box instead of an exception being
    ''' raised.
    ''' </summary>
    Public Sub DisplayText(FileName As String)

        ' The box is made editable while the content is replaced and locked again at the end, so
        ' the user can only read and click links.
        Me.RichTextBox1.ReadOnly = False
        Me.RichTextBox1.Enabled = True
        Me.RichTextBox1.DetectUrls = True

        ' Display file with de selected language, if language tutorial exist, else the original 
        Dim fName As String = SelectFile(FileName & ".rtf")
        ToolStripStatusLabel1.Text = fName
        ' An empty result from SelectFile means no file was found for this extension, which sends
        ' control to the .txt fallback.
        If fName <> "" Then
            Try
                RichTextBox1.LoadFile(fName)
            Catch ex As Exception
                ' A load failure is caught and reported in the text area itself, with the file
                ' name and the exception message passed to Translate_Text, so the form stays
                ' usable.
                RichTextBox1.Text = m_Lang.Translate_Text("Tutorial can not open file due to exception", fName, ex.Message, "")
            End Try
        Else ' Try to load .txt file when corresponding .rtf does not exist 
            fName = SelectFile(FileName & ".txt")
            If fName <> "" Then
                Try
                    LoadTextFile(fName)
                Catch ex As Exception
                    RichTextBox1.Text = m_Lang.Translate_Text("Tutorial can not open file due to exception", fName, ex.Message, "")
                End Try
            Else ' Report in the text area, that original exists not
                ' Here the bare FileName is reported, because neither extension produced a path.
                RichTextBox1.Text = m_Lang.Translate_Text("Tutorial can not open file", FileName, "", "")
            End If
        End If

        RichTextBox1.Focus()
        Me.RichTextBox1.ReadOnly = True

    End Sub

    Private Sub BtnTutorialClose_Click(sender As Object, e As EventArgs) Handles BtnTutorialClose.Click

        Me.Close()

    End Sub

    Private Sub FrmTutorial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The window is fixed at 1000 by 740 and centered on the primary screen. For example, on a
        ' 1920 by 1080 screen it gets Top = 170 and Left = 460; the division yields a Double that
        ' is rounded on assignment.
        Me.Text = cThisApp.Title & ",  Online Help Tutorial"

        Me.Width = 1000
        Me.Height = 740
        Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2

        Me.SplitContainer1.IsSplitterFixed = True

        Me.TabControlTutorial.Top = SplitContainer1.Panel1.Top
        Me.TabControlTutorial.Left = SplitContainer1.Panel1.Left
        Me.TabControlTutorial.Width = Me.SplitContainer1.Panel1.Width
        Me.TabControlTutorial.Height = Me.SplitContainer1.Panel1.Height
        ' The prefix defaults to "nl" before DisplayTopics and ShowFirstTopic run, so both see a
        ' non-empty language prefix.
        If Mod_Tutorial.LanguagePrefix = "" Then
            Mod_Tutorial.LanguagePrefix = "nl"
        End If
        Me.TabControlTutorial.TabPages(0).BackColor = System.Drawing.Color.LightYellow
        Me.TabControlTutorial.Font = font_ArialBold
        Me.TabControlTutorial.TabPages(1).BackColor = System.Drawing.Color.LightSkyBlue


        Me.CmbTutorialIndex.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.CmbTutorialIndex.AutoCompleteMode = AutoCompleteMode.Suggest
        ' Keeps the close button 35 pixels from the right edge; FrmTutorial_Resize repeats this
        ' whenever the size changes.
        Me.BtnTutorialClose.Left = Me.Width - Me.BtnTutorialClose.Width - 35

        ' The topic list must be built first, because it fills the tutorial lists and sets the
        ' panel width that the first display relies on.
        Call Me.DisplayTopics()

        Call Me.ShowFirstTopic()
    End Sub

    Public Sub ShowFirstTopic()
        DisplayText(Mod_Tutorial.FirstTopic)
    End Sub

    ''' <summary>
    ''' Builds the controls on the topic tab from Mod_Tutorial.Topics and fills the index combo box.
    ''' The left panel width is then sized to the widest topic text.
    ''' </summary>
    Public Sub DisplayTopics()
        Dim TextWidthAfter As Size
        Dim leftPos As Integer
        Dim lastLeftPos As Integer = 0 ' Used to store  LeftPanelWidth
        Dim topPos As Integer = 0
        Dim yStart As Integer = 10 ' Original value is 10 

        BuildTopicList()

        Me.LblTutorialTitle.Text = Mod_Tutorial.TutorialTitle

        For i As Integer = 0 To Mod_Tutorial.Topics.Count - 1
            ' An entry with an empty FileName is a heading: it gets a plain bold green label with
            ' no click handler. Every other entry becomes a clickable link.
            If Mod_Tutorial.Topics.Item(i).FileName = "" Then
                ' Create Label
                Dim newLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
                newLabel.Font = font_ArialBold
                newLabel.BackColor = System.Drawing.Color.LightGreen
                newLabel.Text = Mod_Tutorial.Topics.Item(i).Name
                With newLabel
                    ' Use the TextRenderer class to determine the width to hold the longest text

                    TextWidthAfter = TextRenderer.MeasureText(newLabel.Text, newLabel.Font)
                    If TextWidthAfter.Width > lastLeftPos Then
                        lastLeftPos = TextWidthAfter.Width
                    End If
                    .Size = New System.Drawing.Size(TextWidthAfter.Width, 20)
                    leftPos = 12
                    ' Rows are 25 pixels apart, starting at y = 10, so the third entry (topPos 2)
                    ' sits at y = 60. Headings and links share one counter, so they stay in list
                    ' order.
                    .Location = New System.Drawing.Point(leftPos, yStart + topPos * 25)
                    Me.TabControlTutorial.TabPages(0).Controls.Add(newLabel)
                    topPos += 1
                End With
            Else
                ' Create New Link label
                Dim newLinkLabel As System.Windows.Forms.LinkLabel = New System.Windows.Forms.LinkLabel()
                newLinkLabel.Font = font_Arial
                newLinkLabel.BackColor = System.Drawing.Color.LightYellow
                newLinkLabel.Text = Mod_Tutorial.Topics.Item(i).Name
                With newLinkLabel
                    ' Use the TextRenderer class to determine the width to hold the longest text

                    TextWidthAfter = TextRenderer.MeasureText(newLinkLabel.Text, newLinkLabel.Font)
                    If TextWidthAfter.Width > lastLeftPos Then
                        lastLeftPos = TextWidthAfter.Width
                    End If
                    .Size = New System.Drawing.Size(TextWidthAfter.Width, 20)
                    leftPos = 12
                    .Location = New System.Drawing.Point(leftPos, yStart + topPos * 25)
                    AddHandler newLinkLabel.LinkClicked, AddressOf TopicLinkLabel_LinkClicked
                    Me.TabControlTutorial.TabPages(0).Controls.Add(newLinkLabel)
                    ' Registering each topic link lets the click handlers reset all topic links to
                    ' yellow before highlighting the clicked one.
                    TopicLinklabels.Add(newLinkLabel)
                    topPos += 1
                End With
            End If

        Next

        For i As Integer = 0 To Mod_Tutorial.Index.Count - 1
            ' Index entries can repeat a keyword, once for each related topic, so each keyword is
            ' added to the combo box and to its autocomplete source only once.
            If Not Me.CmbTutorialIndex.Items.Contains(Mod_Tutorial.Index.Item(i).index) Then
                Me.CmbTutorialIndex.Items.Add(Mod_Tutorial.Index.Item(i).index)
                Me.CmbTutorialIndex.AutoCompleteCustomSource.Add(Mod_Tutorial.Index.Item(i).index)
            End If
        Next

        Me.TabControlTutorial.Height = Me.SplitContainer1.Height
        ' A 40 pixel margin is added to the widest measured text; for example, a longest text of
        ' 180 pixels gives a panel and splitter width of 220.
        LeftPanelWidth = lastLeftPos + 40
        Me.TabControlTutorial.Width = LeftPanelWidth
        Me.SplitContainer1.SplitterDistance = LeftPanelWidth

        ' Sorteer de index 
        Me.CmbTutorialIndex.Sorted = True

    End Sub

    ''' <summary>
    ''' Shows one link on the index tab for each Index entry whose keyword equals selectedIndex;
    ''' each link's text is the related topic. With no match, the tab is left with only the combo
    ''' box.
    ''' </summary>
    Public Sub BuildIndexList(selectedIndex As String)
        Dim lastLeftPos As Integer = 0 ' Used to store  LeftPanelWidth
        Dim TextWidthAfter As Size
        Dim leftPos As Integer
        ' Results start 40 pixels below the combo box, and x starts at 1, so with the combo box at
        ' Top 10 the first link sits at y = 75 and each further link 25 pixels lower.
        Dim yStart As Integer = Me.CmbTutorialIndex.Top + 40
        Dim topPos As Integer = yStart
        Dim x = 0


        ' Verwijder eventuele labels van een eerder zoekactie 
        For Each labelToRemove As LinkLabel In (From ll As LinkLabel In Me.TabControlTutorial.TabPages(1).Controls.OfType(Of LinkLabel)()
                                                Where ll.Name.StartsWith("Index_")
                                                Select ll).ToList
            ' Links from an earlier search are found by their "Index_" name prefix. They are
            ' collected with ToList first, because removing controls while enumerating the live
            ' collection would break the loop. Each one is disposed so its window handle is
            ' released.
            Me.TabControlTutorial.TabPages(1).Controls.Remove(labelToRemove)
            labelToRemove.Dispose()
        Next

        For i As Integer = 0 To Mod_Tutorial.Index.Count - 1
            If Mod_Tutorial.Index.Item(i).index = selectedIndex Then
                x = x + 1
                Dim newLinkLabel As System.Windows.Forms.LinkLabel = New System.Windows.Forms.LinkLabel()
                ' The numbered "Index_" name is what the removal step above relies on at the next
                ' search.
                newLinkLabel.Name = "Index_" & x
                newLinkLabel.Font = font_Arial
                newLinkLabel.Text = Mod_Tutorial.Index.Item(i).relatedTopic
                With newLinkLabel
                    ' Use the TextRenderer class to determine the width to hold the longest text

                    TextWidthAfter = TextRenderer.MeasureText(newLinkLabel.Text, newLinkLabel.Font)
                    If TextWidthAfter.Width > lastLeftPos Then
                        lastLeftPos = TextWidthAfter.Width
                    End If
                    .Size = New System.Drawing.Size(TextWidthAfter.Width, 20)
                    leftPos = 12

                    .Location = New System.Drawing.Point(leftPos, topPos + x * 25)

                    AddHandler newLinkLabel.LinkClicked, AddressOf IndexLinkLabel_LinkClicked
                    Me.TabControlTutorial.TabPages(1).Controls.Add(newLinkLabel)
                End With
            End If
        Next

    End Sub

    ''' <summary>
    ''' The clicked topic's text is mapped to a file base name by GetRTFFile and shown; the wait
    ''' cursor covers the file load.
    ''' </summary>
    Private Sub TopicLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        If TypeOf sender Is LinkLabel Then
            Dim clickedLinklabel As LinkLabel = CType(sender, LinkLabel)

            ' Kleur alles geel
            For j As Integer = 0 To Mod_Tutorial.TopicLinklabels.Count - 1
                Mod_Tutorial.TopicLinklabels.Item(j).BackColor = System.Drawing.Color.LightYellow
            Next

            clickedLinklabel.BackColor = System.Drawing.Color.LightBlue

            Me.Cursor = Cursors.WaitCursor

            ' Display text file
            DisplayText(GetRTFFile(clickedLinklabel.Text))

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' This follows the same steps as a topic click, but starts from an index result link. Only the
    ''' registered topic links are reset to yellow, so earlier highlighted index links are cleared
    ''' only when the next search rebuilds them.
    ''' </summary>
    Private Sub IndexLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        If TypeOf sender Is LinkLabel Then
            Dim clickedLinklabel As LinkLabel = CType(sender, LinkLabel)

            For j As Integer = 0 To Mod_Tutorial.TopicLinklabels.Count - 1
                Mod_Tutorial.TopicLinklabels.Item(j).BackColor = System.Drawing.Color.LightYellow
            Next
            clickedLinklabel.BackColor = System.Drawing.Color.LightBlue

            Me.Cursor = Cursors.WaitCursor

            ' Display text file
            DisplayText(GetRTFFile(clickedLinklabel.Text))

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' The link text is wrapped in double quotes so that a URL containing spaces reaches
    ''' explorer.exe as a single argument.
    ''' </summary>
    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As  _
System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Dim pro As New Process
        ' explorer.exe opens a URL in the default browser (Mono cannot shell-execute a URL itself).
        Process.Start("explorer.exe", """" & e.LinkText & """")  'This is the text you wish to click
    End Sub

    Private Sub CmbTutorialIndex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbTutorialIndex.SelectedIndexChanged
        ' The combo box text is used rather than the selected item, so the results match exactly
        ' the keyword shown.
        Call Me.BuildIndexList(Me.CmbTutorialIndex.Text)
    End Sub

    Private Sub TabControlTutorial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlTutorial.SelectedIndexChanged
        ' If on index tab page then give focus on index combobox 
        If Me.TabControlTutorial.SelectedIndex = 1 Then
            Me.CmbTutorialIndex.Select()
        End If
    End Sub

    Private Sub SplitContainer1_Resize(sender As Object, e As EventArgs) Handles SplitContainer1.Resize
        ' Re-applies the width measured in DisplayTopics, so resizing the window never moves the
        ' splitter; IsSplitterFixed also stops the user from dragging it.
        Me.SplitContainer1.SplitterDistance = LeftPanelWidth
    End Sub

    Private Sub FrmTutorial_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' In the normal state, the window is held to at least 800 by 400 before the layout is
        ' recomputed. In the maximized state only the margin differs (20 instead of 40). A
        ' minimized window is left alone.
        Select Case Me.WindowState
            Case FormWindowState.Normal
                If Me.Height < 400 Then Me.Height = 400
                If Me.Width < 800 Then Me.Width = 800
                ' The tab control fills the height above the bottom panel. For example, at the
                ' default height of 740, the splitter is placed at 640 and the tab height is 700
                ' minus that panel's height.
                Me.TabControlTutorial.Height = Me.Height - Me.SplitContainer2.Panel2.Height - 40
                Me.SplitContainer2.SplitterDistance = Me.Height - 100
                Me.BtnTutorialClose.Left = Me.Width - Me.BtnTutorialClose.Width - 35
            Case FormWindowState.Maximized
                Me.TabControlTutorial.Height = Me.Height - Me.SplitContainer2.Panel2.Height - 20
                Me.SplitContainer2.SplitterDistance = Me.Height - 100
                Me.BtnTutorialClose.Left = Me.Width - Me.BtnTutorialClose.Width - 35
            Case FormWindowState.Minimized
        End Select

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Test()
    End Sub

End Class
