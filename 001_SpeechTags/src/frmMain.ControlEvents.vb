' Wires the main form's controls to album and speech behaviour: styling speech-command controls,
' closing albums, importing photos, tree navigation, annotation editing, and the tooltips that
' explain speech settings. Selecting a tree node sets the shared currentAlbum and currentItem
' fields. The filename and caption text boxes then write edits straight back into currentItem as
' the user types. Before the selection moves or an album closes, saveCurrentItem must succeed;
' when it returns an error the action stops. Text selected in either annotation box is kept in
' currentSelectionStr for the add/delete words dialog, and the Paint handler reapplies the
' speech-command font and colour on every repaint.
Imports System.Data.OleDb
Imports System.IO
Imports Aurigma.GraphicsMill
Imports Aurigma.GraphicsMill.Transforms
Imports System.xml
Imports System.Xml.XPath

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Speech Commands"


#End Region

#Region "Helper methods"


    '' updates font for speech commands (buttons, labels and menu items) based on main window's speech  commands font property

    Public Sub UpdateSpeechCommandsFont()
        ' Any exception in the styling is swallowed, so controls after the failing assignment keep
        ' their previous font or colour and no error reaches the caller.
        Try
            ' The font is applied only when SpeechCommandFont has been set, while the colour block
            ' below runs regardless, so a missing font does not stop the colour change.
            If Not (SpeechCommandFont Is Nothing) Then
                Me.CheckBoxFilename.Font = SpeechCommandFont
                Me.CheckBoxCaption.Font = SpeechCommandFont
                Me.CheckBoxFilenameSearch.Font = SpeechCommandFont
                Me.CheckBoxCaptionSearch.Font = SpeechCommandFont

                'toolstrip
                Me.ToolStripButtonExit.Font = SpeechCommandFont


                Me.FilesToolStripMenuItem.Font = SpeechCommandFont
                Me.FolderToolStripMenuItem.Font = SpeechCommandFont
                Me.ToolStripDropDownButtonAlbumMenu.Font = SpeechCommandFont
                Me.ToolStripDropDownButtonImport.Font = SpeechCommandFont
                Me.NewAlbumToolStripMenuItemNewAlbum1.Font = SpeechCommandFont

                Me.RenameAlbumToolStripMenuItem1.Font = SpeechCommandFont
                Me.CloseAlbumToolStripMenuItem2.Font = SpeechCommandFont
                Me.RemoveAlbumToolStripMenuItem1.Font = SpeechCommandFont
                Me.SaveAllAlbumsToolStripMenuItem.Font = SpeechCommandFont
                'sort photos
                Me.SortByDateModifiedToolStripMenuItem.Font = SpeechCommandFont
                Me.SortByFileNameToolStripMenuItem.Font = SpeechCommandFont
                Me.SortByOriginalDateAndTimeToolStripMenuItem.Font = SpeechCommandFont
                Me.ReverseOrderToolStripMenuItem.Font = SpeechCommandFont
                Me.ToolStripDropDownButtonSortPhotos.Font = SpeechCommandFont

                'navigation
                Me.ToolStripButtonFirst.Font = SpeechCommandFont
                Me.ToolStripButtonPrevious.Font = SpeechCommandFont
                Me.ToolStripButtonNext.Font = SpeechCommandFont
                Me.ToolStripButtonLast.Font = SpeechCommandFont

                Me.ToolStripButtonRemove.Font = SpeechCommandFont
                Me.ButtonStartSearch.Font = SpeechCommandFont
                Me.ToolStripButtonAnnotation.Font = SpeechCommandFont
                Me.ToolStripButtonSearch.Font = SpeechCommandFont
                Me.ButtonACC.Font = SpeechCommandFont
                Me.ButtonACFN.Font = SpeechCommandFont
                Me.ButtonACFNSearch.Font = SpeechCommandFont
                Me.ButtonACCSearch.Font = SpeechCommandFont
                'toolstrip
                Me.ToolStripButtonEdit.Font = SpeechCommandFont
                Me.ToolStripButtonPrint.Font = SpeechCommandFont

                Me.NextAlbumToolStripMenuItem.Font = SpeechCommandFont
                Me.PreviousAlbumToolStripMenuItem.Font = SpeechCommandFont
                Me.FirstAlbumToolStripMenuItem.Font = SpeechCommandFont
                Me.LastAlbumToolStripMenuItem.Font = SpeechCommandFont

                Me.NextDateToolStripMenuItem.Font = SpeechCommandFont
                Me.PreviousDateToolStripMenuItem.Font = SpeechCommandFont
                Me.FirstDateToolStripMenuItem.Font = SpeechCommandFont
                Me.LastDateToolStripMenuItem.Font = SpeechCommandFont


                ' The listening toggle is styled here only while unchecked; its look in the
                ' checked state is set by its click handler, and this guard keeps that look from
                ' being overwritten on each repaint.
                If Not Me.ToolStripButtonSpeechEnable.Checked Then
                    Me.ToolStripButtonSpeechEnable.Font = SpeechCommandFont
                End If
                Me.ToolStripButtonAddDeleteWords.Font = SpeechCommandFont
                Me.ToolStripButtonPreferences.Font = SpeechCommandFont
                Me.ToolStripButtonAbout.Font = SpeechCommandFont

                'tools menu
                Me.ToolStripDropDownButtonTools.Font = SpeechCommandFont
                Me.SpeechTrainingToolStripMenuItem.Font = SpeechCommandFont

                Me.ToolStripButtonBuyActivate.Font = SpeechCommandFont


            End If

            Me.CheckBoxFilename.ForeColor = SpeechCommandColor
            Me.CheckBoxCaption.ForeColor = SpeechCommandColor
            Me.CheckBoxFilenameSearch.ForeColor = SpeechCommandColor
            Me.CheckBoxCaptionSearch.ForeColor = SpeechCommandColor
            'toolstrip
            Me.ToolStripButtonExit.ForeColor = SpeechCommandColor

            Me.ToolStripDropDownButtonAlbumMenu.ForeColor = SpeechCommandColor
            Me.ToolStripDropDownButtonImport.ForeColor = SpeechCommandColor
            Me.FilesToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.FolderToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.NewAlbumToolStripMenuItemNewAlbum1.ForeColor = SpeechCommandColor

            Me.RenameAlbumToolStripMenuItem1.ForeColor = SpeechCommandColor
            Me.CloseAlbumToolStripMenuItem2.ForeColor = SpeechCommandColor
            Me.RemoveAlbumToolStripMenuItem1.ForeColor = SpeechCommandColor
            Me.SaveAllAlbumsToolStripMenuItem.ForeColor = SpeechCommandColor

            'sort photos
            Me.SortByDateModifiedToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.SortByFileNameToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.SortByOriginalDateAndTimeToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.ReverseOrderToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.ToolStripDropDownButtonSortPhotos.ForeColor = SpeechCommandColor

            'navigation
            Me.ToolStripButtonFirst.ForeColor = SpeechCommandColor
            Me.ToolStripButtonPrevious.ForeColor = SpeechCommandColor
            Me.ToolStripButtonNext.ForeColor = SpeechCommandColor
            Me.ToolStripButtonLast.ForeColor = SpeechCommandColor

            Me.ToolStripButtonRemove.ForeColor = SpeechCommandColor
            Me.ButtonStartSearch.ForeColor = SpeechCommandColor
            Me.ToolStripButtonAnnotation.ForeColor = SpeechCommandColor
            Me.ToolStripButtonSearch.ForeColor = SpeechCommandColor

            Me.ButtonACC.ForeColor = SpeechCommandColor
            Me.ButtonACFN.ForeColor = SpeechCommandColor
            Me.ButtonACFNSearch.ForeColor = SpeechCommandColor
            Me.ButtonACCSearch.ForeColor = SpeechCommandColor
            'toolstrip
            Me.ToolStripButtonEdit.ForeColor = SpeechCommandColor

            Me.ToolStripButtonPrint.ForeColor = SpeechCommandColor

            Me.NextAlbumToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.PreviousAlbumToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.FirstAlbumToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.LastAlbumToolStripMenuItem.ForeColor = SpeechCommandColor

            Me.NextDateToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.PreviousDateToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.FirstDateToolStripMenuItem.ForeColor = SpeechCommandColor
            Me.LastDateToolStripMenuItem.ForeColor = SpeechCommandColor

            If Not Me.ToolStripButtonSpeechEnable.Checked Then
                Me.ToolStripButtonSpeechEnable.ForeColor = SpeechCommandColor
            End If

            Me.ToolStripButtonAddDeleteWords.ForeColor = SpeechCommandColor
            Me.ToolStripButtonPreferences.ForeColor = SpeechCommandColor
            Me.ToolStripButtonAbout.ForeColor = SpeechCommandColor


            'tools menu
            Me.ToolStripDropDownButtonTools.ForeColor = SpeechCommandColor
            Me.SpeechTrainingToolStripMenuItem.ForeColor = SpeechCommandColor

            Me.ToolStripButtonBuyActivate.ForeColor = SpeechCommandColor

        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Album/Node/Item Removal Methods"

    ''' <summary>
    ''' Closes whichever album the tree selection made current, with the confirmation prompt; with
    ''' no current album it only reports a problem.
    ''' </summary>
    Private Sub closeCurrentAlbum()
        If Not currentAlbum Is Nothing Then
            closeAlbum(currentAlbum.Title)
        Else
            reportProblem("Please select an album to close first!")
            Return
        End If
    End Sub


    ''' <summary>
    ''' Closing requires the item being edited to save first; if saveCurrentItem fails, its error
    ''' text is shown and nothing is closed. With confirmPrompt left at True, any answer other than
    ''' Yes cancels the close.
    ''' </summary>
    Private Sub closeAlbum(ByVal albumName As String, Optional ByVal confirmPrompt As Boolean = True)
        Dim sErr As String = ""

        If Not saveCurrentItem(sErr) Then

            reportProblem(sErr)
            Return
        End If


        If confirmPrompt Then
            Dim m As New frmMessageBox
            frmMessageBox.Owner = Me
            frmMessageBox.myButtons = MessageBoxButtons.YesNo
            frmMessageBox.myIcon = MessageBoxIcon.Question
            frmMessageBox.title = "Confirm"
            frmMessageBox.promptText = "Are you sure you want to close the album (if you have made changes to the contents of the album, and wish to keep the changes, please save the album first)?"
            frmMessageBox.ShowDialog(Me)


            If frmMessageBox.returnCode <> Windows.Forms.DialogResult.Yes Then
                Return
            End If
        End If


        ' An album whose Title is empty is treated as not found, and only an album marked Loaded
        ' is actually closed; otherwise a problem is reported.
        Dim a As Album = Me.GetAlbum(albumName)
        If a.Title <> "" Then
            If (a.Loaded = True) Then
                Try
                    ' Selection moves to the root node before the album node's children are
                    ' cleared, so the tree does not keep a selected node that is being removed;
                    ' the album node itself stays in the tree.
                    TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText)
                    TreeView1.Nodes(RootTreeNodeText).Nodes(albumName).Nodes.Clear()
                Catch ex As Exception
                    ' A failure while clearing the tree is reported, but the album data below is
                    ' still cleared and marked unloaded.
                    reportProblem("Exception closing album: " & _
                                        ex.Message.ToString)
                End Try


                ' Clearing the items and setting Loaded to False means the next selection of this
                ' album's node calls loadAlbumItems again in TreeView1_AfterSelect.
                a.Clear()
                a.Loaded = False

                updateStatusProblem("Album '" & albumName & "' is now closed.", RESET_SECS_ERR)
            Else
                reportProblem("Album '" & albumName & "' is not loaded.")
            End If
        Else
            reportProblem("Could not find album '" & albumName & "' to close.")
        End If

    End Sub

    Private Sub CloseAlbumToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAlbumToolStripMenuItem1.Click
        ' The context-menu close acts on the node last right-clicked, using its Name as the album
        ' key, and closeAlbum is then called with the default confirmation prompt.
        If Not rightClickNode Is Nothing Then
            Dim sErr As String = ""
            If Not saveCurrentItem(sErr) Then
                reportProblem(sErr)
                Return
            End If
            sErr = ""
            Dim name As String = rightClickNode.Name
            Dim a As Album = Me.GetAlbum(name)
            If a.Title <> "" Then
                closeAlbum(a.Title)
            End If
        End If
    End Sub
#End Region

#Region "Toolstrip and Tray"
    ''' <summary>
    ''' The target album is worked out from the selected node's level: an album node gives its own
    ''' text, a date group gives its parent's, and a photo item goes up two levels through its date
    ''' group. No selection, or any other level, leaves the name empty and the import is refused
    ''' before the folder browser opens.
    ''' </summary>
    Private Sub ImportFromFolder()
        Dim selectedAlbumName As String = ""

        If TreeView1.SelectedNode Is Nothing Then
        Else
            If TreeView1.SelectedNode.Level = AlbumTreeNodeLevel Then
                selectedAlbumName = TreeView1.SelectedNode.Text.ToString
            ElseIf TreeView1.SelectedNode.Level = AlbumItemTreeNodeLevel Then
                'got three levels,  album,  and the child for filename and caption
                selectedAlbumName = TreeView1.SelectedNode.Parent.Parent.Text.ToString
            ElseIf TreeView1.SelectedNode.Level = GroupDateTreeNodeLevel Then
                selectedAlbumName = TreeView1.SelectedNode.Parent.Text.ToString
            End If

        End If
        If selectedAlbumName = "" Then
            reportProblem("Please select an album to import new pictures into first, or create a new album.")
            Return
        End If

        importNewPicsFromFolderBrowser.Description = _
            "Please browse to the folder where your new images are located:" 'select folder for new pictures
        If importNewPicsFromFolderBrowser.ShowDialog = _
            Windows.Forms.DialogResult.OK Then

            importNewPicsFromFolder(importNewPicsFromFolderBrowser.SelectedPath.ToString, selectedAlbumName)

        End If
    End Sub
    ''' <summary>
    ''' Unlike folder import, this uses currentAlbum rather than the selected node and requires it
    ''' to be loaded, because duplicates are checked against its items.
    ''' </summary>
    Private Sub ImportFiles()

        If currentAlbum Is Nothing Then
            reportProblem("Please select an album to import into first.")
            Return
        ElseIf currentAlbum.Loaded = False Then
            reportProblem("Album is not loaded, please load the album first by clicking on it.")
            Return
        End If

        ImportFilesOpenFileDialog.Filter = fileFilter
        If ImportFilesOpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim i As Integer = 0
            Dim selImgFile As String = ""
            Dim newImgCount As Integer = 0
            switchCursorToBusy()
            ' i counts every selected file, newImgCount only those inserted: a file needs an image
            ' extension and must not already be in the album, which GetItemByFilePath signals with
            ' an empty FilePath. Selecting five files, one not an image and one already present,
            ' gives "Imported 3 new files from 5 selected files."
            For Each selImgFile In ImportFilesOpenFileDialog.FileNames()
                i += 1
                If FileHasImageExtension(selImgFile) Then 'Check if the selected file has any valid image formats
                    If currentAlbum.GetItemByFilePath(selImgFile).FilePath = "" Then 'Make sure the file hasn't already been imported, if so don't import it
                        currentAlbum.InsertPhotoIntoAlbum(selImgFile)
                        AddItemNodeToTreeIfNotExist(currentAlbum.Title, selImgFile)
                        newImgCount += 1
                    End If
                End If
            Next

            ' The album node is looked up by its key under the root, then scrolled into view and
            ' expanded so the new item nodes show before the thumbnails refresh.
            TreeView1.Nodes(RootTreeNodeText).Nodes.Item(currentAlbum.Title).EnsureVisible()
            TreeView1.Nodes(RootTreeNodeText).Nodes.Item(currentAlbum.Title).Expand()

            UpdateThumbnails()
            restoreCursor()
            updateStatusProblem("Imported " & CStr(newImgCount) & " new files from " & CStr( _
                                i) & " selected files.", RESET_SECS_ERR)
        End If

    End Sub
#End Region
#Region "Annotation PB"

    Private Sub frmMain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
    End Sub

    ''' <summary>
    ''' Runs on every repaint: it scrolls Panel2 back to its origin and reapplies the speech-command
    ''' styling, so a change to SpeechCommandFont or SpeechCommandColor appears on the next paint.
    ''' </summary>
    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.SplitContainer2.Panel2.AutoScrollPosition = New System.Drawing.Point(0, 0)
        Me.UpdateSpeechCommandsFont()
    End Sub

#End Region



    ''' <summary>
    ''' Maps the two radio buttons to autoChange; the filename option is tested first, so it wins if
    ''' both are set, and with neither checked the value is AUTO_CHANGE_NONE.
    ''' </summary>
    Private Sub updateAutoChange()
        If Me.RadioButtonAutoChangeFilename.Checked Then
            autoChange = AUTO_CHANGE_FILENAME


        ElseIf Me.RadioButtonAutoChangeCaption.Checked Then
            autoChange = AUTO_CHANGE_CAPTION

        Else
            autoChange = AUTO_CHANGE_NONE

        End If
    End Sub


    ''' <summary>
    ''' Takes the text last selected in either annotation box, trims it and keeps only the first
    ''' space-separated word. It then asks the speech recognizer to show its add/remove word dialog
    ''' for that word, owned by this form's window. For example, a selection of " harbour lights "
    ''' becomes "harbour lights" and then "harbour"; a single word passes through unchanged.
    ''' </summary>
    Private Sub DoAddDeleteWords()
        Dim raw As String = currentSelectionStr
        raw = Trim(raw)
        Dim words As Object = Split(raw, " ")
        ' UBound above zero means the split produced at least two pieces, so only then is the text
        ' cut down to the first one.
        If UBound(words) > 0 Then
            raw = words(0)
        End If
        RecoContext.Recognizer.DisplayUI(Me.Handle.ToInt32, "Add/Delete Words", SPDUI_AddRemoveWord, raw.ToString)

    End Sub

    Private Sub ToolStripButtonAddDeleteWords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddDeleteWords.Click
        DoAddDeleteWords()
    End Sub

    ''' <summary>
    ''' The button's Checked state at click time decides the direction: checked stops listening and
    ''' restores the button's original font and colour; otherwise listening starts and the button
    ''' takes the speech-command styling.
    ''' </summary>
    Private Sub ToolStripButtonSpeechEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSpeechEnable.Click
        If ToolStripButtonSpeechEnable.Checked Then
            updateStatus("SpeechTags has stopped listening.", RESET_SECS)
            ToolStripButtonSpeechEnable.Text = "Start listening"
            ToolStripButtonSpeechEnable.ForeColor = origMCBForeColor
            ToolStripButtonSpeechEnable.Font = origMCBFont

            Me.switchToInactiveMode()
        Else
            updateStatus("SpeechTags has started listening.", RESET_SECS)
            ToolStripButtonSpeechEnable.Text = "Stop listening"
            ToolStripButtonSpeechEnable.ForeColor = SpeechCommandColor
            ToolStripButtonSpeechEnable.Font = SpeechCommandFont
            ' When either annotation field is active (its checkbox ticked), recognition starts in
            ' dictation mode so speech becomes text; otherwise it listens for commands.
            If Me.CheckBoxCaption.Checked Or Me.CheckBoxFilename.Checked Then
                Me.switchToDictationMode()
            Else
                Me.switchToCommandMode()
            End If
        End If
    End Sub

    Private Sub ToolStripButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click
        ' The application exits only when appExitConfirmation returns True.
        If appExitConfirmation() = True Then

            appExit()
        End If

    End Sub

    ''' <summary>
    ''' The button group is pinned 5 pixels above the panel's bottom, but only while that keeps it
    ''' more than 5 pixels below the caption checkbox; otherwise it stays put. The text boxes
    ''' stretch to 5 pixels from the right edge, and the caption box's height comes from the group's
    ''' new position, so the group must be placed first. For example, a 300-pixel panel with a
    ''' 60-pixel group gives Y = 235.
    ''' </summary>
    Private Sub AnnotationPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnnotationPanel.Resize

        Dim newGroupBoxButton_Y As Object = Me.AnnotationPanel.Height - Me.GroupBoxAnnotButtons.Height - 5
        If newGroupBoxButton_Y > (Me.CheckBoxCaption.Location.Y + Me.CheckBoxCaption.Height + 5) Then
            Me.GroupBoxAnnotButtons.Location = New Point(Me.GroupBoxAnnotButtons.Location.X, CInt(newGroupBoxButton_Y))
        End If
        Me.FilenameTB.Width = Me.AnnotationPanel.Width - Me.FilenameTB.Location.X - 5
        Me.CaptionTB.Width = Me.AnnotationPanel.Width - Me.CaptionTB.Location.X - 5
        Me.CaptionTB.Height = Me.GroupBoxAnnotButtons.Location.Y - Me.CaptionTB.Location.Y - 5
        Me.AnnotationPanel.Refresh()
    End Sub
    ''' <summary>
    ''' The search boxes are widened to end 30 pixels short of the panel's right edge.
    ''' </summary>
    Private Sub SearchPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchPanel.Resize
        Me.FilenameSearchTB.Width = Me.SearchPanel.Width - Me.FilenameSearchTB.Location.X - 30
        Me.CaptionSearchTB.Width = Me.SearchPanel.Width - Me.CaptionSearchTB.Location.X - 30
        Me.SearchPanel.Refresh()
    End Sub

    Private Sub ToolStripButtonAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnnotation.Click
        switchToAnnotation()
    End Sub

    Private Sub ToolStripButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSearch.Click
        Me.switchToSearch()
    End Sub
    ''' <summary>
    ''' Reacts to each change of tree selection. It saves the item being edited, finds the album for
    ''' the new node and loads it on first use, then highlights the node. When an item node is
    ''' picked it shows that photo, and it refreshes thumbnails only when the visible set can have
    ''' changed. The tree holds album nodes, date group nodes under them, and photo item nodes under
    ''' the groups.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        If Not currentItem Is Nothing Then
            Dim sErr As String = ""
            ' If the pending edit cannot be saved, the error is shown and the selection is put
            ' back on the previous node, so the unsaved item stays in view; the rest of the
            ' handler is skipped.
            If Not saveCurrentItem(sErr) Then
                reportProblem(sErr)
                If currentAlbum IsNot Nothing And Not currentItem Is Nothing And Not prevNode Is Nothing Then
                    prevNode.EnsureVisible()
                    TreeView1.SelectedNode = prevNode
                End If
                Return
            End If
        End If

        Me.PictureBox1.Image = Nothing
        Dim needToUpdateThumbnails As Boolean = True

        ' The previous node loses its highlight. Thumbnail refresh is skipped when the move stays
        ' inside one date group: item to a sibling item, item to its own group, group to one of
        ' its items, or group to itself. Moving between two photos under the same date keeps the
        ' thumbnails; moving to a photo under another date leaves needToUpdateThumbnails True.
        If Not prevNode Is Nothing Then
            prevNode.BackColor = TreeView1.BackColor
            If prevNode.Level = AlbumItemTreeNodeLevel Then
                If e.Node.Level = AlbumItemTreeNodeLevel Then
                    If e.Node.Parent Is prevNode.Parent Then
                        needToUpdateThumbnails = False
                    End If
                ElseIf e.Node.Level = GroupDateTreeNodeLevel Then
                    If e.Node Is prevNode.Parent Then
                        needToUpdateThumbnails = False
                    End If
                End If
            ElseIf prevNode.Level = GroupDateTreeNodeLevel Then
                If e.Node.Level = AlbumItemTreeNodeLevel Then
                    If e.Node.Parent Is prevNode Then
                        needToUpdateThumbnails = False
                    End If
                ElseIf e.Node.Level = GroupDateTreeNodeLevel Then
                    If e.Node Is prevNode Then
                        needToUpdateThumbnails = False
                    End If
                End If

            End If
        End If

        ' prevNode now follows the new selection, so the next call compares against this node and
        ' clears its highlight.
        prevNode = TreeView1.SelectedNode

        ' Kept so the end of the handler can tell whether the album changed.
        Dim prevAlbum As Album = currentAlbum

        ' Both are cleared before the text boxes are blanked below, so their TextChanged handlers
        ' find no current item and do not copy the empty text into it.
        currentItem = Nothing
        currentAlbum = Nothing
        ' Selecting the root sets no album, so the thumbnails are refreshed here; the album check
        ' at the end would skip them.
        If e.Node.Level < AlbumTreeNodeLevel Then '+------------------ change this code whenever you change from displaying one to two levels of thumbnails
            UpdateThumbnails()
        End If
        switchCursorToBusy()
        Me.CheckBoxCaption.Checked = False
        Me.CheckBoxFilename.Checked = False


        ' Leaving item level stops the speech-end timer and resets the annotation and search
        ' checkboxes and text, so nothing from the previous photo remains.
        If e.Node.Level <> AlbumItemTreeNodeLevel Then
            TimerSpeechEnd.Enabled = False
            Me.CheckBoxCaption.Checked = False
            Me.CheckBoxFilename.Checked = False

            Me.CheckBoxCaptionSearch.Checked = False
            Me.CheckBoxFilenameSearch.Checked = False

            Me.CaptionTB.Text = ""
            Me.FilenameTB.Text = ""
        End If

        Select Case e.Node.Level

            ' Album and date group nodes find the album from their own or their parent's text and
            ' load its items on first visit; if GetAlbum throws, Exit Select leaves currentAlbum
            ' Nothing and the node unhighlighted.
            Case AlbumTreeNodeLevel
                Dim al As Album
                Try
                    al = GetAlbum(e.Node.Text)
                Catch ex As Exception
                    Exit Select
                End Try
                If al Is Nothing Then
                Else

                    currentAlbum = al
                    If currentAlbum.Loaded = False Then
                        Call loadAlbumItems(e.Node.Text)
                    End If
                End If
                e.Node.BackColor = Color.Yellow
            Case GroupDateTreeNodeLevel
                Dim al As Album
                Try
                    al = GetAlbum(e.Node.Parent.Text)
                Catch ex As Exception
                    Exit Select
                End Try
                If al Is Nothing Then
                Else

                    currentAlbum = al
                    If currentAlbum.Loaded = False Then
                        Call loadAlbumItems(e.Node.Parent.Text)
                    End If
                End If
                e.Node.BackColor = Color.Yellow

            ' Item nodes sit two levels below their album, and the photo is selected by the node's
            ' Name rather than its displayed text.
            Case AlbumItemTreeNodeLevel
                Dim al As Album
                Try
                    al = GetAlbum(e.Node.Parent.Parent.Text)
                Catch ex As Exception
                    Exit Select
                End Try
                If al Is Nothing Then
                Else

                    currentAlbum = al

                End If
                Dim sErr As String = ""
                If Not saveCurrentItem(sErr) Then

                    reportProblem(sErr)
                    Return
                End If


                e.Node.BackColor = Color.Yellow
                selectPhoto(e.Node.Name)

        End Select

        ' Thumbnails are rebuilt when the album's Title differs from the previous album's, when
        ' there was no previous album, or when the group check above found that the visible set
        ' may have changed.
        If Not currentAlbum Is Nothing Then
            If Not prevAlbum Is Nothing Then
                If currentAlbum.Title <> prevAlbum.Title Then
                    UpdateThumbnails()
                ElseIf needToUpdateThumbnails Then
                    UpdateThumbnails()
                End If
            Else
                UpdateThumbnails()
            End If

        End If
        Me.moveToCurrentItemThumb()
        restoreCursor()

    End Sub


