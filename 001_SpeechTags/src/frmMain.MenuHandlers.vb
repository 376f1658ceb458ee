' Wires the main form's controls to the form's own routines. Slider handlers copy silence and wait
' timeouts into form fields and show them in seconds in tooltips. Search check boxes recolor their
' text boxes and switch speech into a matching input mode. Menu and toolbar handlers mostly pass
' straight to album, navigation, sort and import routines. The selection-change, edit and save-all
' handlers first call saveCurrentItem and stop if it fails, so pending edits are written before
' anything else happens. Auto-correct either applies the active AutoCorrListItem rules in list
' order or runs a guided dialog that returns the edited text, and a WndProc override reacts when
' the application loses activation.
Imports System.Data
Imports System.Data.DataTable
Imports System.IO
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Drawing.Imaging
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Win32.Registry

Imports Aurigma.GraphicsMill
Imports Aurigma.GraphicsMill.WinControls
Imports Aurigma.GraphicsMill.AddIns
Imports Aurigma.GraphicsMill.WinControls.Dialogs
Imports Aurigma.GraphicsMill.RasterTools
Imports Aurigma.GraphicsMill.Transforms
Imports Aurigma.GraphicsMill.Codecs.TiffOptions
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.Drawing.Printing


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Vista Slider-Related Support "

    Private Sub TrackBarSpeechEnd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEnd.MouseLeave
        ' Clearing the text on leave removes the stale message; the next Scroll or hover builds it
        ' again.
        ToolTip1.SetToolTip(Me.TrackBarSpeechEnd, "")
    End Sub

    Private Sub TrackBarSpeechEnd_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEnd.Scroll
        ' The slider value is in milliseconds and is stored as is; only the tooltip divides by
        ' 1000, so a value of 1500 shows as "1.5s".
        speechEndTimeMS = Me.TrackBarSpeechEnd.Value
        ToolTip1.SetToolTip(Me.TrackBarSpeechEnd, "A period of " & speechEndTimeMS / 1000 & "s silence will indicate to ST that you have finished using speech to enter a caption.")
    End Sub

    Private Sub TrackBarSpeechEndFilename_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEndFilename.MouseEnter
        ' Enter and hover both rebuild the text from the slider's current Value, so the tooltip
        ' matches the thumb even before any scroll.
        ToolTip1.SetToolTip(Me.TrackBarSpeechEndFilename, "A period of " & TrackBarSpeechEndFilename.Value / 1000 & "s silence will indicate to ST that you have finished using speech to enter a filename.")
    End Sub

    Private Sub TrackBarSpeechEndFilename_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEndFilename.MouseHover
        ToolTip1.SetToolTip(Me.TrackBarSpeechEndFilename, "A period of " & TrackBarSpeechEndFilename.Value / 1000 & "s silence will indicate to ST that you have finished using speech to enter a filename.")
    End Sub

    Private Sub TrackBarSpeechEndFilename_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEndFilename.MouseLeave
        ToolTip1.SetToolTip(Me.TrackBarSpeechEndFilename, "")
    End Sub

    Private Sub TrackBarSpeechEndFilename_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSpeechEndFilename.Scroll
        ' The new timeout is stored in speechEndTimeMSFilename, separate from the caption timeout
        ' in speechEndTimeMS.
        speechEndTimeMSFilename = Me.TrackBarSpeechEndFilename.Value
        ToolTip1.SetToolTip(Me.TrackBarSpeechEndFilename, "A period of " & TrackBarSpeechEndFilename.Value / 1000 & "s silence will indicate to ST that you have finished using speech to enter a filename.")
    End Sub

    Private Sub TrackBarWaitFilename_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarWaitFilename.MouseEnter
        ' The text here is built from speechEndTimeMSWaitFilename rather than from the slider
        ' Value, so it shows whatever the last Scroll stored there.
        ToolTip1.SetToolTip(Me.TrackBarWaitFilename, "Wait " & speechEndTimeMSWaitFilename / 1000 & "s for filename. This is how long ST will wait for you to begin speaking a filename.")
    End Sub

    Private Sub TrackBarWaitFilename_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarWaitFilename.MouseHover
        ToolTip1.SetToolTip(Me.TrackBarWaitFilename, "Wait " & speechEndTimeMSWaitFilename / 1000 & "s for filename. This is how long ST will wait for you to begin speaking a filename.")
    End Sub

    Private Sub TrackBarWaitFilename_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarWaitFilename.MouseLeave
        ToolTip1.SetToolTip(Me.TrackBarWaitFilename, "")
    End Sub

    Private Sub TrackBarWaitFilename_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarWaitFilename.Scroll
        ' The wait time is how long the form waits for speech to begin, not the silence that ends
        ' it; it is held in its own field.
        speechEndTimeMSWaitFilename = Me.TrackBarWaitFilename.Value
        ToolTip1.SetToolTip(Me.TrackBarWaitFilename, "Wait " & speechEndTimeMSWaitFilename / 1000 & "s for filename. This is how long ST will wait for you to begin speaking a filename.")
    End Sub

