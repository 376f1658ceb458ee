' Drives the main form's photo workflow: importing images by drag-and-drop or folder scan into
' named albums, mirroring them as tree nodes and thumbnails, and showing a selected photo with its
' caption, new file name and EXIF date. Album lookups by title or path return an item with an
' empty Title or FilePath when nothing matches, and most methods test that instead of Nothing.
' Selecting a photo sets currentItem. saveCurrentItem later writes its info and then renames its
' file, refreshing the tree node and thumbnails. startupChecks creates the data folder, the album
' subfolder and an empty albums file, in that order, because each one lives inside the one before
' it.
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Initialization"

    ''' <summary>
    ''' The status update must come after InitializeComponent, because the status controls it writes
    ''' to only exist once the designer code has run.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        updateStatus("Speech Tags Loaded.", RESET_SECS)
    End Sub

#End Region

#Region "Variables"

    Public x As Long = 0 'temp

    ''' <summary>
    ''' Search and naming options shared by the form's handlers; fnamecaptionANDorOR holds the text
    ''' "AND" or "OR" rather than a Boolean.
    ''' </summary>
    Private searchStrSplitChar As String = ","
    Private searchResultsTargetAlbumName As String = ""
    Public searchFolderSubFolders As Boolean = False
    Public fnamecaptionANDorOR As String = "AND"
    ''' <summary>
    ''' When False, selectPhoto clears the photo's image after it is drawn, so only the displayed
    ''' bitmap stays in memory.
    ''' </summary>
    Private CacheImages As Boolean = False

    Public UCaseFilename As Boolean = False
    Public UCaseCaption As Boolean = True
    Public AddPeriodToCaption As Boolean = True

    Public AutoStopListeningOnAppFocusLoss As Boolean = True

    Public selectedCBBackColor As Color = Color.LightGreen
    Public selectedTBBackColor As Color = Color.LightGreen

    Public currentSelectionStr As String = ""

    Public statusErrForeColor As Color = Color.White
    Public statusErrBackColor As Color = Color.Red

    ''' <summary>
    ''' Three speech end-time settings in milliseconds, each with its own Min/Max range of 200 to
    ''' 10000 and 200 ms small and large steps; the public value is the current setting and starts
    ''' at 2000, 1500 or 5000.
    ''' </summary>
    Public speechEndTimeMS As Long = 2000
    Private speechEndTimeMSMin As Long = 200
    Private speechEndTimeMSMax As Long = 10000
    Private speechEndTimeMSSmallChange As Long = 200
    Private speechEndTimeMSLargeChange As Long = 200
    Private speechEndTimeMSInterval As Long = 400
    Public speechEndTimeMSFilename As Long = 1500
    Private speechEndTimeMSMinFilename As Long = 200
    Private speechEndTimeMSMaxFilename As Long = 10000
    Private speechEndTimeMSSmallChangeFilename As Long = 200
    Private speechEndTimeMSLargeChangeFilename As Long = 200
    Private speechEndTimeMSIntervalFilename As Long = 400
    Public speechEndTimeMSWaitFilename As Long = 5000
    Private speechEndTimeMSMinWaitFilename As Long = 200
    Private speechEndTimeMSMaxWaitFilename As Long = 10000
    Private speechEndTimeMSSmallChangeWaitFilename As Long = 200
    Private speechEndTimeMSLargeChangeWaitFilename As Long = 200
    Private speechEndTimeMSIntervalWaitFilename As Long = 400

    Public JumpToCaptionOnFilenameChange As Boolean = True

    ''' <summary>
    ''' Compared in selectPhoto against AUTO_CHANGE_CAPTION and AUTO_CHANGE_FILENAME to decide
    ''' whether selecting a photo starts captioning, renaming or command mode.
    ''' </summary>
    Private AutoChange As String = AUTO_CHANGE_NONE

    Public speechMinConfidence As Long = 1

    ''' <summary>
    ''' Regex character classes: the left one matches a single space, and the right one matches a
    ''' space or any of . , ! : ; ?
    ''' </summary>
    Public noPadPatternL As String = "[\ ]"
    Public noPadPatternR As String = "[\ \.\,\!\:\;\?]"

    ''' <summary>
    ''' Upper bound for N when frmMain_DragDrop looks for a free "Album N" title, so the search loop
    ''' always ends.
    ''' </summary>
    Private maxAlbumNum As Integer = 999999999
    Private maxSearchNum As Integer = 999999999
    Private maxAlbumNameLen As Integer = 64

    Private albumNamePrefix As String = "Album "
    Private albumNamePrefixSearch As String = "Search Results "

    ''' <summary>
    ''' Every data file sits under the user's roaming application data folder; albumsXMLPath is a
    ''' subfolder of it and albums.xml sits at its top level.
    ''' </summary>
    Private MyAppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\SpeechTagsData"
    Private albumsXMLPath As String = MyAppDataPath & albumsXMLSubDir
    Private albumsXML As String = MyAppDataPath & "\albums.xml"
    Private preferencesXML As String = MyAppDataPath & "\userpref.xml"

    Private updatingThumbnails As Boolean = False
    Private thumbnailUpdateAbort As Boolean = False

    ''' <summary>
    ''' dateColorIdx indexes this two-entry array, so its valid values are 0 and 1.
    ''' </summary>
    Public dateColorSet As Color() = {Color.Blue, Color.Red}
    Public dateColorIdx As Integer = 0

    Public AutoCorrList As New ArrayList

#End Region

    ''' <summary>
    ''' Tree nodes are keyed by name: root, then album, then group-date nodes. The album is checked
    ''' first so the Nodes(alName) lookup is never made for an album that is absent. Only children
    ''' at GroupDateTreeNodeLevel are compared, and the loop stops at the first name match.
    ''' </summary>
    Private Function GroupDateNodeExists(ByVal alName As String, ByVal groupDate As String) As Boolean
        Dim ret As Boolean = False
        If Not AlbumNodeExists(alName) Then
            Return False
        End If
        For Each tn As TreeNode In TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes
            If tn.Level = GroupDateTreeNodeLevel Then
                If tn.Name = groupDate Then
                    ret = True
                    Exit For
                End If
            End If
        Next
        Return ret
    End Function

