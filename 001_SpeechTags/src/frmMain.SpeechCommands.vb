' Turns speech recognition results into application actions and moves through the photo tree by
' voice. The Recognition handler screens each result by its rule confidence. It then reads the
' first semantic property and, when that property's name is "Type", sends its value either to the
' edit form or to main-window actions, depending on whether that form is showing. Each navigation
' helper follows one pattern: save the current item through saveCurrentItem, stop with
' reportProblem if that fails, then move TreeView1's selection within a root, album, date group,
' item hierarchy. Each helper calls EnsureVisible on the target node before selecting it.
Imports SpeechLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every phrase the recognition context reports. It filters by confidence, decides
    ''' which window owns the command, and then maps one command string to one action.
    ''' </summary>
    Private Sub RecoContext2_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext2.Recognition

        ' The confidence is shown for every result, including ones rejected below, so the user can
        ' see why a phrase was ignored.
        LabelConf.Text = Result.PhraseInfo.Rule.Confidence
        ' A result below speechMinConfidence turns the label yellow and returns before any command
        ' runs. An accepted result restores the original colour, so the yellow only marks the
        ' latest rejected phrase.
        If Result.PhraseInfo.Rule.Confidence < speechMinConfidence Then
            LabelConf.BackColor = Color.Yellow
            Exit Sub
        Else
            LabelConf.BackColor = origLabelConfBackColor
        End If

        ' editActive is True only when the edit form exists and is visible. A form that was never
        ' created, or is hidden, leaves commands to the main window.
        Dim editActive As Boolean = False
        ' The Nothing check comes first because reading Visible on a form reference that is
        ' Nothing would throw.
        If Not myFrmEdit Is Nothing Then
            If myFrmEdit.Visible Then
                editActive = True
            End If
        End If

        ' Only the property at index 0 is examined. A result whose first property has any name
        ' other than "Type" matches no case and does nothing.
        Select Case Result.PhraseInfo.Properties.Item(0).Name
            Case "Type"
                ' While the edit form is visible, only the CMDEDIT values below are matched, so
                ' main-window commands such as CMDNEXT are ignored. In the other branch, the
                ' CMDEDIT values match no case.
                If editActive Then
                    Select Case Result.PhraseInfo.Properties.Item(0).Value
                        Case "CMDEDITDONE" 'Edit Image Done
                            'frmEdit Done
                            If myFrmEdit.Save() Then
                                myFrmEdit.Close()
                            End If
                        Case "CMDEDITCANCEL"
                            'frmEdit Cancel
                            myFrmEdit.NoSaveClose()
                        Case "CMDEDITRESETPIC"
                            'Edit Image Reset
                            'frmEdit reset
                            myFrmEdit.ResetPicture()
                        Case "CMDEDITROTLEFT"
                            'Edit Image Rotate Left
                            myFrmEdit.RotateLeft()
                        Case "CMDEDITROTRIGHT"
                            'Edit Image Rotate Right
                            myFrmEdit.RotateRight()
                        Case "CMDEDITFLIPH"
                            'Edit Image Flip Horizontally
                            myFrmEdit.FlipHorizontally()
                        Case "CMDEDITFLIPV"
                            'Edit Image Flip Vertically
                            myFrmEdit.FlipVertically()
                        Case "CMDEDITINCBRI"
                            'Edit Image Brighter
                            myFrmEdit.IncreaseBrightness()
                        Case "CMDEDITDECBRI"
                            'Edit Image Darker
                            myFrmEdit.DecreaseBrightness()
                        Case "CMDEDITAUTOBRI"
                            'Edit Image Auto Brightness
                            myFrmEdit.AutoBrightness()
                        Case "CMDEDITINCCON"
                            'Edit Image More Contrast
                            myFrmEdit.HigherContrast()
                        Case "CMDEDITDECCON"
                            'Edit Image Less Contrast
                            myFrmEdit.LowerContrast()
                        Case "CMDEDITAUTOCON"
                            'Edit Image Auto Contrast
                            myFrmEdit.AutoContrast()
                    End Select
                Else
                    Select Case Result.PhraseInfo.Properties.Item(0).Value
                        ' DoCaption runs when the annotation panel is visible, and DoCaptionSearch
                        ' when the search panel is. Because AnnotationPanel is tested first, it
                        ' wins if both are visible, and nothing happens if neither is.
                        Case "CMDREDO"
                            ' Get focus in caption textboxand switch to append mode (done in DoCaption) 

                            If AnnotationPanel.Visible Then
                                DoCaption()
                            ElseIf SearchPanel.Visible Then
                                DoCaptionSearch()
                            End If
                        Case "CMDEDIT"
                            ' Opens the edit form for the current item. Later phrases are then
                            ' routed to the editActive branch for as long as that form stays
                            ' visible.
                            EditCurrentItem()
                        Case "CMDREMOVE"
                            Call RemoveItem()
                        Case "CMDNEXT"
                            ' Each item move below saves the current item before changing the
                            ' selection, so a failed save leaves the selection where it was.
                            MoveToNextItem()
                        Case "CMDDEL"
                        Case "CMDPREV"
                            MoveToPreviousItem()
                        Case "CMDFIRST"
                            MoveToFirstItem()
                        Case "CMDLAST"
                            MoveToLastItem()
                        Case "CMDSAVE"
                        Case "CMDRENAME"
                            ' The same phrase means different things per view: it renames the file
                            ' in annotation view and starts a filename search in search view.
                            If AnnotationPanel.Visible Then
                                DoRenameFile()
                            ElseIf SearchPanel.Visible Then
                                DoFilenameSearch()
                            End If
                        Case "CMDRESETCAPTION"
                            ' The reset and modify commands act only in annotation view. Spoken
                            ' while the search panel is showing, they do nothing.
                            If AnnotationPanel.Visible Then
                                ResetCaption()
                            End If
                        Case "CMDRESETFILENAME"
                            If AnnotationPanel.Visible Then
                                ResetFilename()
                            End If
                        Case "CMDMODIFYCAPTION"
                            If AnnotationPanel.Visible Then
                                ModifyCaption()
                            End If
                        Case "CMDMODIFYFILENAME"
                            If AnnotationPanel.Visible Then
                                ModifyFilename()
                            End If
                        Case "CMDSORTDATEMODIFIED"
                            ' The sort drop-down is closed first if it is open, so choosing a sort
                            ' by voice leaves the menu closed, just as clicking its item would.
                            If ToolStripDropDownButtonSortPhotos.DropDown.Visible Then
                                ToolStripDropDownButtonSortPhotos.HideDropDown()
                            End If

                            SortDateModified()
                        Case "CMDSORTORIGDATETIME"
                            If ToolStripDropDownButtonSortPhotos.DropDown.Visible Then
                                ToolStripDropDownButtonSortPhotos.HideDropDown()
                            End If

                            SortOrigDateTime()
                        Case "CMDSORTFILENAME"
                            If ToolStripDropDownButtonSortPhotos.DropDown.Visible Then
                                ToolStripDropDownButtonSortPhotos.HideDropDown()
                            End If
                            SortFilename()

                        Case "CMDREVERSEORDER"
                            If ToolStripDropDownButtonSortPhotos.DropDown.Visible Then
                                ToolStripDropDownButtonSortPhotos.HideDropDown()
                            End If
                            ReverseOrder()
                        Case "CMDANNOTATIONVIEW"
                            ' The view switches run whatever panel is currently visible, unlike
                            ' most other commands, which check the panel first.
                            switchToAnnotation()
                        Case "CMDSEARCHVIEW"
                            switchToSearch()
                        Case "CMDSEARCHSTART"
                            If SearchPanel.Visible Then
                                ' A search starts only when the search panel is visible, so the
                                ' search fields it reads are the ones on screen.
                                StartSearch()
                            End If
                        Case "CMDSEARCHCLEARFILENAME"
                            If SearchPanel.Visible Then
                                ' The search text boxes are cleared only in search view. Spoken in
                                ' annotation view, these phrases are ignored.
                                FilenameSearchTB.Text = ""
                            End If
                        Case "CMDSEARCHCLEARCAPTION"
                            If SearchPanel.Visible Then
                                CaptionSearchTB.Text = ""
                            End If
                        Case "CMDALBUMNEW"
                            ' The album menu is hidden before the action runs. New album and
                            ' save-all go through PerformClick, so the same Click handlers as a
                            ' mouse selection do the work.
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            NewAlbumToolStripMenuItemNewAlbum1.PerformClick()
                        Case "CMDALBUMSAVEALL"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            SaveAllAlbumsToolStripMenuItem.PerformClick()
                        Case "CMDALBUMRENAME"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            ' Rename, remove and close act on the current album through their own
                            ' methods rather than through a menu item click.
                            RenameCurrentAlbum()
                        Case "CMDALBUMREMOVE"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            RemoveCurrentAlbum()
                        Case "CMDALBUMCLOSE"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            closeCurrentAlbum()
                        ' Each CMDMENU phrase toggles its drop-down: the first time opens it and
                        ' saying it again closes it. This lets the user open a menu by voice, then
                        ' pick an item, whose case hides the menu again.
                        Case "CMDMENUALBUM" 'Open Album Menu
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            Else
                                ToolStripDropDownButtonAlbumMenu.ShowDropDown()
                            End If

                        Case "CMDMENUIMPORT"
                            If ToolStripDropDownButtonImport.DropDown.Visible Then
                                ToolStripDropDownButtonImport.HideDropDown()
                            Else
                                ToolStripDropDownButtonImport.ShowDropDown()
                            End If
                        Case "CMDMENUSORTPHOTOS"
                            If ToolStripDropDownButtonSortPhotos.DropDown.Visible Then
                                ToolStripDropDownButtonSortPhotos.HideDropDown()
                            Else
                                ToolStripDropDownButtonSortPhotos.ShowDropDown()
                            End If

                        ' Both import commands close the import drop-down before opening their own
                        ' import flow.
                        Case "CMDIMPORTFILES"
                            If ToolStripDropDownButtonImport.DropDown.Visible Then
                                ToolStripDropDownButtonImport.HideDropDown()
                            End If
                            ImportFiles()
                        Case "CMDIMPORTFOLDER"
                            If ToolStripDropDownButtonImport.DropDown.Visible Then
                                ToolStripDropDownButtonImport.HideDropDown()
                            End If
                            ImportFromFolder()
                        Case "CMDEXIT"
                            ' The application exits only when appExitConfirmation returns True.
                            ' Otherwise the phrase has no effect.
                            If appExitConfirmation() Then
                                appExit()
                            End If
                        Case "CMDAUTOCORRFN"
                            ' The auto-correct commands apply the same panel precedence as
                            ' CMDREDO: the annotation panel is tested first, then the search
                            ' panel, and nothing happens when neither is visible.
                            If AnnotationPanel.Visible Then
                                AutoCorrFilename()
                            ElseIf SearchPanel.Visible Then
                                AutoCorrFilenameSearch()
                            End If

                        Case "CMDAUTOCORRCAP"
                            If AnnotationPanel.Visible Then
                                AutoCorrCaption()
                            ElseIf SearchPanel.Visible Then
                                AutoCorrCaptionSearch()
                            End If
                        Case "CMDQUICKPRINT"
                            ' Quick print runs with no view check and no menu to close.
                            QuickPrint()
                        Case "CMDALBUMNEXT"
                            ' The album and date navigation commands all close the album drop-down
                            ' first, because they are also offered as items of that menu.
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToNextAlbum()
                        Case "CMDALBUMPREVIOUS"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToPreviousAlbum()
                        Case "CMDALBUMFIRST"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToFirstAlbum()
                        Case "CMDALBUMLAST"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToLastAlbum()
                        ' The date moves use the same close-then-act pattern as the album moves;
                        ' their tree handling lives in their own methods.
                        Case "CMDDATENEXT"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToNextDate()
                        Case "CMDDATEPREVIOUS"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToPreviousDate()
                        Case "CMDDATEFIRST"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToFirstDate()
                        Case "CMDDATELAST"
                            If ToolStripDropDownButtonAlbumMenu.DropDown.Visible Then
                                ToolStripDropDownButtonAlbumMenu.HideDropDown()
                            End If
                            MoveToLastDate()
                        Case "CMDLISTENSTOP"
                            ' PerformClick runs only while the speech enable button is unchecked.
                            ' When it is already checked, this phrase does nothing.
                            If Not ToolStripButtonSpeechEnable.Checked Then
                                ToolStripButtonSpeechEnable.PerformClick()
                            End If
                        Case "CMDADDDELWORDS"
                            ' These toolbar commands go through PerformClick, so voice and mouse
                            ' share one Click handler and one set of side effects.
                            ToolStripButtonAddDeleteWords.PerformClick()
                        Case "CMDPREF"
                            ToolStripButtonPreferences.PerformClick()
                        Case "CMDABOUT"
                            ToolStripButtonAbout.PerformClick()
                        Case "CMDMENUTOOLS"
                            ' The tools menu toggles like the other CMDMENU commands.
                            If ToolStripDropDownButtonTools.DropDown.Visible Then
                                ToolStripDropDownButtonTools.HideDropDown()
                            Else
                                ToolStripDropDownButtonTools.ShowDropDown()
                            End If
                        Case "CMDSPEECHTRAINING"
                            ' Speech training first hides the tools menu, which offers it as an
                            ' item.
                            If ToolStripDropDownButtonTools.DropDown.Visible Then
                                ToolStripDropDownButtonTools.HideDropDown()
                            End If
                            DoSpeechTraining()
                        Case "CMDSEARCHALBUMS"
                            ' This phrase toggles the album-search checkbox. Setting Checked
                            ' raises CheckedChanged only when the value actually changes.
                            If Not CheckBoxSearchAlbums.Checked Then
                                CheckBoxSearchAlbums.Checked = True
                            Else
                                CheckBoxSearchAlbums.Checked = False
                            End If
                        Case "CMDSEARCHALBUMSNO"
                            ' The NO variant only ever clears the checkbox. Saying it while the
                            ' box is unchecked changes nothing.
                            If CheckBoxSearchAlbums.Checked Then
                                CheckBoxSearchAlbums.Checked = False
                            End If
                        Case "CMDSEARCHALBUMSALL"
                            ' Select all, select none and refresh are forwarded to their buttons,
                            ' so their Click handlers do the work.
                            ButtonSearchAlbumsSelectAll.PerformClick()
                        Case "CMDSEARCHALBUMSNONE"
                            ButtonSearchAlbumsSelectNone.PerformClick()
                        Case "CMDSEARCHALBUMSREFRESH"
                            ButtonSearchAlbumsRefresh.PerformClick()
                        Case "CMDSEARCHFOLDER"
                            ' The folder-search phrase toggles its checkbox the same way as
                            ' CMDSEARCHALBUMS, and the NO variant below only clears it.
                            If CheckBoxSearchFolder.Checked Then
                                CheckBoxSearchFolder.Checked = False
                            Else
                                CheckBoxSearchFolder.Checked = True
                            End If
                        Case "CMDSEARCHFOLDERNO"
                            If CheckBoxSearchFolder.Checked Then
                                CheckBoxSearchFolder.Checked = False
                            End If
                        Case "CMDBUYACTIVATE"
                            ' Forwarded to the toolbar button through PerformClick, like the other
                            ' button commands.
                            ToolStripButtonBuyActivate.PerformClick()

                    End Select 'Select Case Result.PhraseInfo.Properties.Item(0).Value
                End If  'If editActive Then
        End Select 'Select Case Result.PhraseInfo.Properties.Item(0).Name

    End Sub

    ''' <summary>
    ''' Advances to the next photo item. Starting from an album, a date group or the root, it
    ''' instead selects the first item below that node.
    ''' </summary>
    Private Sub MoveToNextItem()
        Dim errorMsg As String = ""
        ' The current item is saved before moving. On failure the error text filled in by
        ' saveCurrentItem is reported and the selection does not change.
        If Not saveCurrentItem(errorMsg) Then
            reportProblem(errorMsg)
            Exit Sub
        End If

        'Should switch to next item in tree
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Levels are compared with the named constants. Under this code's navigation, an item
        ' node's Parent is its date group, the next Parent up is the album, and the root holds the
        ' albums.
        Select Case TreeView1.SelectedNode.Level
            Case AlbumItemTreeNodeLevel
                ' For example, in a date group of 3 items with index 1 selected, 1 < 2, so index 2
                ' is selected. At index 2 the test 2 < 2 fails and the code falls to the next date
                ' group.
                If TreeView1.SelectedNode.Index < TreeView1.SelectedNode.Parent.Nodes.Count - 1 Then
                    TreeView1.SelectedNode.NextNode.EnsureVisible()
                    TreeView1.SelectedNode = TreeView1.SelectedNode.NextNode
                Else
                    ' The next item is looked for only in the next date group of the same album.
                    ' Reaching the album's last group, or a next group with no items, reports
                    ' "Already at last item." instead of crossing into another album.
                    If TreeView1.SelectedNode.Parent.Index < TreeView1.SelectedNode.Parent.Parent.Nodes.Count - 1 Then
                        If TreeView1.SelectedNode.Parent.NextNode.Nodes.Count > 0 Then
                            TreeView1.SelectedNode.Parent.NextNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.NextNode.FirstNode
                        Else
                            updateStatusProblem("Already at last item.", RESET_SECS_ERR)

                        End If
                    Else
                        updateStatusProblem("Already at last item.", RESET_SECS_ERR)
                    End If
                End If

            ' From an album node, selects the first item of its first date group, but only if both
            ' levels have children.
            Case AlbumTreeNodeLevel 'album or trip level
                'go to the first day in the album/trip
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.FirstNode.Nodes.Count > 0 Then
                        TreeView1.SelectedNode.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.FirstNode.FirstNode
                    End If
                End If
            ' From a date group, selects its first item. An empty group leaves the selection
            ' unchanged without a message.
            Case GroupDateTreeNodeLevel 'day level
                'Go to the first phototnode of the day
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    TreeView1.SelectedNode.FirstNode.EnsureVisible()
                    TreeView1.SelectedNode = TreeView1.SelectedNode.FirstNode
                End If
            ' Any other level, such as the root node found by RootTreeNodeText, jumps to the first
            ' item of the first date group of the first album. Each step checks for children
            ' first, so an empty tree does nothing.
            Case Else
                'go to the first photonode of the first album
                If TreeView1.Nodes(RootTreeNodeText).Nodes.Count > 0 Then
                    If TreeView1.Nodes(RootTreeNodeText).FirstNode.Nodes.Count > 0 Then
                        If TreeView1.Nodes(RootTreeNodeText).FirstNode.FirstNode.Nodes.Count > 0 Then
                            TreeView1.Nodes(RootTreeNodeText).FirstNode.FirstNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).FirstNode.FirstNode.FirstNode
                        End If
                    End If
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Steps back one photo item. Unlike MoveToNextItem, only item-level selections are handled; at
    ''' any other level the method saves and then does nothing.
    ''' </summary>
    Private Sub MoveToPreviousItem()
        Dim errorMsg As String = ""
        If Not saveCurrentItem(errorMsg) Then
            reportProblem(errorMsg)
            Exit Sub
        End If

        'Should switch to previous item in tree

        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Select Case TreeView1.SelectedNode.Level
            Case AlbumItemTreeNodeLevel
                ' For example, with index 2 selected, PrevNode at index 1 becomes selected. At
                ' index 0 the code looks to the previous date group instead.
                If TreeView1.SelectedNode.Index > 0 Then
                    TreeView1.SelectedNode.PrevNode.EnsureVisible()
                    TreeView1.SelectedNode = TreeView1.SelectedNode.PrevNode
                Else
                    ' Moves to the last item of the previous date group in the same album. At the
                    ' album's first group, or when the previous group is empty, it shows "Already
                    ' at first item." without leaving the album.
                    If TreeView1.SelectedNode.Parent.Index > 0 Then
                        If TreeView1.SelectedNode.Parent.PrevNode.Nodes.Count > 0 Then
                            TreeView1.SelectedNode.Parent.PrevNode.LastNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.PrevNode.LastNode
                        Else
                            updateStatusProblem("Already at first item.", RESET_SECS_ERR)
                        End If
                    Else
                        updateStatusProblem("Already at first item.", RESET_SECS_ERR)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' At item level this goes to the first item of the current album, not of the whole tree. Other
    ''' levels behave like MoveToNextItem's non-item cases.
    ''' </summary>
    Private Sub MoveToFirstItem()
        Dim errorMsg As String = ""
        If Not saveCurrentItem(errorMsg) Then
            reportProblem(errorMsg)
            Exit Sub
        End If
        'Should switch to first item in tree
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Select Case TreeView1.SelectedNode.Level
            Case AlbumItemTreeNodeLevel

                ' Parent.Parent is the current album. Its first date group must have items, or the
                ' selection stays put without any message.
                If TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.Parent.Parent.FirstNode.Nodes.Count > 0 Then
                        TreeView1.SelectedNode.Parent.Parent.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Parent.FirstNode.FirstNode
                    End If
                End If


            Case AlbumTreeNodeLevel 'album or trip level
                'go to the first day in the album/trip
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.FirstNode.Nodes.Count > 0 Then
                        TreeView1.SelectedNode.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.FirstNode.FirstNode
                    End If
                End If
            ' From a date group, selects its first item. An empty group is left selected.
            Case GroupDateTreeNodeLevel 'day level
                'Go to the first phototnode of the day
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    TreeView1.SelectedNode.FirstNode.EnsureVisible()
                    TreeView1.SelectedNode = TreeView1.SelectedNode.FirstNode
                End If
            ' Fallback for the root and any other level: the first item of the first date group of
            ' the first album, with each level checked for children.
            Case Else
                'go to the first photonode of the first album
                If TreeView1.Nodes(RootTreeNodeText).Nodes.Count > 0 Then
                    If TreeView1.Nodes(RootTreeNodeText).FirstNode.Nodes.Count > 0 Then
                        If TreeView1.Nodes(RootTreeNodeText).FirstNode.FirstNode.Nodes.Count > 0 Then
                            TreeView1.Nodes(RootTreeNodeText).FirstNode.FirstNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).FirstNode.FirstNode.FirstNode
                        End If
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Mirror of MoveToFirstItem, using LastNode at each step. At item level it reaches the last
    ''' item of the current album's last date group.
    ''' </summary>
    Private Sub MoveToLastItem()
        Dim errorMsg As String = ""
        If Not saveCurrentItem(errorMsg) Then
            reportProblem(errorMsg)
            Exit Sub
        End If
        'Should switch to last item in tree
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Select Case TreeView1.SelectedNode.Level
            Case AlbumItemTreeNodeLevel

                ' If the current album's last date group has no items, nothing is selected and no
                ' message is shown, even if earlier groups hold items.
                If TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.Parent.Parent.LastNode.Nodes.Count > 0 Then
                        TreeView1.SelectedNode.Parent.Parent.LastNode.LastNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Parent.LastNode.LastNode
                    End If
                End If
            ' From an album node, the last item of its last date group is selected when both
            ' levels are non-empty.
            Case AlbumTreeNodeLevel 'album or trip level
                'go to the last day in the album/trip
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.LastNode.Nodes.Count > 0 Then
                        TreeView1.SelectedNode.LastNode.LastNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.LastNode.LastNode
                    End If
                End If
            Case GroupDateTreeNodeLevel 'day level
                'Go to the last phototnode of the day
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    TreeView1.SelectedNode.LastNode.EnsureVisible()
                    TreeView1.SelectedNode = TreeView1.SelectedNode.LastNode
                End If
            ' From the root or any other level, this descends through the last album and its last
            ' date group to the last item.
            Case Else
                'go to the last photonode of the last album
                If TreeView1.Nodes(RootTreeNodeText).Nodes.Count > 0 Then
                    If TreeView1.Nodes(RootTreeNodeText).LastNode.Nodes.Count > 0 Then
                        If TreeView1.Nodes(RootTreeNodeText).LastNode.LastNode.Nodes.Count > 0 Then
                            TreeView1.Nodes(RootTreeNodeText).LastNode.LastNode.LastNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).LastNode.LastNode.LastNode
                        End If
                    End If
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Moves the selection to an album node itself rather than to a photo item. At the last album
    ''' it leaves the selection unchanged and shows no status message.
    ''' </summary>
    Private Sub MoveToNextAlbum()
        Dim errorMsg As String = ""
        If Not saveCurrentItem(errorMsg) Then
            reportProblem(errorMsg)
            Exit Sub
        End If
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Select Case TreeView1.SelectedNode.Level
            Case AlbumItemTreeNodeLevel
                'Go to the next album
                If TreeView1.SelectedNode.Parent.Parent.Parent.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.Parent.Parent.Index < TreeView1.SelectedNode.Parent.Parent.Parent.Nodes.Count - 1 Then
                        TreeView1.SelectedNode.Parent.Parent.NextNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Parent.NextNode
                    End If
                End If
            ' From an album node, the next sibling album is selected only when the current one is
            ' not last.
            Case AlbumTreeNodeLevel 'album or trip level
                'go to the next album if exists
                If TreeView1.SelectedNode.Parent.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.Index < TreeView1.SelectedNode.Parent.Nodes.Count - 1 Then
                        TreeView1.SelectedNode.NextNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.NextNode
                    End If
                End If
            ' From a date group, Parent is its album, so the album after that one becomes
            ' selected.
            Case GroupDateTreeNodeLevel 'day level
                'Go to the next album if exists
                If TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0 Then
                    If TreeView1.SelectedNode.Parent.Index < TreeView1.SelectedNode.Parent.Parent.Nodes.Count - 1 Then
                        TreeView1.SelectedNode.Parent.NextNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.NextNode
                    End If
                End If
            ' From the root or another level, the first album is selected whenever any album
            ' exists.
            Case Else
                'go to the first album
                If TreeView1.Nodes(RootTreeNodeText).Nodes.Count > 0 Then
                    TreeView1.Nodes(RootTreeNodeText).FirstNode.EnsureVisible()
                    TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).FirstNode
                End If
        End Select

    End Sub


End Class