#End Region

#Region " Vista Checkbox-Related Support "

    Private Sub CheckBoxFilenameSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFilenameSearch.CheckedChanged
        ' A checked search box and its text box take the selected colors, and unchecking restores
        ' the saved original colors, so the active search fields stand out.
        If CheckBoxFilenameSearch.Checked = True Then
            FilenameSearchTB.BackColor = selectedTBBackColor
            CheckBoxFilenameSearch.BackColor = selectedCBBackColor
        Else
            FilenameSearchTB.BackColor = origTBBackColor
            CheckBoxFilenameSearch.BackColor = origCBBackColor
        End If

    End Sub

    ''' <summary>
    ''' The coloring rule for caption search matches the one for filename search.
    ''' </summary>
    Private Sub CheckBoxCaptionSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCaptionSearch.CheckedChanged
        If CheckBoxCaptionSearch.Checked = True Then
            CaptionSearchTB.BackColor = selectedTBBackColor
            CheckBoxCaptionSearch.BackColor = selectedCBBackColor
        Else
            CaptionSearchTB.BackColor = origTBBackColor
            CheckBoxCaptionSearch.BackColor = origCBBackColor
        End If
    End Sub

    Private Sub ButtonSearchAlbumsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchAlbumsRefresh.Click
        RefreshSearchAlbumsList()
    End Sub

    Private Sub ButtonSearchAlbumsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchAlbumsSelectAll.Click
        ' The loop bounds come from Items.Count, so on an empty list the body never runs.
        For x As Integer = 0 To CheckedListBoxSearchAlbums.Items.Count - 1
            CheckedListBoxSearchAlbums.SetItemChecked(x, True)
        Next
    End Sub

    Private Sub ButtonSearchAlbumsSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchAlbumsSelectNone.Click
        For x As Integer = 0 To CheckedListBoxSearchAlbums.Items.Count - 1
            CheckedListBoxSearchAlbums.SetItemChecked(x, False)
        Next

    End Sub

    Private Sub ButtonBrowseForSearchFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseForSearchFolder.Click
        ' Only an OK result copies the path; cancelling leaves TextBoxSearchFolder as it was.
        selectSearchFolderBrowser.Description = "Please selected the folder to start searching from:"
        If selectSearchFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxSearchFolder.Text = selectSearchFolderBrowser.SelectedPath
        End If
    End Sub

    Private Sub ButtonStartSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartSearch.Click
        StartSearch()
    End Sub

    Private Sub ButtonRefreshAlbumList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefreshAlbumList.Click
        'for each album, if it's a real album (not the temp album and it's loaded, add it to the list)
        ComboBoxAlbumsList.Items.Clear()

        ' The combo box was just cleared, so repeated refreshes never list a title twice, and
        ' albums closed since the last refresh drop out.
        For Each curAlbum As Album In Albums
            If (curAlbum.Title <> "" And curAlbum.Loaded = True) Then
                ComboBoxAlbumsList.Items.Add(curAlbum.Title)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Click is raised after the box toggles, so Checked already holds the new state: checking
    ''' starts caption entry through DoCaption, and unchecking returns to command mode.
    ''' </summary>
    Private Sub CheckBoxCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCaption.Click
        If CheckBoxCaption.Checked = True Then
            DoCaption()
        Else
            switchToCommandMode()
        End If

    End Sub

    ''' <summary>
    ''' This uses the same toggle pattern as the caption box, entering filename entry through
    ''' DoRenameFile.
    ''' </summary>
    Private Sub CheckBoxFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFilename.Click
        If CheckBoxFilename.Checked = True Then
            DoRenameFile()
        Else
            switchToCommandMode()
        End If

    End Sub

    ''' <summary>
    ''' Checking starts filename-search entry; the CheckedChanged handler above recolors the same
    ''' controls independently of this.
    ''' </summary>
    Private Sub CheckBoxFilenameSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFilenameSearch.Click
        If CheckBoxFilenameSearch.Checked = True Then
            DoFilenameSearch()
        Else
            switchToCommandMode()
        End If

    End Sub

    ''' <summary>
    ''' Checking starts caption-search entry, and unchecking returns to command mode.
    ''' </summary>
    Private Sub CheckBoxCaptionSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCaptionSearch.Click
        If CheckBoxCaptionSearch.Checked = True Then
            DoCaptionSearch()
        Else
            switchToCommandMode()
        End If
    End Sub