#Region "Global Functions"

    ''' <summary>
    ''' Adds each image in fromFolder that newAlbumName does not already hold, matched by full path,
    ''' so repeated imports of the same folder add nothing new. The progress bar runs from 0 to the
    ''' file count and advances once per file, whether or not the file was added. Thumbnails are
    ''' rebuilt once after the loop rather than per image.
    ''' </summary>
    Private Sub importNewPicsFromFolder(ByVal fromFolder As String, ByVal newAlbumName As String)
        Util.switchCursorToBusy()
        updateStatus("Loading new images from " & fromFolder & " ...", INF_SECS)
        ToolStripProgressBar1.Visible = True
        Dim fileList As ArrayList = getImageFilesFromFolder(fromFolder)
        Dim totalCnt As Integer = 0
        Dim addedCnt As Integer = 0
        totalCnt = fileList.Count
        Dim procCnt As Integer = 0
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = totalCnt
        ToolStripProgressBar1.Value = 0
        updateStatus("Processing images from " & fromFolder & " ...", INF_SECS)
        For Each imgFileInfo As FileInfo In fileList
            ' An empty FilePath on the returned item means no item with this path exists, so only
            ' then is the photo inserted and given a tree node.
            If GetAlbum(newAlbumName).GetItemByFilePath(imgFileInfo.FullName).FilePath = "" Then 'item with path does not exist in album
                GetAlbum(newAlbumName).InsertPhotoIntoAlbum(imgFileInfo.FullName)
                AddItemNodeToTreeIfNotExist(newAlbumName, imgFileInfo.FullName)
                addedCnt += 1
            End If
            procCnt += 1
            ToolStripProgressBar1.Value = procCnt
        Next
        ToolStripProgressBar1.Visible = False
        ' The count reported is images added, not images scanned; with 10 files of which 4 were
        ' already present it reads "Loaded 6 new images".
        updateStatusProblem("Loaded " & addedCnt & " new images from " & fromFolder, RESET_SECS_ERR)
        TreeView1.Nodes(RootTreeNodeText).Expand()
        TreeView1.Nodes(RootTreeNodeText).Nodes(newAlbumName).Expand()
        UpdateThumbnails()
        Util.restoreCursor()
    End Sub

#End Region