#Region "ImageRelatedToolStripMenuItem and its buttons events"

    Private Sub ToolStripButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemove.Click
        Me.RemoveItem()
    End Sub

#End Region
#Region "Select before add word"
    ''' <summary>
    ''' Stores the selection on mouse release for DoAddDeleteWords; the filename box does the same,
    ''' so whichever box was released last supplies the word.
    ''' </summary>
    Private Sub CaptionTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CaptionTB.MouseUp
        currentSelectionStr = CaptionTB.SelectedText


    End Sub
    ''' <summary>
    ''' Each keystroke is written straight to the current item's Caption; while no item is current,
    ''' text changes are not stored anywhere.
    ''' </summary>
    Private Sub CaptionTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptionTB.TextChanged
        If Not currentItem Is Nothing Then
            currentItem.Caption = Me.CaptionTB.Text
        End If

    End Sub

    Private Sub FilenameTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FilenameTB.MouseUp
        currentSelectionStr = FilenameTB.SelectedText
    End Sub

    ''' <summary>
    ''' Filename edits go to NewFileName and leave FilePath untouched, so CheckBoxFilename and the
    ''' reset tooltip can still compare against the original name.
    ''' </summary>
    Private Sub FilenameTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilenameTB.TextChanged

        If Not currentItem Is Nothing Then
            currentItem.NewFileName = Me.FilenameTB.Text
        End If
    End Sub
