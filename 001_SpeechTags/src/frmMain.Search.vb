' Runs photo searches over chosen albums and a folder, and removes or renames albums from menus
' and from the tree's context menu. StartSearch checks the form's controls and turns the filename
' and caption boxes into include and exclude regexes through BuildSearchRegEx. It stores these,
' with the chosen albums and folder, in form-level fields and shows frmSearch modally. Whatever is
' in searchFoundList afterwards is inserted into a target album and the tree. Removal and renaming
' both call saveCurrentItem first and abort if it fails, then go through RemoveAlbum and
' RenameAlbum, which keep the Albums collection and the tree nodes (keyed by album title) in step,
' while the context menu's Opening handler decides which of these actions a right-clicked node
' allows.
Imports System.Text.RegularExpressions


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' search

    ' ##########################################################################################################################################
    ' This part of form handles searches

    Private Sub StartSearch()
        ' Each check below reports through reportProblem and returns before frmSearch is shown;
        ' the shared search fields are reset first so no value from an earlier search survives
        ' into this one.
        Dim result As String = ""
        Dim searchFilename As String = ""
        Dim searchFilenameExcl As String
        Dim searchCaption As String
        Dim searchCaptionExcl As String
        Dim filenameRelation As String
        Dim captionRelation As String
        Dim albumNumber As Integer
        Dim index As Integer
        Dim strPhoto As String

        ' setup defaults
        searchResultsTargetAlbumName = ""
        ' searchFoundList, searchAlbumsList, searchFolder, searchFolderSubFolders, the four
        ' regexes and fnamecaptionANDorOR are form-level fields, not locals: they are filled
        ' before frmSearch is shown, and searchFoundList is read after it closes.
        searchFoundList = New ArrayList
        searchAlbumsList = New ArrayList
        searchFolder = ""
        searchFolderSubFolders = False
        ' A regex left as Nothing means its box was empty or produced no pattern of that kind; a
        ' caption holding only a 'but not' term sets captionRegExExcl but leaves captionRegEx
        ' Nothing.
        fnameRegEx = Nothing
        fnameRegExExcl = Nothing
        captionRegEx = Nothing
        captionRegExExcl = Nothing

        ' ---- make sure the search string is valid
        searchFilenameExcl = ""
        searchCaption = ""
        searchCaptionExcl = ""
        filenameRelation = ""
        captionRelation = ""
        ' The default is overwritten just below from RadioButtonFCAND; the per-box relation
        ' strings are only compared with "OR" inside BuildSearchRegEx, so any other value builds
        ' the lookahead (AND) form.
        fnamecaptionANDorOR = "AND"

        ' ....whether or not each word in search string should be trreated as OR(possibilities) or AND (must have in result)
        If RadioButtonFilenameOR.Checked Then filenameRelation = "OR" Else filenameRelation = "AND"
        If RadioButtonCaptionOR.Checked Then captionRelation = "OR" Else captionRelation = "AND"

        ' ...whether or not the filename and caption criteria should be treated as OR or AND
        If RadioButtonFCAND.Checked Then fnamecaptionANDorOR = "AND" Else fnamecaptionANDorOR = "OR"

        ' At least one box must hold non-space text; an empty box still passes through
        ' isSearchStringValid.
        If Trim(FilenameSearchTB.Text) = "" And Trim(CaptionSearchTB.Text) = "" Then reportProblem("You must specify at least the filename or the caption search string.") : Return
        If (isSearchStringValid(FilenameSearchTB.Text) = False) Then reportProblem("Search string can only contain A-Z,a-z,0-9, space or comma characters") : Return
        If (isSearchStringValid(CaptionSearchTB.Text) = False) Then reportProblem("Search string can only contain A-Z,a-z,0-9, space or comma characters") : Return

        ' ---------
        ' where to obtain files from
        If CheckBoxSearchAlbums.Checked = False And CheckBoxSearchFolder.Checked = False Then reportProblem("You must choose an album search or a folder search (check 'Yes' to at least one).") : Return
        ' An album search needs at least one ticked album, while a folder search alone is allowed
        ' with no albums ticked.
        If CheckBoxSearchAlbums.Checked = True And CheckedListBoxSearchAlbums.CheckedItems.Count = 0 Then reportProblem("You must select at least one album to search.") : Return
        If CheckBoxSearchAlbums.Checked = True And CheckedListBoxSearchAlbums.CheckedItems.Count = 0 Then reportProblem("You must select at least one album to search.") : Return

        ' --------- folder to search
        If CheckBoxSearchFolder.Checked = True Then
            Try
                ' The folder is only checked for existence here; any exception raised while
                ' checking is reported with its message and ends the search.
                If Not IO.Directory.Exists(TextBoxSearchFolder.Text) Then reportProblem("The folder you want to search does not exist.") : Return
            Catch ex As Exception
                reportProblem("Bad folder selected for search : " & ex.Message.ToString) : Return
            End Try
        End If


        ' ------ Make sure where to put search results is OK
        If RadioButtonResultsInCurrent.Checked = True Then
            ' Results meant for the current album take its Title now; with no album open, the
            ' search is refused before it runs.
            If Not (currentAlbum Is Nothing) Then
                searchResultsTargetAlbumName = currentAlbum.Title
            Else
                reportProblem("You have opted to put search results in current album, but you are currently not using any album.") : Return
            End If
        End If
        If RadioButtonResultsInSelected.Checked = True Then
            ' ensure album name entered is valid
            If Trim(ComboBoxAlbumsList.Text) <> "" Then
                ' An empty Title from GetAlbum is treated throughout as "no such album", so only a
                ' new typed name is checked for filename characters and maxAlbumNameLen; an
                ' existing album's name is accepted as it is.
                Dim al As Album = GetAlbum(ComboBoxAlbumsList.Text)
                If al.Title = "" Then
                    If IsFilenameValid(ComboBoxAlbumsList.Text) = False Then reportProblem("""" & ComboBoxAlbumsList.Text & """" & " cannot be used as an album name because some character used in it are not valid for filenames.") : Return

                    ' album name is valid but is it too long?
                    If ComboBoxAlbumsList.Text.Length > maxAlbumNameLen Then reportProblem("""" & ComboBoxAlbumsList.Text & """" & " cannot be used as an album name because it is too long (max = " & maxAlbumNameLen & ")") : Return
                End If
            Else
                reportProblem("You have opted to put search results in selected album, but you did not select any album from list or enter a new album name.") : Return
            End If
        End If
        ' ----------

        ' Now Make search regular expressions
        Try
            If Trim(FilenameSearchTB.Text) <> "" Then
                result = ""
                ' BuildSearchRegEx fills searchFilename and searchFilenameExcl through ByRef;
                ' either may come back empty, and only non-empty patterns become Regex objects,
                ' all case-insensitive.
                If BuildSearchRegEx(FilenameSearchTB.Text, searchFilename, searchFilenameExcl, result, filenameRelation, CheckBoxSearchIgnoreSpace.Checked, CheckBoxWholeWords.Checked) = False Then reportProblem(result) : Return
                If Not searchFilename = "" Then
                    fnameRegEx = New Regex(searchFilename, RegexOptions.IgnoreCase)
                End If
                If Not searchFilenameExcl = "" Then
                    fnameRegExExcl = New Regex(searchFilenameExcl, RegexOptions.IgnoreCase)
                End If
            End If
            ' The caption box goes through the same steps and shares the ignore-space and
            ' whole-word options with the filename box.
            If Trim(CaptionSearchTB.Text) <> "" Then
                result = ""
                If BuildSearchRegEx(CaptionSearchTB.Text, searchCaption, searchCaptionExcl, result, captionRelation, CheckBoxSearchIgnoreSpace.Checked, CheckBoxWholeWords.Checked) = False Then reportProblem(result) : Return
                If Not searchCaption = "" Then
                    captionRegEx = New Regex(searchCaption, RegexOptions.IgnoreCase)
                End If
                If Not searchCaptionExcl = "" Then
                    captionRegExExcl = New Regex(searchCaptionExcl, RegexOptions.IgnoreCase)
                End If
            End If
        Catch ex As Exception
            ' A pattern that the Regex constructor rejects lands here and stops the search before
            ' any album or folder is recorded.
            reportProblem("Problem with search strings: " & ex.Message.ToString) : Return
        End Try

        ' --------- Albums
        index = 0
        ' Ticked albums are copied in list order; the list stays empty when album search is off.
        searchAlbumsList.Clear()
        If CheckBoxSearchAlbums.Checked = True Then
            While index < CheckedListBoxSearchAlbums.CheckedItems.Count
                searchAlbumsList.Add(CheckedListBoxSearchAlbums.CheckedItems.Item(index))
                index += 1
            End While
        End If
        ' ----- one folder.. we check using the .seaarchfolder variable...if a folder is to be searched, that folder will be in the list
        If CheckBoxSearchFolder.Checked = True Then
            searchFolder = TextBoxSearchFolder.Text
        End If
        ' This flag is set from its checkbox whether or not a folder search was chosen.
        searchFolderSubFolders = CheckBoxSearchSubdirectories.Checked

        ' ----- ok, we know where to search, with what criterias, so let's start off !
        searchFoundList.Clear()

        ' ....carry out search
        Dim frmSearchInstance As frmSearch
        ' frmSearch runs modally with this form as its Owner, and the form sits in inactive mode
        ' until it closes; since searchFoundList was cleared just before, its contents afterwards
        ' are what was added while the dialog was open.
        frmSearchInstance = New frmSearch()
        frmSearchInstance.Owner = Me
        switchToInactiveMode()
        frmSearchInstance.ShowDialog()
        switchToCommandMode()

        ' ....report to status bar results
        updateStatusProblem("Search returned " & searchFoundList.Count & " result(s).", RESET_SECS_ERR)

        ' ...manage results if there were any
        If searchFoundList.Count > 0 Then
            ' The target is chosen in this order: the current album, then the name in
            ' ComboBoxAlbumsList, or else the first free generated name.
            Dim currentSearchTargetAlbum As String = ""

            If RadioButtonResultsInCurrent.Checked = True Then
                currentSearchTargetAlbum = currentAlbum.Title
            ElseIf RadioButtonResultsInSelected.Checked = True Then
                currentSearchTargetAlbum = ComboBoxAlbumsList.Text
            Else
                ' Generated names are albumNamePrefixSearch followed by 1, 2, ... up to
                ' maxSearchNum, and a taken name is cleared so the loop tries the next number. For
                ' example, with the names for 1 and 2 in use, the loop stops at 3; if every number
                ' is taken, the name stays empty.
                albumNumber = 1
                While currentSearchTargetAlbum = "" And albumNumber <= maxSearchNum
                    currentSearchTargetAlbum = albumNamePrefixSearch + albumNumber.ToString
                    If GetAlbum(currentSearchTargetAlbum).Title <> "" Then currentSearchTargetAlbum = "" : albumNumber += 1
                End While
            End If
            If Not currentSearchTargetAlbum = "" Then
                ' if we make it to this block, it means everything is in place for search result
                If GetAlbum(currentSearchTargetAlbum).Title = "" Then
                    ' ..if new album, add it to albums
                    AddAlbum(currentSearchTargetAlbum)
                    AddAlbumNodeToTreeIfNotExist(currentSearchTargetAlbum)
                    ' A new target album is marked Loaded, which the context menu and RenameAlbum
                    ' require before they allow renaming.
                    GetAlbum(currentSearchTargetAlbum).Loaded = True
                End If
                ' at this point, the target zlbum must be added to albums
                TreeView1.Nodes.Item(RootTreeNodeText).Expand()
                ' ....now add items in current search result 
                switchCursorToBusy()

                ' Only paths with an image extension are added, and a path already in the album
                ' (an item with empty FilePath from GetItemByFilePath means absent) is skipped, so
                ' running the same search into the same album adds nothing twice.
                For Each strPhoto In searchFoundList
                    ' add sub-album item if it does not exist...
                    If FileHasImageExtension(strPhoto) Then
                        ' ..the next check protects photos from being added if they already exist in the album
                        If (GetAlbum(currentSearchTargetAlbum).GetItemByFilePath(strPhoto)).FilePath = "" Then
                            GetAlbum(currentSearchTargetAlbum).InsertPhotoIntoAlbum(strPhoto)
                            ' The item's tree node is added together with the album entry so the
                            ' tree matches the album contents.
                            AddItemNodeToTreeIfNotExist(currentSearchTargetAlbum, strPhoto)
                        End If
                    End If
                Next

                ' reposition treeview over newly added item
                TreeView1.Nodes.Item(RootTreeNodeText).Nodes.Item(currentSearchTargetAlbum).EnsureVisible()

                ' .. now show new results album
                TreeView1.Nodes.Item(RootTreeNodeText).Nodes.Item(currentSearchTargetAlbum).Expand()
                ' Thumbnails are refreshed once, after all inserts, and restoreCursor pairs with
                ' the switchCursorToBusy call made before the loop.
                UpdateThumbnails()
                restoreCursor()
            Else
                ' Reached, for example, when every generated name up to maxSearchNum was already
                ' taken; the found files are then not placed in any album.
                reportProblem("Unable to put results in album... no album name usable.") : Return
            End If
        End If
        Return
    End Sub

    ' builds search regexes for and or or condition; handles but not, sets definitions and excludes them if present
    Private Function BuildSearchRegEx(ByVal searchStr As String, ByRef searchRegEx As String, ByRef exclRegEx As String, ByRef emsg As String, ByVal relation As String, ByVal ignoreExtraSpaces As Boolean, ByVal wholeWordsOnly As Boolean) As Boolean
        ' searchRegEx and exclRegEx are ByRef outputs, rebuilt from empty on each call; every path
        ' shown returns True with emsg left empty.
        emsg = ""
        Dim sReg As String
        Dim rgx As Regex
        Dim seenButNotYet As Boolean
        Dim strSrch As Object
        Dim result As Boolean = True

        searchRegEx = ""
        exclRegEx = ""
        Dim searchParts As Object
        Dim wordBoundary As String = ""

        If Not wholeWordsOnly Then
            wordBoundary = ""
        Else
            ' With whole words on, each term is wrapped in \b, so 'cat' matches 'a cat sat' but
            ' not 'catalog'.
            wordBoundary = "\b"
        End If

        seenButNotYet = False
        ' Matches a part that starts with optional spaces, then 'but', one or more spaces, 'not'
        ' and one space, ignoring case; removing that prefix leaves the term itself.
        sReg = "^(\ )*but(?:\ )+not(?:\ )"
        rgx = New Regex(sReg, RegexOptions.IgnoreCase)

        ' Splitting an empty string still yields one empty part, which the emptiness check below
        ' skips.
        searchParts = Split(searchStr, searchStrSplitChar)
        For Each strSrch In searchParts
            ' The prefix is only looked for until it is first seen; from that part on, every part
            ' is an exclusion. For example, parts 'cat', 'but not dog', 'bird' give the include
            ' term 'cat' and the exclusions 'dog' and 'bird'.
            If seenButNotYet = False Then
                If rgx.IsMatch(strSrch) Then seenButNotYet = True : strSrch = rgx.Replace(strSrch, "")
            End If

            ' Trimming comes after the prefix is removed; without ignoreExtraSpaces, spaces around
            ' a term stay in the pattern and must appear in the text.
            If ignoreExtraSpaces Then strSrch = Trim(strSrch)

            If strSrch <> "" Then
                If seenButNotYet = False Then
                    ' OR terms become alternatives ending in '|', while AND terms become chained
                    ' lookaheads that must all succeed from the same start. For example, 'cat' and
                    ' 'dog' with AND and whole words give (?=.*?\bcat\b.*)(?=.*?\bdog\b.*), which
                    ' matches 'dog and cat' but not 'cat only'.
                    If relation = "OR" Then
                        searchRegEx = searchRegEx + "(?:.*?" & wordBoundary & strSrch & wordBoundary & ".*)|"
                    Else
                        searchRegEx = searchRegEx + "(?=.*?" & wordBoundary & strSrch & wordBoundary & ".*)"
                    End If
                Else
                    ' Exclusions are always joined as alternatives, whatever the relation, so any
                    ' one excluded term is enough for the exclusion pattern to match.
                    exclRegEx = exclRegEx + "(?:.*?" & wordBoundary & strSrch & wordBoundary & ".*)|"
                End If
            End If
        Next

        ' remove the or at the end of the string
        If searchRegEx <> "" Then
            ' Only the OR form has trailing '|' separators; stripping them leaves
            ' '(?:.*?cat.*)|(?:.*?dog.*)' instead of ending in an empty alternative that would
            ' match any text.
            If relation = "OR" Then
                While Microsoft.VisualBasic.Right(searchRegEx, 1) = "|"
                    searchRegEx = searchRegEx.Substring(0, searchRegEx.Length - 1)
                End While
            End If
        End If
        If exclRegEx <> "" Then
            ' Exclusions are stripped the same way, since a trailing empty alternative would make
            ' the exclusion match any text.
            While Microsoft.VisualBasic.Right(exclRegEx, 1) = "|"
                exclRegEx = exclRegEx.Substring(0, exclRegEx.Length - 1)
            End While
        End If
        Return result
    End Function

    ' ##########################################################################################################################################
    ' This part of form handles saving, removing, renaming albums

    ' remove current from current album
    Private Sub RemoveCurrentAlbum()
        Dim albumName, result As String
        result = ""
        ' An album must be open, and pending edits to the current item are saved first; a save
        ' error cancels the removal.
        If currentAlbum Is Nothing Then reportProblem("Please select an album first before trying to remove it.") : Return
        If Not saveCurrentItem(result) Then
            reportProblem(result) : Return
        End If
        result = ""
        albumName = currentAlbum.Title
        Dim frmMessageBoxInstance As frmMessageBox
        frmMessageBoxInstance = New frmMessageBox()
        ' The dialog's buttons, icon, title and prompt are set before ShowDialog and its
        ' returnCode is read afterwards; only a Yes answer goes on to RemoveAlbum.
        frmMessageBox.Owner = Me
        frmMessageBox.myButtons = MessageBoxButtons.YesNo
        frmMessageBox.myIcon = MessageBoxIcon.Question
        frmMessageBox.title = "Confirm"
        frmMessageBox.promptText = "Do you really wish to remove album '" & albumName & "'?"
        frmMessageBox.ShowDialog(Me)
        If frmMessageBox.returnCode = Windows.Forms.DialogResult.Yes Then
            ' remove album
            If RemoveAlbum(albumName, result) Then
                ' Success goes to the status line, and a failure is shown with the message
                ' RemoveAlbum put into result.
                updateStatusProblem("Removed album " & albumName, RESET_SECS_ERR)
            Else
                reportProblem(result)
            End If
        End If
    End Sub

    ' remove album: returns success or failure
    Private Function RemoveAlbum(ByVal albumName As String, ByRef emsg As String) As Boolean
        ' An unknown name fails without touching the tree, and exceptions from the collection or
        ' the tree are turned into emsg instead of propagating.
        emsg = ""
        Dim result As Boolean = False
        Dim al As Album = GetAlbum(albumName)

        If al.Title <> "" Then
            ' album exists
            Try
                Albums.Remove(al)
                ' Nodes.Item looks up by node Name, so album nodes must be named with the album
                ' title. The root is selected first, so the selection is not left on a removed node.
                TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText)
                TreeView1.Nodes.Item(RootTreeNodeText).Nodes.Item(albumName).Remove()
                result = True
            Catch ex As Exception
                emsg = "Problem removing album : '" & albumName & "': " & ex.Message.ToString
                result = False
            End Try
        Else
            result = False
            emsg = "Album '" & albumName & "' does not exist."
        End If
        Return result
    End Function

    ' rename current album
    Private Sub RenameCurrentAlbum()
        Dim emsg As String
        Dim oldName As String, newName As String
        emsg = ""
        ' The checks run in order: album open, current item saved, dialog confirmed, name
        ' non-empty, valid as a filename, within maxAlbumNameLen, and not already used; each
        ' failure ends the rename with a message.
        If currentAlbum Is Nothing Then reportProblem("Please select an album first before trying to rename it.") : Return
        If Not saveCurrentItem(emsg) Then
            reportProblem(emsg) : Return
        End If
        emsg = ""
        Dim frmInputBoxInstance As frmInputBox
        frmInputBoxInstance = New frmInputBox()
        frmInputBoxInstance.Owner = Me
        frmInputBoxInstance.promptText = "Please enter a new name for album '" & currentAlbum.Title & "':"
        frmInputBoxInstance.title = "Rename Album"
        frmInputBoxInstance.ShowDialog(Me)
        ' Cancelling the input box ends the method without any message.
        If frmInputBoxInstance.returnCode = Windows.Forms.DialogResult.OK Then
            newName = frmInputBoxInstance.myInput
            If newName = "" Then
                ' warning, do nothing
                updateStatusProblem("No new album name entered, aborting rename!", RESET_SECS_ERR)
                Return
            Else
                If IsFilenameValid(newName) = False Then
                    reportProblem("""" & newName & """" & " cannot be used as an album name because some character used in it are not valid for filenames.")
                    Return
                End If
                If newName.Length > maxAlbumNameLen Then reportProblem("""" & newName & """" & " cannot be used as an album name because it is too long (max = " & maxAlbumNameLen & ")") : Return
            End If
            ' if we get here, name valid
            oldName = currentAlbum.Title
            ' renam albu
            If GetAlbum(newName).Title = "" Then
                emsg = ""
                ' Duplicates are refused before this call, because RenameAlbum does not check for
                ' them; typing the album's present name also counts as already used, since
                ' GetAlbum finds that album.
                If RenameAlbum(oldName, newName, emsg) Then
                    updateStatusProblem("Renamed album '" & oldName & "' to '" & newName & "'", RESET_SECS_ERR)
                Else
                    reportProblem(emsg)
                End If
            Else
                reportProblem("An album named '" & newName & "' already exists. Please use a different name or remove the existing album first.")
            End If
        End If
        Return
    End Sub

    ' rename album: returns success or failure
    Private Function RenameAlbum(ByVal albumName As String, ByVal newAlbumName As String, ByRef emsg As String) As Boolean
        emsg = ""
        Dim result As Boolean = False
        Dim al As Album = GetAlbum(albumName)

        ' Renaming needs a loaded album; because Loaded is tested before Title, its message is the
        ' one returned when both tests would fail.
        If al.Loaded = True Then
            If al.Title <> "" Then
                ' album exists
                Try
                    ' The album object and its tree node are renamed together, and the node is
                    ' found under the old name.
                    al.Title = newAlbumName
                    ' Text is changed first because both lookups use the old key; once the next
                    ' line sets Name to newAlbumName, the node can only be found under the new
                    ' name.
                    TreeView1.Nodes.Item(RootTreeNodeText).Nodes.Item(albumName).Text = newAlbumName
                    TreeView1.Nodes.Item(RootTreeNodeText).Nodes.Item(albumName).Name = newAlbumName
                    result = True
                Catch ex As Exception
                    emsg = "Problem renaming album : '" & albumName & "': " & ex.Message.ToString
                    result = False
                End Try
            Else
                result = False
                emsg = "Album '" & albumName & "' does not exist."
            End If
        Else
            result = False
            emsg = "Cannot rename an album that has not been loaded."
        End If
        Return result
    End Function

    ' right-click/context menu-ed actions

    ' renam album out of treeview ... only used when a node was rightclick in the treeview
    Private Sub ToolStripMenuItemRenameAlbum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRenameAlbum.Click
        Dim emsg As String
        Dim oldName As String, newName As String
        Dim alb As Album

        ' This mirrors RenameCurrentAlbum, but takes the right-clicked node's Name as the album
        ' title; the Opening handler enables this item only for loaded albums.
        If Not (rightClickNode Is Nothing) Then
            emsg = ""
            If Not saveCurrentItem(emsg) Then
                reportProblem(emsg) : Return
            End If
            emsg = ""
            Dim frmInputBoxInstance As frmInputBox
            frmInputBoxInstance = New frmInputBox()
            frmInputBoxInstance.Owner = Me
            frmInputBoxInstance.promptText = "Please enter a new name for album '" & rightClickNode.Name & "':"
            frmInputBoxInstance.title = "Rename Album"
            frmInputBoxInstance.ShowDialog(Me)
            If frmInputBoxInstance.returnCode = Windows.Forms.DialogResult.OK Then
                newName = frmInputBoxInstance.myInput
                If newName = "" Then
                    ' warning, do nothing
                    updateStatusProblem("No new album name entered, aborting rename!", RESET_SECS_ERR)
                    Return
                Else
                    If IsFilenameValid(newName) = False Then
                        reportProblem("""" & newName & """" & " cannot be used as an album name because some character used in it are not valid for filenames.")
                        Return
                    End If
                    If newName.Length > maxAlbumNameLen Then reportProblem("""" & newName & """" & " cannot be used as an album name because it is too long (max = " & maxAlbumNameLen & ")") : Return
                End If
                ' if we get here, name valid
                oldName = rightClickNode.Name
                ' The new name is looked up to refuse one that is already in use.
                alb = GetAlbum(newName)
                ' renam albu
                If alb.Title = "" Then
                    emsg = ""
                    If RenameAlbum(oldName, newName, emsg) Then
                        updateStatusProblem("Renamed album '" & oldName & "' to '" & newName & "'", RESET_SECS_ERR)
                    Else
                        reportProblem(emsg)
                    End If
                Else
                    reportProblem("An album named '" & newName & "' already exists. Please use a different name or remove the existing album first.")
                End If
            End If
        End If
        Return
    End Sub

    ' show menu on right_cledk on treeview
    Private Sub ContextMenuStripAlbum_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripAlbum.Opening
        Dim alb As Album

        ' Every item starts disabled, so with no right-clicked node, or a node whose Name is not
        ' an album, nothing can be chosen.
        ToolStripMenuItemRenameAlbum.Enabled = False
        ToolStripMenuItemRemoveAlbum.Enabled = False
        CloseAlbumToolStripMenuItem1.Enabled = False
        If Not (rightClickNode Is Nothing) Then
            alb = GetAlbum(rightClickNode.Name)
            If alb.Title <> "" Then
                ' album is valid
                If alb.Loaded = True Then
                    ' alum loaded, so we allow close
                    ToolStripMenuItemRenameAlbum.Enabled = True
                    ToolStripMenuItemRemoveAlbum.Enabled = True
                    CloseAlbumToolStripMenuItem1.Enabled = True
                Else
                    ' if album not loaded, we do not allow close
                    ' if we can rename/close an album that is not loaded, we'll have to find and delete the objects from memory.
                    ToolStripMenuItemRenameAlbum.Enabled = False
                    CloseAlbumToolStripMenuItem1.Enabled = False
                    ' An album that is not loaded may only be removed, since RenameAlbum refuses
                    ' albums that are not loaded.
                    ToolStripMenuItemRemoveAlbum.Enabled = True
                End If
            Else
                ' album invalid
                ToolStripMenuItemRenameAlbum.Enabled = False
                ToolStripMenuItemRemoveAlbum.Enabled = False
                CloseAlbumToolStripMenuItem1.Enabled = False
            End If
        End If

    End Sub

    ' remove album
    Private Sub ToolStripMenuItemRemoveAlbum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRemoveAlbum.Click
        Dim albumName, result, emsg As String
        Dim al As Album

        If Not (rightClickNode Is Nothing) Then
            emsg = ""
            If Not saveCurrentItem(emsg) Then
                reportProblem(emsg) : Return
            End If
            result = ""
            albumName = rightClickNode.Name
            al = GetAlbum(albumName)
            ' A node that is not an album is ignored without a message, after the current item has
            ' already been saved.
            If al.Title = "" Then Return
            Dim frmMessageBoxInstance As frmMessageBox
            frmMessageBoxInstance = New frmMessageBox()
            frmMessageBox.Owner = Me
            frmMessageBox.myButtons = MessageBoxButtons.YesNo
            frmMessageBox.myIcon = MessageBoxIcon.Question
            frmMessageBox.title = "Confirm"
            frmMessageBox.promptText = "Do you really wish to remove album '" & albumName & "'?"
            frmMessageBox.ShowDialog(Me)
            ' Only a Yes answer removes the album, and RemoveAlbum also moves the tree selection
            ' to the root.
            If frmMessageBox.returnCode = Windows.Forms.DialogResult.Yes Then
                ' remove album
                If RemoveAlbum(albumName, result) Then
                    updateStatusProblem("Removed album " & albumName, RESET_SECS_ERR)
                Else
                    reportProblem(result)
                End If
            End If
        End If
    End Sub

End Class