#Region "Annotation Layout"

    ''' <summary>
    ''' Builds a framed copy of the image sized to the picture box. A portrait image takes the box
    ''' height and a landscape or square image takes the box width, with the other side scaled to
    ''' keep the aspect ratio. For a 400x300 box and a 3000x4000 photo, ih = 300 and iw =
    ''' 300/4000*3000 = 225. Zoom mode then fits the result.
    ''' </summary>
    Public Sub ShowPictureInBox(ByVal newImage As Image)
        PictureBox1.Visible = True
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        Dim iw As Integer = 0
        Dim ih As Integer = 0
        Dim nw As Image
        Dim g As Graphics
        Dim borderWidth As Integer = 20

        If newImage.Height > newImage.Width Then
            ih = PictureBox1.Height
            ' The division yields a Double that is rounded on assignment to Integer, so scaling is
            ' not truncated to 0 for images larger than the box.
            iw = ih / newImage.Height * newImage.Width
        Else
            iw = PictureBox1.Width
            ih = iw / newImage.Width * newImage.Height
        End If

        nw = New Bitmap(iw, ih)
        g = Graphics.FromImage(nw)
        g.FillRectangle(Brushes.Black, 0, 0, iw - 1, ih - 1)
        g.FillRectangle(Brushes.White, borderWidth, borderWidth, iw - 1 - (borderWidth * 2), ih - 1 - (borderWidth * 2))
        g.FillRectangle(Brushes.Gray, borderWidth + 2, borderWidth + 2, iw - 5 - (borderWidth * 2), ih - 5 - (borderWidth * 2))
        g.DrawImage(newImage, borderWidth + 3, borderWidth + 3, iw - 7 - (borderWidth * 2), ih - 7 - (borderWidth * 2))
        g.Dispose()
        ' The previous bitmap is disposed before being replaced, so repeated selections do not
        ' keep old GDI image handles alive.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = nw

    End Sub

    Private Sub switchToAnnotation()
        ToolStripButtonAnnotation.Checked = True
        ToolStripButtonSearch.Checked = False
        SearchPanel.Visible = False
        AnnotationPanel.Visible = True
        AnnotationPanel.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Shows the search panel, then makes sure the splitter leaves room down to the search button
    ''' plus a 10 px margin, so the button is not hidden below the split.
    ''' </summary>
    Private Sub switchToSearch()
        ToolStripButtonAnnotation.Checked = False
        ToolStripButtonSearch.Checked = True
        AnnotationPanel.Visible = False
        SearchPanel.Visible = True
        SearchPanel.Dock = DockStyle.Fill
        Dim searchPanelMinHeight As Object = ToolStrip3.Height + ButtonStartSearch.Location.Y + ButtonStartSearch.Height + 10
        If (SplitContainer4.SplitterDistance < searchPanelMinHeight) Then
            If (SplitContainer3.SplitterDistance < searchPanelMinHeight AndAlso SplitContainer3.Height > searchPanelMinHeight) Then
                ' Moves the outer splitter halfway between searchPanelMinHeight and its container's
                ' bottom, but only when that container is taller than searchPanelMinHeight. With a
                ' height of 600 and searchPanelMinHeight of 158 that is 158 + 221 = 379.
                SplitContainer3.SplitterDistance = searchPanelMinHeight + ((SplitContainer3.Height - searchPanelMinHeight) / 2)
            End If
            ' The inner splitter is set after the outer one has been widened, so the new distance
            ' fits inside the enlarged panel.
            SplitContainer4.SplitterDistance = searchPanelMinHeight
        End If
    End Sub

#End Region