#End Region

#Region " TreeView-Related Support "

    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown


        ' This is reset on every mouse button, so a left click clears any node remembered from an
        ' earlier right click.
        rightClickNode = Nothing

        ' make sure what is clicked is not nothing
        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' GetNodeAt returns Nothing when the point is over empty space.
            rightClickNode = TreeView1.GetNodeAt(e.X, e.Y)

            If (Not rightClickNode Is Nothing) Then
                ' Only album-level nodes are kept, so after a right click rightClickNode is either
                ' Nothing or an album node.
                If (rightClickNode.Level <> AlbumTreeNodeLevel) Then
                    rightClickNode = Nothing
                End If
            End If
        End If
    End Sub

#End Region

#Region " Wild-Card Operation Radio Button Handling "
    ''' <summary>
    ''' Switching from one radio button to another raises CheckedChanged on both, so
    ''' updateAutoChange can run twice for one change; all three buttons share it.
    ''' </summary>
    Private Sub RadioButtonAutoChangeFilename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAutoChangeFilename.CheckedChanged
        updateAutoChange()
    End Sub

    Private Sub RadioButtonAutoChangeCaption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAutoChangeCaption.CheckedChanged
        updateAutoChange()
    End Sub

    Private Sub RadioButtonAutoChangeNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAutoChangeNone.CheckedChanged
        updateAutoChange()
    End Sub
#End Region

