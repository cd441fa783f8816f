' Finds the tutorial content for the current language and loads its index file into shared lists.
' Start asks SelectTutorialFolder for a folder, comparing index.txt in the synchronized and
' application help folders. If index.txt exists in the chosen folder, Start shows Frm_Tutorial.
' BuildTopicList reads index.txt from TutorialDataPath, so that path must be set first, and fills
' TutorialTitle, Topics, Index and FirstTopic. SelectFile applies the same newer-copy rule to a
' single file, and GetRTFFile looks up a topic's file name in Topics.
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Module Mod_Tutorial

  ''' <summary>
  ''' Start sets this. BuildTopicList builds the index.txt path from it.
  ''' </summary>
  Public TutorialDataPath As String

  Public TutorialTitle As String
  Public TopicLinklabels As New List(Of LinkLabel)
  Public IndexLinklabels As New List(Of LinkLabel)

  ''' <summary>
  ''' SelectTutorialFolder and SelectFile overwrite this on every call: "nl" when the language is
  ''' Nederlands, otherwise "en".
  ''' </summary>
  Public LanguagePrefix As String
  ''' <summary>
  ''' Holds one entry per comma-separated keyword on a topic line, each pointing back to that
  ''' topic's name.
  ''' </summary>
  Public Index As New List(Of Index_Struct)
  Public Topics As New List(Of Topic_Struct)

  Public IndexedTopics As New ArrayList
  ''' <summary>
  ''' Holds the file name from the first line that has one, or "" if no line has one.
  ''' </summary>
  Public FirstTopic As String

  Public LeftPanelWidth As Integer

  Public ReadOnly font_Arial As New Font("Arial", 12, FontStyle.Regular)
  Public ReadOnly font_ArialBold As New Font("Arial", 12, FontStyle.Bold)

  Public Structure Topic_Struct
    Dim Name As String
    Dim Filename As String
    Dim Indexes As String
  End Structure

  Public Structure Index_Struct
    Dim index As String
    Dim relatedTopic As String
  End Structure

  ''' <summary>
  ''' Scans Topics in order and returns the first matching name's Filename. Returns "" for an
  ''' unknown name and for a heading-only topic, whose Filename is empty.
  ''' </summary>
  Public Function GetRTFFile(TopicsItem As String) As String
    GetRTFFile = ""
    For Each tp In Topics
      If tp.Name = TopicsItem Then
        GetRTFFile = tp.Filename
        Exit For
      End If
    Next
  End Function

  Public Sub Start()
    Do_translate_tutorial()
    TutorialDataPath = SelectTutorialFolder("index.txt")
    If My.Computer.FileSystem.FileExists(TutorialDataPath & "\index.txt") Then
      Frm_Tutorial.Show()
    Else
      MsgBox("Can not find files for tutorial.", MsgBoxStyle.Critical, cThisApp.Title)
    End If
  End Sub

  ''' <summary>
  ''' Defaults to appDir. It returns syncDir only when syncDir contains the file and that copy's
  ''' timestamp is strictly greater than the application copy's, so a tie keeps the application
  ''' folder.
  ''' </summary>
  Public Function SelectTutorialFolder(filename As String) As String
    If m_Lang.Language = "Nederlands" Then
      LanguagePrefix = "nl"
    Else
      LanguagePrefix = "en"
    End If

    'synchronized online help folder and application online help folder
    Dim syncDir As String = SyncFolder.FolderName & "\dws\OnlineHelp" & Path.DirectorySeparatorChar & LanguagePrefix
    Dim appDir As String = GetAppRootFolder() & "\OnlineHelp" & Path.DirectorySeparatorChar & LanguagePrefix
    Dim syncFile As String = syncDir & Path.DirectorySeparatorChar & filename
    Dim appFile As String = appDir & Path.DirectorySeparatorChar & filename

    SelectTutorialFolder = appDir
    If Directory.Exists(syncDir) Then
      If File.Exists(syncFile) Then

        Dim t As String = Md5(syncFile)
        Dim t2 As String = Md5(appFile)

        'which file is the latest version, use that one
        Dim syncDate As Integer = GetUnixTimestamp(syncFile)
        Dim appDate As Integer = GetUnixTimestamp(appFile)

        ' For example, syncDate 200 and appDate 150 selects the synchronized folder, while 150
        ' against 150 keeps appDir.
        If syncDate > appDate Then

          SelectTutorialFolder = syncDir

        Else

          SelectTutorialFolder = appDir

        End If

      End If
    End If
  End Function

  ''' <summary>
  ''' Returns a full file path rather than a folder. If both copies exist, the newer one wins and a
  ''' tie goes to the application copy. If only one copy exists, that copy is returned, and if
  ''' neither exists the result is "".
  ''' </summary>
  Public Function SelectFile(filename As String) As String
    If m_Lang.Language = "Nederlands" Then
      LanguagePrefix = "nl"
    Else
      LanguagePrefix = "en"
    End If

    'synchronized online help folder and application online help folder
    Dim syncDir As String = SyncFolder.FolderName & "\dws\OnlineHelp" & Path.DirectorySeparatorChar & LanguagePrefix
    Dim appDir As String = GetAppRootFolder() & "\OnlineHelp" & Path.DirectorySeparatorChar & LanguagePrefix
    Dim syncFile As String = syncDir & Path.DirectorySeparatorChar & filename
    Dim appFile As String = appDir & Path.DirectorySeparatorChar & filename

    SelectFile = ""
    If Directory.Exists(appDir) Then
      If File.Exists(appFile) Then
        If Directory.Exists(syncDir) Then
          If File.Exists(syncFile) Then

            Dim t As String
            Dim t2 As String
            Dim syncDate As Integer
            Dim appdate As Integer

            ' If a read throws, any timestamp not yet assigned stays 0, so the comparison below
            ' still picks a file. When both are 0, the application copy wins.
            Try
              t = Md5(syncFile)
              t2 = Md5(appFile)

              'which file is the latest version, use that one
              syncDate = GetUnixTimestamp(syncFile)
              appdate = GetUnixTimestamp(appFile)
            Catch ex As Exception
              SelectFile = ""
            End Try

            If syncDate > appdate Then

              SelectFile = syncFile

            Else

              SelectFile = appFile

            End If
          Else
            SelectFile = appFile
          End If
        Else
          SelectFile = appFile
        End If
      Else
        If Directory.Exists(syncDir) Then
          If File.Exists(syncFile) Then
            SelectFile = syncFile
          End If
        Else
          SelectFile = ""
        End If
      End If
    End If

  End Function

  Public Sub BuildTopicList()
    Dim Count As Integer = 0
    Dim FileName = TutorialDataPath + "\index.txt"
    Dim fileReader As System.IO.StreamReader
    Dim data, tst() As String
    Dim delimiter As Char = ";"
    Dim indexDelimiter As Char = ","
    Dim TopicCount As Integer = 0

    Dim Item As New Topic_Struct
    Dim ItemIndex As New Index_Struct

    Item.Name = ""
    Item.Filename = ""
    Item.Indexes = ""

    Index.Clear()
    Topics.Clear()

    If My.Computer.FileSystem.FileExists(FileName) Then
      fileReader = My.Computer.FileSystem.OpenTextFileReader(FileName)

      FirstTopic = ""

      Do While fileReader.Peek() >= 0
        Count += 1
        data = fileReader.ReadLine()
        If Count = 1 Then
          TutorialTitle = data
        Else
          ' "Intro;intro.rtf;start,basics" adds topic Intro with intro.rtf plus Index entries
          ' start→Intro and basics→Intro. A blank line splits into one empty element and adds a
          ' topic with an empty name.
          tst = data.Split(delimiter)
          Select Case tst.Count
            Case 1
              Item.Name = data
              Item.Filename = ""
              Item.Indexes = ""
              TopicCount += 1
            Case Is >= 2
              Item.Name = tst(0)
              Item.Filename = tst(1)
              If FirstTopic = "" Then
                FirstTopic = tst(1)
              End If
              TopicCount += 1

              If tst.Count >= 3 Then

                Dim indexes() As String = tst(2).Split(indexDelimiter)

                For i As Integer = 0 To indexes.Count - 1 Step 1
                  ItemIndex.index = indexes(i)
                  ItemIndex.relatedTopic = tst(0)
                  Index.Add(ItemIndex)
                Next
              End If

          End Select
          ' Item is a structure, so each Add stores a copy, and reusing Item on the next line does
          ' not change entries already added.
          Topics.Add(Item)
        End If
      Loop

      fileReader.Close()
    End If
  End Sub

End Module