#Region "File Selection"

    ''' <summary>
    ''' The path is stored before the album check, so curPhotoFilePath is updated even when no album
    ''' is open. The display is cleared first, so a failed load leaves empty fields rather than the
    ''' previous photo's data.
    ''' </summary>
    Private Sub selectPhoto(ByVal filePath As String)
        curPhotoFilePath = filePath
        If currentAlbum Is Nothing Then Exit Sub

        LabelOrigDateTime.Text = ""
        currentSelectionStr = ""
        PictureBox1.Image = Nothing
        CaptionTB.Text = ""
        FilenameTB.Text = ""
        PictureBox1.Visible = False
        Dim myItem As AlbumItem = Nothing
        Dim myPhoto As AlbumItemPhoto = Nothing
        Dim img As Image
        Try
            myItem = currentAlbum.GetItemByFilePath(filePath)
            ' A found item has a non-empty FilePath; an empty one means the album holds no such
            ' path, and myPhoto then stays Nothing.
            If (Not myItem Is Nothing) AndAlso (myItem.FilePath <> "") Then
                myPhoto = myItem
            End If
        Catch e As Exception
            reportProblem("Problem loading image " & filePath & " : " & e.Message.ToString)
            Exit Sub
        End Try

        If myPhoto Is Nothing Then
            updateStatusProblem("Could not find item " & filePath & "in album!", RESET_SECS_ERR)
            If TreeView1.SelectedNode Is Nothing Then Exit Sub
            ' An item node sits under a group-date node under its album node, so Parent.Parent is
            ' the album. The removal prompt appears only when the selected node belongs to the
            ' current album.
            If TreeView1.SelectedNode.Level = AlbumItemTreeNodeLevel AndAlso TreeView1.SelectedNode.Parent.Parent.Name = currentAlbum.Title Then
                Dim frmResults = New frmMessageBox
                frmMessageBox.Owner = Me
                frmMessageBox.myButtons = MessageBoxButtons.YesNo
                frmMessageBox.myIcon = MessageBoxIcon.Question
                frmMessageBox.title = "Item not found in album"
                frmMessageBox.promptText = "Could not find this item in album, do you wish to remove this item from display?"
                frmMessageBox.ShowDialog(Me)
                If frmMessageBox.returnCode = Windows.Forms.DialogResult.Yes Then
                    TreeView1.SelectedNode.Remove()
                    UpdateThumbnails()
                End If
            End If
        Else
            currentItem = myPhoto
            ' currentItem is set before this check, so a file deleted from disk still becomes the
            ' current item but is not displayed.
            If Not File.Exists(filePath) Then
                updateStatusProblem("File no longer exists: " & filePath, RESET_SECS_ERR)
                Exit Sub
            End If
            Try
                img = myPhoto.GetImage()

                If img Is Nothing Then
                    updateStatusProblem("Unable to get image for file: " & filePath & " . Please make sure the file is not being used by another process.", RESET_SECS_ERR)
                    Exit Sub
                End If
                ShowPictureInBox(myPhoto.GetImage)
                ' With caching off, the photo's image is cleared right after ShowPictureInBox has
                ' drawn its own copy.
                If Not CacheImages Then myPhoto.GetImage = Nothing
            Catch e As Exception
                updateStatusProblem("Unable to get image for file: " & filePath & " (" & e.Message.ToString & ")", RESET_SECS_ERR)
                Exit Sub
            End Try
            updateStatus(currentItem.FilePath, INF_SECS)
            LabelOrigDateTime.Text = getFormattedExifDate(myPhoto.OrigDateTime)
            CaptionTB.Text = myPhoto.Caption
            FilenameTB.Text = myPhoto.NewFileName
            ' Carets go to the end of both boxes so new text is appended after the existing name
            ' and caption.
            FilenameTB.SelectionStart = myPhoto.NewFileName.Length
            CaptionTB.SelectionStart = myPhoto.Caption.Length

            switchToAnnotation()
            CheckBoxCaption.Checked = False
            CheckBoxFilename.Checked = False
            ' Caption mode starts captioning only for uncaptioned photos and otherwise falls back
            ' to command mode. Filename mode enters rename only when the caption is empty and
            ' otherwise leaves the mode unchanged. Any other setting always returns to command
            ' mode.
            If AutoChange = AUTO_CHANGE_CAPTION Then
                If myPhoto.Caption = "" Then
                    DoCaption()
                Else
                    switchToCommandMode()
                    CheckBoxCaption.Checked = False
                    CheckBoxFilename.Checked = False
                End If
            ElseIf AutoChange = AUTO_CHANGE_FILENAME Then
                'if the current file has no caption, enter rename mode
                If myPhoto.Caption = "" Then
                    DoRenameFile()
                End If
            Else
                switchToCommandMode()
                CheckBoxCaption.Checked = False
                CheckBoxFilename.Checked = False
            End If
        End If
    End Sub

    Private Sub moveToCurrentItemThumb()
        If Not currentItem Is Nothing Then
            moveToItemThumb(currentItem.FilePath)
        End If
    End Sub

    ''' <summary>
    ''' Thumbnails carry their file path in Tag. Each matching item is scrolled into view, and
    ''' nothing happens while the list is hidden.
    ''' </summary>
    Private Sub moveToItemThumb(ByVal itemFilePath As String)
        If ThumbnailListView1.Visible Then
            For Each li As Aurigma.GraphicsMill.WinControls.ThumbnailListItem In ThumbnailListView1.Items
                If li.Tag = itemFilePath Then
                    ThumbnailListView1.EnsureVisible(li.GetIconIndex(CType(0, Aurigma.GraphicsMill.WinControls.View)))
                End If
            Next
        End If
    End Sub

#End Region

#Region "Applcation Start and Exit"

    ''' <summary>
    ''' The checks run in nesting order, since albumsXMLPath lies inside MyAppDataPath. A missing
    ''' albums file is created by saving an empty album list. Any creation failure reports the
    ''' problem and exits the application.
    ''' </summary>
    Private Sub startupChecks()
        'check if application data folder and albums file exist
        If Not Directory.Exists(MyAppDataPath) Then
            updateStatusProblem("App Data Path: " & MyAppDataPath & " does not exist. Creating...", RESET_SECS_ERR)
            Try
                Directory.CreateDirectory(MyAppDataPath)
            Catch ex As Exception
                reportProblem("Cannot create my application data storage directory in " & MyAppDataPath & " . Please check folder permissions.")
                appExit()
            End Try
        End If
        If Not Directory.Exists(albumsXMLPath) Then
            updateStatusProblem("Album Files Path: " & albumsXMLPath & " does not exist. Creating...", RESET_SECS_ERR)
            Try
                Directory.CreateDirectory(albumsXMLPath)
            Catch ex As Exception
                reportProblem("Cannot create my album files storage directory in " & albumsXMLPath & " . Please check folder permissions.")
                appExit()
            End Try
        End If
        If Not File.Exists(albumsXML) Then
            updateStatusProblem("Album File: " & albumsXML & " does not exist. Creating...", RESET_SECS_ERR)
            Try
                Albums = New ArrayList
                Dim emsg As String = ""
                If Not saveAlbums(emsg) Then
                    reportProblem("Unable to create new albums file " & albumsXML & " . Please check folder permissions.")
                    appExit()
                End If
            Catch ex As Exception
                reportProblem("Cannot create my album file " & albumsXML & " . Please check folder permissions.")
                appExit()
            End Try
        End If
    End Sub

    Private Sub SettingsUpgrade()
        'Some settings may have changed since the last release.
        'These changes could result in errors when loading old user settings.
        'To prevent this, try to upgrade the settings and catch any exception that indicates the formats are incompatible,
        'and reset the settings by reporting a message rather than causing program failure.
        Try
            ' You must retrieve the setting before you can check its value
            If My.Settings.CallUpgrade Then
                updateStatusProblem("Upgrading settings...", RESET_SECS_ERR)
                My.Settings.Upgrade()
                ' The flag is cleared after a successful upgrade, so the upgrade is not repeated
                ' while it stays False.
                My.Settings.CallUpgrade = False
            End If
        Catch ex As Exception
            reportProblem("Exception while upgrading settings: " & ex.Message.ToString & " . Some settings may have reverted to default.")
        End Try
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Drops go into the current album. With none open, it uses the first free "Album N" title: if
    ''' Album 1 and Album 2 exist, N = 3 and Album 3 is created, added to the tree and marked
    ''' loaded. If no title can be found, the New Album command is offered, and the check below
    ''' aborts the drop when alName still names no album.
    ''' </summary>
    Private Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim files As Array = CType(e.Data.GetData(DataFormats.FileDrop), Array)
        Dim alName As String = ""
        Dim i As Integer
        Dim dropPath As String
        If Not currentAlbum Is Nothing Then
            alName = currentAlbum.Title
        Else
            Dim albumNum As Integer = 1
            While alName = "" And albumNum <= maxAlbumNum
                alName = albumNamePrefix & albumNum.ToString
                ' GetAlbum returns an album with an empty Title when the name is unused, so a
                ' non-empty Title means the name is taken and the next number is tried.
                If GetAlbum(alName).Title <> "" Then
                    alName = ""
                    albumNum += 1
                End If
            End While
            If alName <> "" Then
                AddAlbum(alName)
                AddAlbumNodeToTreeIfNotExist(alName)
                GetAlbum(alName).Loaded = True
            End If
        End If
        If alName = "" Then
            NewAlbumToolStripMenuItemNewAlbum1.PerformClick()
        End If
        If GetAlbum(alName).Title = "" Then
            updateStatusProblem("Drop aborted since no album specified!", RESET_SECS_ERR)
            Exit Sub
        End If
        TreeView1.Nodes(RootTreeNodeText).Nodes(alName).EnsureVisible()
        TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Expand()
        TreeView1.Nodes(RootTreeNodeText).Expand()
        Util.switchCursorToBusy()
        ' Each dropped path is tested separately. Folders are scanned through
        ' importNewPicsFromFolder. A single file is added only if it has an image extension and
        ' its full path is not already in the album.
        For i = LBound(files, 1) To UBound(files, 1)
            dropPath = files.GetValue(i).ToString
            If (File.GetAttributes(dropPath) And FileAttributes.Directory) = FileAttributes.Directory Then
                importNewPicsFromFolder(dropPath, alName)
            ElseIf Util.FileHasImageExtension(dropPath) AndAlso GetAlbum(alName).GetItemByFilePath(dropPath).FilePath = "" Then
                GetAlbum(alName).InsertPhotoIntoAlbum(dropPath)
                AddItemNodeToTreeIfNotExist(alName, dropPath)
            End If
        Next
        TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Expand()
        UpdateThumbnails()
        Util.restoreCursor()
    End Sub

    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Only file-list drags get the Copy effect; other data keeps the default effect, so
        ' DragDrop is not raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Closing proceeds through appExit only after confirmation; otherwise the close is cancelled
    ''' and the form stays open.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If appExitConfirmation() Then
            appExit()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub frmMain_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub

#End Region

    ''' <summary>
    ''' Returns False only when saveInfo or doRenameFile fails, with emsg filled by that call. Every
    ''' other path returns True, including a missing file and an exhausted trial, because those have
    ''' already been reported to the user. Info is written before the rename.
    ''' </summary>
    Private Function saveCurrentItem(ByRef emsg As String) As Boolean
        Dim ret As Boolean = False
        Dim renameSucc As Boolean = False
        Dim infoSucc As Boolean = False
        emsg = ""
        renameSucc = False
        infoSucc = False
        If Not currentAlbum Is Nothing And Not currentItem Is Nothing Then
            Dim cip As AlbumItemPhoto = currentItem
            If Not File.Exists(cip.FilePath) Then
                reportProblem("Item '" & cip.FilePath & "' cannot be saved because the file no longer exists.")
                ret = True
                Return ret
            End If
            ' In demo mode each write first checks the remaining photo update count and refuses to
            ' save at zero or below.
            If cip.NeedsInfoUpdate Then
                If licFrm.LFile1.IsDemo Then
                    If licFrm.photoUpdatesLeft <= 0 Then
                        Dim frmResults = New frmMessageBox
                        frmMessageBox.Owner = Me
                        frmMessageBox.myButtons = MessageBoxButtons.OK
                        frmMessageBox.myIcon = MessageBoxIcon.Exclamation
                        frmMessageBox.title = "Trial expired"
                        frmMessageBox.promptText = "Sorry, but the maximum number of photos that can be renamed/tagged has been exceeded. Not saving changes."
                        frmMessageBox.ShowDialog(Me)
                        ret = True
                        Return ret
                    End If
                End If
                emsg = ""
                If Not cip.saveInfo(emsg) Then
                    ret = False
                    Exit Function
                Else
                    infoSucc = True
                    updateStatusProblem("Successfully saved info to " & cip.FilePath, RESET_SECS_ERR)
                End If
            End If
            Dim newfilepath As String
            If cip.NeedsRename Then
                If licFrm.LFile1.IsDemo Then
                    If licFrm.photoUpdatesLeft <= 0 Then
                        Dim frmResults = New frmMessageBox
                        frmMessageBox.Owner = Me
                        frmMessageBox.myButtons = MessageBoxButtons.OK
                        frmMessageBox.myIcon = MessageBoxIcon.Exclamation
                        frmMessageBox.title = "Trial expired"
                        frmMessageBox.promptText = "Sorry, but the maximum number of photos that can be renamed/tagged has been exceeded. Not saving changes."
                        frmMessageBox.ShowDialog(Me)
                        ret = True
                        Return ret
                    End If
                End If
                emsg = ""
                ' The old path and the expected new path are captured before doRenameFile changes
                ' cip.FilePath, so the tree node can be matched under its old path.
                ' C:\pics\IMG_1.jpg with NewFileName "Beach" becomes C:\pics\Beach.jpg.
                Dim oldfilepath As String = cip.FilePath
                newfilepath = Path.GetDirectoryName(cip.FilePath) & "\" & cip.NewFileName & Path.GetExtension(cip.FilePath)
                If Not cip.doRenameFile(emsg) Then
                    ret = False
                    Exit Function
                Else
                    renameSucc = True
                    RenameAlbumItemNodeIfExists(currentAlbum.Title, oldfilepath, newfilepath)
                    updateStatusProblem("Successfully renamed file to " & cip.FilePath, RESET_SECS_ERR)
                    UpdateThumbnails()
                End If
            End If
            ' The trial counter drops by 1 per save call, even when both the info and the name
            ' changed.
            If licFrm.LFile1.IsDemo AndAlso (renameSucc Or infoSucc) Then
                Call licFrm.decreasePhotoUpdatesLeft(1)
            End If
        End If
        ret = True
        Return ret
    End Function

    Private Function getFormattedExifDate(ByVal inDate As String) As String
        Dim ret As String = ""
        inDate = inDate.Trim
        ' EXIF dates have the form "YYYY:MM:DD HH:MM:SS". A match guarantees that the Substring
        ' offsets below hold digits: year at 0, month at 5, day at 8, hour at 11, minute at 14 and
        ' second at 17. A month of 13 or a day of 32 fails TryParseExact and is shown as a bad
        ' date.
        Dim dtformat As Regex = New Regex("^[0-9]{4}\:[0-9]{2}\:[0-9]{2}\ [0-9]{2}\:[0-9]{2}\:[0-9]{2}$")
        If dtformat.Match(inDate).Success AndAlso DateTime.TryParseExact(inDate, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing) Then
            ret = inDate
            Dim yr As Integer
            Dim mo As Integer
            Dim dy As Integer
            Dim hr As Integer
            Dim mn As Integer
            Dim sc As Integer

            yr = Integer.Parse(inDate.Substring(0, 4))
            mo = Integer.Parse(inDate.Substring(5, 2))
            dy = Integer.Parse(inDate.Substring(8, 2))
            hr = Integer.Parse(inDate.Substring(11, 2))
            mn = Integer.Parse(inDate.Substring(14, 2))
            sc = Integer.Parse(inDate.Substring(17, 2))

            Dim thedt As DateTime = New DateTime(yr, mo, dy, hr, mn, sc)
            ' Output depends on the current culture; "2009:07:04 15:30:05" becomes "Saturday, July
            ' 4, 2009, 3:30:05 PM" in English.
            ret = thedt.ToString("dddd, MMMM d, yyyy, h\:mm\:ss tt")
        Else
            ' Empty input is returned as empty with no warning; any other non-matching text is
            ' reported and returned unchanged.
            If inDate <> "" Then
                updateStatusProblem("Bad EXIF Date Format (" & inDate & ")", RESET_SECS_ERR)
            End If
            ret = inDate
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Uses the same validation and fallback as getFormattedExifDate but gives the short form;
    ''' "2009:07:04 15:30:05" becomes "Jul 4, 2009" in English, and the time is dropped.
    ''' </summary>
    Private Function getFormattedExifDateForTreeNode(ByVal inDate As String) As String
        Dim ret As String = ""
        inDate = inDate.Trim
        Dim dtformat As Regex = New Regex("^[0-9]{4}\:[0-9]{2}\:[0-9]{2}\ [0-9]{2}\:[0-9]{2}\:[0-9]{2}$")
        If dtformat.Match(inDate).Success AndAlso DateTime.TryParseExact(inDate, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing) Then
            ret = inDate
            Dim yr As Integer
            Dim mo As Integer
            Dim dy As Integer
            Dim hr As Integer
            Dim mn As Integer
            Dim sc As Integer

            yr = Integer.Parse(inDate.Substring(0, 4))
            mo = Integer.Parse(inDate.Substring(5, 2))
            dy = Integer.Parse(inDate.Substring(8, 2))
            hr = Integer.Parse(inDate.Substring(11, 2))
            mn = Integer.Parse(inDate.Substring(14, 2))
            sc = Integer.Parse(inDate.Substring(17, 2))

            Dim thedt As DateTime = New DateTime(yr, mo, dy, hr, mn, sc)
            ret = thedt.ToString("MMM d, yyyy")
        Else
            If inDate <> "" Then
                updateStatusProblem("Bad Date Format (" & inDate & ")", RESET_SECS_ERR)
            End If
            ret = inDate
        End If
        Return ret
    End Function

End Class