#Region " Top-level Menu item handlers "
    Private Sub NewAlbumToolStripMenuItemNewAlbum1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewAlbumToolStripMenuItemNewAlbum1.Click
        ' The input box is modal and owned by this form; its result is read from returnCode and
        ' myInput, not from ShowDialog's return value.
        Dim dlg As New frmInputBox
        dlg.Owner = Me
        dlg.promptText = "Please enter a name for your new album:"
        dlg.title = "New Album Name"

        dlg.ShowDialog(Me)

        If (dlg.returnCode = DialogResult.OK) Then

            Dim albumName As String = dlg.myInput

            ' Each check aborts with its own message: an empty name, a name that fails
            ' IsFilenameValid, or one longer than maxAlbumNameLen.
            If (albumName = "") Then
                updateStatusProblem("No new album name entered, aborting import!", RESET_SECS_ERR)
                Return
            Else
                If (IsFilenameValid(albumName) = False) Then

                    reportProblem("""" & albumName & """ cannot be used as an album name because some character used in it are not valid for filenames.")
                    Return
                End If

                If (albumName.Length > maxAlbumNameLen) Then
                    reportProblem("""" & albumName & """ cannot be used as an album name because it is too long (max = " & maxAlbumNameLen & ")")
                    Return
                End If

                ' An empty Title from GetAlbum is taken to mean that no album has this name, so an
                ' existing name falls through without creating a duplicate.
                If (GetAlbum(albumName).Title = "") Then

                    AddAlbum(albumName)
                    AddAlbumNodeToTreeIfNotExist(albumName)


                    ' The node is looked up by albumName as its key under the RootTreeNodeText
                    ' node, so the preceding call must have added it with that key.
                    TreeView1.Nodes(RootTreeNodeText).Nodes(albumName).EnsureVisible()

                    ' Setting Loaded is what lets the album appear in ButtonRefreshAlbumList's
                    ' list and be written by Save All.
                    GetAlbum(albumName).Loaded = True
                End If
            End If

        End If
    End Sub

    Private Sub RenameAlbumToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameAlbumToolStripMenuItem1.Click
        RenameCurrentAlbum()
    End Sub

    Private Sub CloseAlbumToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAlbumToolStripMenuItem2.Click
        closeCurrentAlbum()
    End Sub

    Private Sub RemoveAlbumToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveAlbumToolStripMenuItem1.Click
        RemoveCurrentAlbum()
    End Sub

    Private Sub SaveAllAlbumsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllAlbumsToolStripMenuItem.Click
        ' The busy cursor is restored on both exit paths below.
        switchCursorToBusy()

        Dim problemMsg As String = ""

        ' The item being edited is saved first; if that fails, nothing else is saved.
        If (saveCurrentItem(problemMsg) = False) Then
            reportProblem(problemMsg)
            restoreCursor()
            Exit Sub
        End If

        ' The counter covers the album list, each album's item list, renames and info updates, and
        ' a failure in one does not stop the others.
        Dim errors As Long = 0

        problemMsg = ""
        updateStatus("Saving albums...", INF_SECS)

        If (saveAlbums(problemMsg) = False) Then
            reportProblem(problemMsg)
            errors += 1
        Else
            updateStatusProblem("Album list saved successfully.", RESET_SECS_ERR)
        End If

        ' Only loaded albums are written. For each one the item list is saved first, then each
        ' photo is renamed if needed and its info saved if needed.
        For Each curAlbum As Album In Albums
            If (curAlbum.Loaded = True) Then
                updateStatus("Saving album items from " & curAlbum.Title & "...", INF_SECS)

                problemMsg = ""
                If (saveAlbumItems(curAlbum.Title, problemMsg) = False) Then
                    reportProblem(problemMsg)
                    errors += 1
                Else
                    updateStatusProblem("Items saved succesfully for album " & curAlbum.Title, RESET_SECS_ERR)
                End If

                For Each curItem As AlbumItemPhoto In curAlbum.AlbumItems
                    ' A used-up trial saves no more renames or captions, as saveCurrentItem refuses them.
                    If licFrm.LFile1.IsDemo AndAlso licFrm.photoUpdatesLeft <= 0 Then Exit For
                    ' The rename runs before the info update for each photo, and each step reports
                    ' and counts its own failure.
                    If (curItem.NeedsRename()) Then
                        problemMsg = ""
                        If (curItem.doRenameFile(problemMsg) = False) Then
                            reportProblem(problemMsg)
                            errors += 1
                        End If
                    End If


                    If (curItem.NeedsInfoUpdate()) Then
                        problemMsg = ""
                        If (curItem.saveInfo(problemMsg) = False) Then
                            reportProblem(problemMsg)
                            errors += 1
                        End If
                    End If
                Next
            End If
        Next

        ' For example, one album-list failure plus two rename failures gives "Warning: 3 errors
        ' occured during save!".
        If (errors > 0) Then
            updateStatusProblem("Warning: " & errors & " errors occured during save!", RESET_SECS_ERR)
        Else
            updateStatusProblem("Albums saved successfully.", RESET_SECS_ERR)
        End If

        restoreCursor()
    End Sub

    Private Sub FilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilesToolStripMenuItem.Click
        ImportFiles()
    End Sub

    Private Sub FolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderToolStripMenuItem.Click
        ImportFromFolder()
    End Sub

    Private Sub SortByDateModifiedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortByDateModifiedToolStripMenuItem.Click
        SortDateModified()
    End Sub

    Private Sub SortByFileNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortByFileNameToolStripMenuItem.Click
        SortFilename()
    End Sub

    Private Sub SortByOriginalDateAndTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortByOriginalDateAndTimeToolStripMenuItem.Click
        SortOrigDateTime()
    End Sub

    Private Sub ReverseOrderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseOrderToolStripMenuItem.Click
        ReverseOrder()
    End Sub

    Private Sub ToolStripButtonFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFirst.Click
        MoveToFirstItem()
    End Sub

    Private Sub ToolStripButtonPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrevious.Click
        MoveToPreviousItem()
    End Sub

    Private Sub ToolStripButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNext.Click
        MoveToNextItem()
    End Sub

    Private Sub ToolStripButtonLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLast.Click
        MoveToLastItem()
    End Sub

    Private Sub ThumbnailListView1_SelectedItemsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThumbnailListView1.SelectedItemsChanged

        Dim errorStr As String = ""

        ' Leaving the current photo saves it first. On failure the tree selection is not moved, so
        ' the form stays on the photo whose changes were not saved.
        If (saveCurrentItem(errorStr) = False) Then
            reportProblem(errorStr)
            Exit Sub
        End If

        ' With no selection or a multi-selection the tree is not moved, though the save above has
        ' already run.
        If (ThumbnailListView1.SelectedIndices.Length <> 1) Then
            Exit Sub
        End If

        Dim thumbnailItem As ThumbnailListItem = ThumbnailListView1.SelectedItems(0)

        ' The thumbnail's Tag identifies the item, and the tree selection follows it.
        moveTreeSelectionTo(thumbnailItem.Tag)
    End Sub
#End Region

    Private Sub ToolStripButtonPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPreferences.Click
        Dim frm As New Preferences()
        frm.Owner = Me

        ' Preferences is modal; the form is inactive while it is open and goes back to command
        ' mode once it closes.
        switchToInactiveMode()

        frm.ShowDialog()

        switchToCommandMode()
    End Sub

    'tries to convert toReplace to replaceWith
    Public Function AutoCorrect(ByVal inStr As String) As String

        ' Entries are applied in AutoCorrList order, each to the result of the one before, so a
        ' later entry can change text an earlier one produced. With no active entries the input
        ' comes back unchanged.
        Dim outStr As String = inStr
        For Each entryO As Object In AutoCorrList
            ' Each list element must convert to AutoCorrListItem; the implicit conversion throws
            ' for anything else.
            Dim entry As AutoCorrListItem = entryO
            ' Active is typed Object, so this compares a boxed Boolean.
            If (entry.Active = True) Then
                outStr = CReplace(outStr, entry.ToReplace, entry.ReplaceWith, 1)
            End If
        Next

        ' The status message is posted on every call, even when nothing was replaced.
        updateStatusProblem("Auto Correct Complete.", RESET_SECS_ERR)

        Return outStr


    End Function

    'presents a msg box for each change that will be made. Additionally, enabled/disables items as it goes.
    'inStr is the string to improve.
    'returns an improved string
    Public Function AutoCorrectGuided(ByVal inStr As String) As String

        ' Starting from the input means a cancelled dialog returns the text unchanged.
        Dim outStr As String = inStr

        ' The dialog's default instance is reused: inStr is set before it opens and outStr is read
        ' only on OK.
        frmAutoCorrect.Owner = Me
        frmAutoCorrect.inStr = inStr
        frmAutoCorrect.ShowDialog(Me)
        If frmAutoCorrect.returnCode = DialogResult.OK Then
            outStr = frmAutoCorrect.outStr
        End If

        Return outStr
    End Function

    Private Sub ButtonACC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonACC.Click
        AutoCorrCaption()
    End Sub

    Private Sub ButtonACFN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonACFN.Click
        AutoCorrFilename()

    End Sub

    Private Sub AutoCorrCaption()
        ' The result is written back to the same box, so a cancel leaves the caption as it was.
        CaptionTB.Text = AutoCorrectGuided(CaptionTB.Text)

    End Sub

    Private Sub AutoCorrFilename()
        ' This works the same way for the filename box; only the target text box differs.
        FilenameTB.Text = AutoCorrectGuided(FilenameTB.Text)
    End Sub

    Private Sub ButtonACFNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonACFNSearch.Click
        AutoCorrFilenameSearch()
    End Sub

    Private Sub ButtonACCSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonACCSearch.Click
        AutoCorrCaptionSearch()
    End Sub

    Private Sub AutoCorrCaptionSearch()
        ' The caption search box is corrected in place through the same guided dialog.
        CaptionSearchTB.Text = AutoCorrectGuided(CaptionSearchTB.Text)
    End Sub

    Private Sub AutoCorrFilenameSearch()
        ' The filename search box is corrected in place through the same guided dialog.
        FilenameSearchTB.Text = AutoCorrectGuided(FilenameSearchTB.Text)
    End Sub

    Private Sub ToolStripButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEdit.Click
        EditCurrentItem()
    End Sub

    Private Sub EditCurrentItem()
        ' Only one edit window may be open at a time; while myFrmEdit is visible, further requests
        ' do nothing.
        If (myFrmEdit IsNot Nothing AndAlso myFrmEdit.Visible = True) Then Exit Sub
        If (currentItem IsNot Nothing) Then
            Dim errorMsg As String = ""
            ' The current photo is saved before editing, so the edit window starts from what is on
            ' disk.
            If (saveCurrentItem(errorMsg) = False) Then
                reportProblem(errorMsg)
                Exit Sub
            End If

            switchToCommandMode()

            ' Show keeps the editor modeless, so the Visible check above is what stops a second
            ' editor from opening.
            myFrmEdit = New SpeechTags.frmEdit()
            myFrmEdit.Owner = Me

            myFrmEdit.Show(Me)
        End If
    End Sub

    Private Sub ToolStripButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrint.Click
        QuickPrint()
    End Sub

    Private Sub QuickPrint()
        If (currentItem IsNot Nothing) Then
            ' Printing happens only when the print dialog returns OK; nothing happens when no item
            ' is current.
            If (PrintDialog1.ShowDialog(Me) = DialogResult.OK) Then

                'To initiate the print loop, programmer should call document's Print method
                Try

                    ' The printer comes from the dialog. The image is placed tightly, rotated to
                    ' suit the page, and only shrunk, never enlarged, so a small photo prints at
                    ' its own size.
                    ImagePrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                    ImagePrintDocument1.PlacementMode = Aurigma.GraphicsMill.WinControls.PlacementMode.ImageTight
                    ImagePrintDocument1.DocumentName = currentItem.FileName
                    ImagePrintDocument1.PrintOptions.ImageAutoRotate = True
                    ImagePrintDocument1.PrintOptions.ImageFitMode = Aurigma.GraphicsMill.WinControls.ImageFitMode.ShrinkOnly

                    Dim bmp As New Aurigma.GraphicsMill.Bitmap

                    ' Only the first frame of the file at FilePath is loaded and printed, and any
                    ' exception from reading or printing is reported through reportProblem.
                    With New Aurigma.GraphicsMill.Codecs.JpegReader(currentItem.FilePath)
                        Dim curFrame As Aurigma.GraphicsMill.Codecs.Frame = .LoadFrame(0)
                        curFrame.GetBitmap(bmp)
                        ImagePrintDocument1.Source = bmp
                        ImagePrintDocument1.Print()
                        curFrame.Dispose()
                        bmp.Dispose()
                        .Dispose()
                    End With
                Catch exc As Exception
                    reportProblem("Problem printing: " + exc.Message.ToString())
                End Try
            End If
        End If
    End Sub

#Region " Top-level Menu item handlers "



    Private Sub NextAlbumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextAlbumToolStripMenuItem.Click
        MoveToNextAlbum()
    End Sub

    Private Sub PreviousAlbumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousAlbumToolStripMenuItem.Click
        MoveToPreviousAlbum()
    End Sub

    Private Sub FirstAlbumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstAlbumToolStripMenuItem.Click
        MoveToFirstAlbum()
    End Sub

    Private Sub LastAlbumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastAlbumToolStripMenuItem.Click
        MoveToLastAlbum()
    End Sub

    Private Sub NextDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextDateToolStripMenuItem.Click
        MoveToNextDate()
    End Sub

    Private Sub PreviousDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousDateToolStripMenuItem.Click
        MoveToPreviousDate()
    End Sub

    Private Sub FirstDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstDateToolStripMenuItem.Click
        MoveToFirstDate()
    End Sub

    Private Sub LastDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastDateToolStripMenuItem.Click
        MoveToLastDate()
    End Sub

    Private Sub ToolStripButtonAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAbout.Click
        switchToInactiveMode()
        frmAbout.ShowDialog(Me)
        switchToCommandMode()
    End Sub

    Private Sub SpeechTrainingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeechTrainingToolStripMenuItem.Click
        DoSpeechTraining()
    End Sub

    Private Sub DoSpeechTraining()

        ' The path is checked before starting control.exe, and it is passed in quotes so a path
        ' with spaces arrives as one argument.
        If (File.Exists(SAPI_CPL_PATH) = True) Then
            Try
                Process.Start("control.exe", """" + SAPI_CPL_PATH + """")
            Catch e As Exception
                reportProblem("Unable to launch Speech Control Panel: " + e.Message.ToString())
            End Try
        Else
            ' With no file at SAPI_CPL_PATH the user is told how to open the speech settings by
            ' hand.
            reportProblem("Unable to locate sapi.cpl ... you may not have installed SAPI to the standard path. Please use the Windows Control Panel to launch Speech Properties (Start -> Settings -> Control Panel -> Sounds, Speech, and Audio Devices -> Speech).")
        End If
    End Sub

#End Region

#Region " again... leave this handled by the nut behind the wheel (i.e. a human being)"

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' For WM_ACTIVATEAPP, WParam is nonzero when the application gains activation and zero
        ' when it loses it; this code treats any value other than 1 as a loss.
        If (m.Msg = WM_ACTIVATEAPP) Then
            Dim active As IntPtr = m.WParam

            If (CInt(active) <> 1) Then
                ' Only when AutoStopListeningOnAppFocusLoss is set and the speech button is
                ' unchecked is the button clicked in code, so its own handler changes the
                ' listening state.
                If (AutoStopListeningOnAppFocusLoss) Then
                    ' looks like you lost focus so turn off Speech Recognition
                    If (Me.ToolStripButtonSpeechEnable.Checked = False) Then
                        Me.ToolStripButtonSpeechEnable.PerformClick()
                        updateStatusProblem("SpeechTags has stopped listening because the application lost focus. Please click ""Start Listening"" to resume.", INF_SECS)
                    End If
                End If
            End If
        End If

        ' The base call is always made, so normal message handling goes on whatever happened
        ' above.
        MyBase.WndProc(m)
    End Sub

#End Region

    Private Sub ToolStripButtonBuyActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonBuyActivate.Click

        ' Nothing happens while licFrm is Nothing.
        If (licFrm IsNot Nothing) Then
            ' A copy counts as activated only if it is neither a demo nor expired; anything else
            ' leads to the confirmation prompt.
            If (licFrm.LFile1.IsDemo = False And licFrm.LFile1.IsExpired = False) Then
                frmMessageBox.Owner = Me
                frmMessageBox.myButtons = MessageBoxButtons.OK
                frmMessageBox.myIcon = MessageBoxIcon.Information
                frmMessageBox.title = "Already Activated"
                frmMessageBox.promptText = "This copy of SpeechTags is already activated!"
                frmMessageBox.ShowDialog(Me)
            Else
                frmMessageBox.Owner = Me
                frmMessageBox.myButtons = MessageBoxButtons.YesNo
                frmMessageBox.myIcon = MessageBoxIcon.Warning
                frmMessageBox.title = "Confirm"
                frmMessageBox.promptText = "If you successfully activate SpeechTags, it will need to restart. Are you sure you want to continue (make sure you've saved any changes you've made to albums or photos)?"
                frmMessageBox.ShowDialog(Me)

                ' The license form is shown modeless, and only after an explicit Yes, because a
                ' successful activation restarts the application.
                If (frmMessageBox.returnCode = DialogResult.Yes) Then
                    licFrm.Show()

                End If
            End If
        End If
    End Sub

End Class

''' <summary>
''' Holds one auto-correct rule. The properties are typed Object but store into String and Boolean
''' fields, so each assignment converts implicitly; for example, setting Active to the string "True"
''' stores True.
''' </summary>
<Serializable()> _
Public Class AutoCorrListItem

    ''' <summary>
    ''' The fields are protected, so derived classes can reach the stored values directly.
    ''' </summary>
    Protected m_ToReplace As String
    Protected m_ReplaceWith As String
    Protected m_Active As Boolean

    Public Property ToReplace() As Object
        Get
            Return m_ToReplace
        End Get
        Set(ByVal value As Object)
            m_ToReplace = value
        End Set
    End Property

    Public Property ReplaceWith() As Object
        Get
            Return m_ReplaceWith
        End Get
        Set(ByVal value As Object)
            m_ReplaceWith = value
        End Set
    End Property
    Public Property Active() As Object
        Get
            Return m_Active
        End Get
        Set(ByVal value As Object)
            m_Active = value
        End Set
    End Property

    ''' <summary>
    ''' The defaults leave a new entry inert: AutoCorrect skips it until Active is set to True.
    ''' </summary>
    Public Sub New()

        ToReplace = ""
        ReplaceWith = ""
        Active = False

    End Sub

    ''' <summary>
    ''' The values go through the properties, so they are stored exactly as passed.
    ''' </summary>
    Public Sub New(ByVal inToReplace As String, ByVal inReplaceWith As String, ByVal inActive As Boolean)
        ToReplace = inToReplace
        ReplaceWith = inReplaceWith
        Active = inActive
    End Sub


End Class