#End Region
#Region "Confidence value tooltip"

    ''' <summary>
    ''' Maps the confidence track bar's three positions to labels: -1 Low, 0 Normal, 1 High; any
    ''' other value gives an empty label.
    ''' </summary>
    Private Function GetConfidenceString(ByVal inVal As Int64) As String
        Dim strVal As String = ""
        Select Case inVal
            Case -1 : strVal = "Low"
            Case 0 : strVal = "Normal"
            Case 1 : strVal = "High"
        End Select
        Return strVal
    End Function

    ''' <summary>
    ''' Entering shows a short tooltip, hovering adds an explanation, and leaving clears it.
    ''' </summary>
    Private Sub TrackBarConfidence_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConfidence.MouseEnter
        Me.ToolTip1.SetToolTip(TrackBarConfidence, "Confidence = " & GetConfidenceString(Me.speechMinConfidence))
    End Sub

    Private Sub TrackBarConfidence_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConfidence.MouseHover
        Me.ToolTip1.SetToolTip(TrackBarConfidence, "Confidence = " & GetConfidenceString(Me.speechMinConfidence) & _
          " (Higher confidence means less accidental recognition of commands. If the application is having trouble understanding you, try normal confidence.)")
    End Sub

    Private Sub TrackBarConfidence_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConfidence.MouseLeave
        Me.ToolTip1.SetToolTip(TrackBarConfidence, "")
    End Sub

    ''' <summary>
    ''' Scrolling copies the bar's value into speechMinConfidence and refreshes the tooltip at once,
    ''' so the label follows the new position while dragging.
    ''' </summary>
    Private Sub TrackBarConfidence_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConfidence.Scroll
        speechMinConfidence = TrackBarConfidence.Value
        Me.ToolTip1.SetToolTip(TrackBarConfidence, _
                               "Confidence = " & GetConfidenceString(Me.speechMinConfidence))
    End Sub

#End Region
#Region "CheckBox Filename/Caption changed"
    ''' <summary>
    ''' Ticking highlights the filename box. Unticking restores the colours and, when
    ''' JumpToCaptionOnFilenameChange is on and the name really changed, moves on to the caption
    ''' through DoCaption. For example, with FilePath "C:\pics\IMG_01.jpg", a NewFileName of
    ''' "IMG_01" does not jump, but "Beach" does.
    ''' </summary>
    Private Sub CheckBoxFilename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFilename.CheckedChanged

        If Me.CheckBoxFilename.Checked Then
            Me.FilenameTB.BackColor = selectedTBBackColor
            Me.CheckBoxFilename.BackColor = selectedCBBackColor
        Else
            Me.FilenameTB.BackColor = origTBBackColor
            Me.CheckBoxFilename.BackColor = origCBBackColor

            If Me.JumpToCaptionOnFilenameChange AndAlso Not currentItem Is Nothing Then
                If Not System.IO.Path.GetFileNameWithoutExtension(currentItem.FilePath) = currentItem.NewFileName Then
                    Me.DoCaption()
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Unticking ends caption editing; with AddPeriodToCaption on,
    ''' Util.AddPeriodToEndIfMissingToTextBox works on the box, and any change it makes to the text
    ''' reaches the current item through CaptionTB_TextChanged.
    ''' </summary>
    Private Sub CheckBoxCaption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCaption.CheckedChanged
        If Me.CheckBoxCaption.Checked Then
            Me.CaptionTB.BackColor = selectedTBBackColor
            Me.CheckBoxCaption.BackColor = selectedCBBackColor
        Else
            Me.CaptionTB.BackColor = origTBBackColor
            Me.CheckBoxCaption.BackColor = origCBBackColor
            If Me.AddPeriodToCaption Then
                Util.AddPeriodToEndIfMissingToTextBox(Me.CaptionTB)
            End If
        End If
    End Sub
