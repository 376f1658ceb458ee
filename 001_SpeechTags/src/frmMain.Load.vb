' Sets up the main form of a speech-driven photo captioning tool and handles dictated text. The
' Load handler applies saved preferences to the timeout and confidence sliders and builds two
' shared recognition contexts: a dictation grammar on the first and a command grammar read from an
' XML file on the second. Recognized dictation is inserted into whichever caption or filename box
' is checked, in the annotation or search panel. TimerSpeechEnd is started after each recognition
' and stopped on each hypothesis, so it only counts down once speech pauses. Album lookup and
' thumbnail loading are driven by the selected tree node's level.
Imports System
Imports SpeechLib
Imports System.Threading
Imports System.Threading.Thread
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Collections

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ' also have PrevNode so that if format changes, a previously clicked node can be refreshed

    ' Control speech end timeout (delay)
    ' originally this is the control when rec context types is caption (because then filename field is off-screen)

    ' and for filename field when rec context type is visible (because then all fields are on-screen)

    ' also give a "dwell" time for filename entry to allow another filename entry
    ' so that the user can enter several filenames in a row without the edit box 
    ' reverting to caption

    ' AutoChange is a user defined setting (set in toolbox (options screen)) to tell application
    ' which side of the caption/firename fields to disable when the SpeechEnd interrupt fires

    ' Minimum confidence needed for a voice command to change the focus of the 
    ' current text box during dictation

    ' What's the noPad pattern

    ' These are words the user can dictate which will be automatically be changed to a 
    ' punctuation mark (i.e. either in the AutoCorrect feature of MS-Word, or in VoiceControl DragonNaturallySpeaking)

    Private WithEvents RecoContext As SpeechLib.SpSharedRecoContext
    ''' <summary>
    ''' Second shared context, used for the command grammar loaded in frmMain_Load, while
    ''' RecoContext carries free dictation.
    ''' </summary>
    Public WithEvents RecoContext2 As SpeechLib.SpSharedRecoContext

    ''' <summary>
    ''' Original colors and fonts are captured before anything changes them, so they can be restored
    ''' later. Slider ranges are set before their values, because a TrackBar throws if Value falls
    ''' outside Minimum..Maximum.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        licFrm = My.Forms.frmLicense
        statusNormForeColor = ToolStripStatusLabel1.ForeColor
        statusNormBackColor = ToolStripStatusLabel1.BackColor
        origMCBForeColor = ToolStripButtonSpeechEnable.ForeColor
        origMCBFont = ToolStripButtonSpeechEnable.Font
        SettingsUpgrade()
        startupChecks()
        prevNode = Nothing
        SpeechCommandFont = Nothing
        SpeechCommandColor = Nothing
        origLabelConfBackColor = LabelConf.BackColor
        origCBBackColor = CheckBoxCaption.BackColor
        origTBBackColor = CaptionTB.BackColor

        TrackBarSpeechEnd.Minimum = CInt(speechEndTimeMSMin)
        TrackBarSpeechEnd.Maximum = CInt(speechEndTimeMSMax)
        TrackBarSpeechEnd.SmallChange = CInt(speechEndTimeMSSmallChange)
        TrackBarSpeechEnd.LargeChange = CInt(speechEndTimeMSLargeChange)
        TrackBarSpeechEnd.TickFrequency = CInt(speechEndTimeMSInterval)

        TrackBarSpeechEndFilename.Minimum = CInt(speechEndTimeMSMinFilename)
        TrackBarSpeechEndFilename.Maximum = CInt(speechEndTimeMSMaxFilename)
        TrackBarSpeechEndFilename.SmallChange = CInt(speechEndTimeMSSmallChangeFilename)
        TrackBarSpeechEndFilename.LargeChange = CInt(speechEndTimeMSLargeChangeFilename)
        TrackBarSpeechEndFilename.TickFrequency = CInt(speechEndTimeMSIntervalFilename)

        TrackBarWaitFilename.Minimum = CInt(speechEndTimeMSMinWaitFilename)
        TrackBarWaitFilename.Maximum = CInt(speechEndTimeMSMaxWaitFilename)
        TrackBarWaitFilename.SmallChange = CInt(speechEndTimeMSSmallChangeWaitFilename)
        TrackBarWaitFilename.LargeChange = CInt(speechEndTimeMSLargeChangeWaitFilename)
        TrackBarWaitFilename.TickFrequency = CInt(speechEndTimeMSIntervalWaitFilename)

        ' Confidence has three positions, -1, 0 and 1, each one step apart.
        TrackBarConfidence.Minimum = -1
        TrackBarConfidence.Maximum = 1
        TrackBarConfidence.SmallChange = 1
        TrackBarConfidence.LargeChange = 1

        Dim errMsg As String = ""
        ' A failed preference load is reported but startup continues with whatever values were
        ' already in place.
        If Not loadPreferences(errMsg) Then
            reportProblem(errMsg)
        End If
        ' A missing autocorrect list after loading is replaced by an empty one, so later code can
        ' iterate it without a null check.
        If AutoCorrList Is Nothing Then
            reportProblem("Your Auto Correct list was unreadable. It has been cleared. Please check the list from prefrences.")
            AutoCorrList = New ArrayList()
        End If
        ' A form wholly covered by its controls gets no Paint under X11, so the loaded font and
        ' color are applied here too.
        Me.UpdateSpeechCommandsFont()

        ' Applied only after loadPreferences, so the sliders show the loaded values rather than
        ' the defaults.
        TrackBarSpeechEnd.Value = CInt(speechEndTimeMS)
        TrackBarSpeechEndFilename.Value = CInt(speechEndTimeMSFilename)
        TrackBarWaitFilename.Value = CInt(speechEndTimeMSWaitFilename)
        TrackBarConfidence.Value = CInt(speechMinConfidence)

        ' The thumbnail size is set while the view is in mode 1, and the view is then returned to
        ' mode 0.
        ThumbnailListView1.View = CType(1, Aurigma.GraphicsMill.WinControls.View)
        ThumbnailListView1.ThumbnailSize = New System.Drawing.Size(150, 150)
        ThumbnailListView1.View = CType(0, Aurigma.GraphicsMill.WinControls.View)

        ' Exactly one radio button ends up checked. Any value other than the two named constants
        ' falls through to None.
        Select Case AutoChange
            Case AUTO_CHANGE_CAPTION
                RadioButtonAutoChangeCaption.Checked = True
                RadioButtonAutoChangeFilename.Checked = False
                RadioButtonAutoChangeNone.Checked = False
            Case AUTO_CHANGE_FILENAME
                RadioButtonAutoChangeCaption.Checked = False
                RadioButtonAutoChangeFilename.Checked = True
                RadioButtonAutoChangeNone.Checked = False
            Case Else
                RadioButtonAutoChangeCaption.Checked = False
                RadioButtonAutoChangeFilename.Checked = False
                RadioButtonAutoChangeNone.Checked = True
        End Select

        curPhotoFilePath = ""

        ' Dictation grammar with id 1, loaded statically. It is created once, guarded so a second
        ' Load does not replace the context.
        If RecoContext Is Nothing Then
            RecoContext = New SpeechLib.SpSharedRecoContext()
            Grammar = RecoContext.CreateGrammar(1)
            Grammar.DictationLoad("", SpeechLib.SpeechLoadOption.SLOStatic)
        End If

        If RecoContext2 Is Nothing Then
            RecoContext2 = New SpeechLib.SpSharedRecoContext()
            Grammar2 = RecoContext2.CreateGrammar(m_GrammarId)
            Try
                ' The command grammar file is expected beside the application. If loading fails, a
                ' message is shown and End terminates the process, because the app cannot run
                ' without commands.
                Grammar2.CmdLoadFromFile(Util.AppPath() & "speechtags-cmds.xml", SpeechLib.SpeechLoadOption.SLODynamic)
            Catch ex As Exception
                MessageBox.Show("Problem loading grammar file 'speechtags-cmds.xml' (it may be corrupt or missing) : " & ex.Message.ToString())
                End
            End Try
            ' Commits the rules loaded dynamically from the file so the engine uses them.
            Grammar2.Rules.Commit()
        End If

        ' Albums is created before loadAlbums runs. The root node is selected last, after the mode
        ' switches.
        Albums = New ArrayList()
        tmrResetStatus.Enabled = True
        switchToCommandMode()
        loadAlbums()
        switchToAnnotation()
        TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText)
    End Sub

    ''' <summary>
    ''' A hypothesis means the user is still speaking, so the speech-end countdown is stopped and
    ''' cannot fire mid-utterance.
    ''' </summary>
    Private Sub RecoContext_Hypothesis(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext.Hypothesis
        TimerSpeechEnd.Enabled = False
    End Sub

    Private Sub RecoContext_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext.Recognition
        Dim cursorPos As Integer
        ' Start element 0 with count -1 takes every element of the phrase, and True applies the
        ' engine's display replacements.
        Dim recognizedText As String = Result.PhraseInfo.GetText(0, -1, True)
        cursorPos = 0
        If AnnotationPanel.Visible Then
            ' Filename takes precedence if both checkboxes are checked. If neither is checked, no
            ' text is inserted, but the timer is still re-enabled with its previous interval.
            If CheckBoxFilename.Checked Then
                Util.InsertTextInTextbox(FilenameTB, recognizedText, " ", noPadPatternL, noPadPatternR)
                If UCaseFilename Then
                    ' Assigning Text moves the caret to the start, so its position is saved and
                    ' restored around the capitalization.
                    cursorPos = FilenameTB.SelectionStart
                    FilenameTB.Text = Util.UCaseFirstChar(FilenameTB.Text)
                    FilenameTB.SelectionStart = cursorPos
                End If
                If currentItem IsNot Nothing Then
                    ' Edits are pushed straight into the current item so the new name is kept
                    ' without a separate save step.
                    currentItem.NewFileName = FilenameTB.Text
                End If
                ' Filename and caption entry each use their own timeout, chosen here before the
                ' timer is re-enabled below.
                TimerSpeechEnd.Interval = CInt(speechEndTimeMSFilename)
            ElseIf CheckBoxCaption.Checked Then
                Util.InsertTextInTextbox(CaptionTB, recognizedText, " ", noPadPatternL, noPadPatternR)
                If UCaseCaption Then
                    cursorPos = CaptionTB.SelectionStart
                    ' Unlike the filename, which only gets its first character raised, every
                    ' sentence in the caption is capitalized.
                    CaptionTB.Text = Util.UCaseFirstCharOfAllSentences(CaptionTB.Text)
                    CaptionTB.SelectionStart = cursorPos
                End If
                If currentItem IsNot Nothing Then
                    currentItem.Caption = CaptionTB.Text
                End If
                TimerSpeechEnd.Interval = CInt(speechEndTimeMS)
            End If
        ElseIf SearchPanel.Visible Then
            ' Search fields get text and a timeout only. Nothing is written back to an item and no
            ' capitalization is applied.
            If CheckBoxFilenameSearch.Checked Then
                Util.InsertTextInTextbox(FilenameSearchTB, recognizedText, " ", noPadPatternL, noPadPatternR)
                TimerSpeechEnd.Interval = CInt(speechEndTimeMSFilename)
            ElseIf CheckBoxCaptionSearch.Checked Then
                Util.InsertTextInTextbox(CaptionSearchTB, recognizedText, " ", noPadPatternL, noPadPatternR)
                TimerSpeechEnd.Interval = CInt(speechEndTimeMS)
            End If
        End If
        ' Because Hypothesis disabled the timer, enabling it here restarts the countdown from the
        ' interval just chosen.
        TimerSpeechEnd.Enabled = True
    End Sub

    Private Sub RecoContext_SoundEnd(ByVal StreamNumber As Integer, ByVal StreamPosition As Object)
    End Sub

    Private Sub AddAlbum(ByVal albumName As String)
        ' GetAlbum returns a fresh Album when no title matches, so a blank title is taken as not
        ' found and prevents duplicate titles.
        If GetAlbum(albumName).Title = "" Then
            Dim newAlbum As New Album()
            newAlbum.Title = albumName
            Albums.Add(newAlbum)
        End If
    End Sub

    ''' <summary>
    ''' Linear search by exact, case-sensitive title. The first match wins, and a new Album stands
    ''' in for no match instead of Nothing.
    ''' </summary>
    Private Function GetAlbum(ByVal albumName As String) As Album
        Dim result As New Album()
        For Each alb As Album In Albums
            If alb.Title = albumName Then
                result = alb
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Gathers file paths from the tree depending on the selected level. An album item shows its
    ''' siblings, a date group its children, and an album the grandchildren under every date group.
    ''' Other levels yield no paths.
    ''' </summary>
    Public Sub UpdateThumbnails()
        Dim paths As New ArrayList()
        Dim progress As Integer
        Dim thumb As Aurigma.GraphicsMill.WinControls.ThumbnailListItem

        Select Case TreeView1.SelectedNode.Level
            Case AlbumItemTreeNodeLevel
                For Each node As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                    paths.Add(node.Name)
                Next
            Case GroupDateTreeNodeLevel
                For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                    paths.Add(node.Name)
                Next
            Case AlbumTreeNodeLevel
                For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                    For Each childNode As TreeNode In node.Nodes
                        paths.Add(childNode.Name)
                    Next
                Next
        End Select

        ThumbnailListView1.Items.Clear()

        ' With no current album the list is hidden and left empty, even if paths were collected.
        If currentAlbum Is Nothing Then
            ThumbnailListView1.Visible = False
        Else
            ThumbnailListView1.Visible = True
            progress = 0
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Maximum = CInt(currentAlbum.AlbumItems.count)
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            Util.switchCursorToBusy()
            ThumbnailListView1.Items.Clear()
            For Each filePath As String In paths
                ' Missing files are skipped silently and do not advance the progress bar. A file
                ' whose thumbnail fails is reported but still counts toward progress.
                If File.Exists(filePath) Then
                    Try
                        thumb = New Aurigma.GraphicsMill.WinControls.ThumbnailListItem(filePath)
                        ' The path is kept in Tag so a clicked thumbnail can be mapped back to its
                        ' file.
                        thumb.Tag = filePath
                        ThumbnailListView1.Items.Add(thumb)
                    Catch ex As Exception
                        reportProblem("Exception adding thumbnail: " & ex.Message.ToString())
                    End Try
                    progress += 1
                    Try
                        ' Any exception from setting the progress value is swallowed so thumbnail
                        ' loading continues.
                        ToolStripProgressBar1.Value = progress
                    Catch ex As Exception
                    End Try
                End If
            Next
            Util.restoreCursor()
            ToolStripProgressBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Selection is resolved within the current album only. With no album, nothing changes.
    ''' </summary>
    Private Sub moveTreeSelectionTo(ByVal itemPath As String)
        If currentAlbum IsNot Nothing Then
            SelectAlbumItemNodeIfExists(CStr(currentAlbum.Title), itemPath)
        End If
    End Sub

    ''' <summary>
    ''' The caption box becomes the dictation target. SelectAll makes the first dictated words
    ''' replace the existing caption, and the caption timeout starts at once even before any speech.
    ''' </summary>
    Private Sub DoCaption()
        CheckBoxCaption.Checked = True
        CheckBoxFilename.Checked = False
        CaptionTB.SelectAll()
        switchToDictationMode()
        CaptionTB.Focus()
        TimerSpeechEnd.Interval = CInt(speechEndTimeMS)
        TimerSpeechEnd.Enabled = True
    End Sub

End Class