#End Region
#Region "Reset Caption/Filename button"
    Private Sub ButtonResetFilename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetFilename.Click
        ResetFilename()
    End Sub

    Private Sub ButtonResetCaption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetCaption.Click
        ResetCaption()
    End Sub

    ''' <summary>
    ''' The tooltip names the caption a reset would restore, OrigCaption; with no current item, the
    ''' tooltip text already set is left in place.
    ''' </summary>
    Private Sub ButtonResetCaption_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetCaption.MouseEnter
        If Not Me.currentItem Is Nothing Then
            Me.ToolTip1.SetToolTip(Me.ButtonResetCaption, "Reset caption to '" & currentItem.OrigCaption & "'")
        End If
    End Sub

    Private Sub ButtonResetCaption_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetCaption.MouseHover
        If Not Me.currentItem Is Nothing Then
            Me.ToolTip1.SetToolTip(Me.ButtonResetCaption, "Reset caption to '" & currentItem.OrigCaption & "'")
        End If
    End Sub

    Private Sub ButtonResetCaption_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetCaption.MouseLeave
        Me.ToolTip1.SetToolTip(Me.ButtonResetCaption, "")
    End Sub

    ''' <summary>
    ''' The filename reset tooltip shows FileName without its extension, so "IMG_01.jpg" appears as
    ''' "IMG_01".
    ''' </summary>
    Private Sub ButtonResetFilename_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetFilename.MouseEnter
        If Not Me.currentItem Is Nothing Then
            Me.ToolTip1.SetToolTip(Me.ButtonResetFilename, "Reset filename to '" & System.IO.Path.GetFileNameWithoutExtension(Me.currentItem.FileName) & "'")
        End If
    End Sub

    Private Sub ButtonResetFilename_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetFilename.MouseHover
        If Not Me.currentItem Is Nothing Then
            Me.ToolTip1.SetToolTip(Me.ButtonResetFilename, "Reset filename to '" & System.IO.Path.GetFileNameWithoutExtension(Me.currentItem.FileName) & "'")
        End If
    End Sub

    Private Sub ButtonResetFilename_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetFilename.MouseLeave
        Me.ToolTip1.SetToolTip(Me.ButtonResetFilename, "")
    End Sub
#End Region
#Region "TrackBarSpeechEnd Tooltip"

    ''' <summary>
    ''' speechEndTimeMS is shown in seconds; the division gives a fractional result, so a value of
    ''' 1500 shows as "1.5s".
    ''' </summary>
    Private Sub TrackBarSpeechEnd_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEnd.MouseEnter
        Me.ToolTip1.SetToolTip(TrackBarSpeechEnd, "A period of " & (speechEndTimeMS / 1000) & "s silence will indicate " & _
                               "to ST that you have finished using speech to enter a caption.")
    End Sub

    Private Sub TrackBarSpeechEnd_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEnd.MouseHover
        Me.ToolTip1.SetToolTip(TrackBarSpeechEnd, "A period of " & (speechEndTimeMS / 1000) & "s silence will indicate " & _
                               "to ST that you have finished using speech to enter a caption.")
    End Sub

#End Region
End Class
