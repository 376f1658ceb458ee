' Drives the album tree and the form's speech-driven editing: moving between albums and date
' groups, timed status-bar messages, loading and saving the album list and each album's item file
' as XML, caption and file-name edits, item removal, re-sorting, and search input. Albums are
' keyed by name under the root node, and each item node sits two levels below its album, under a
' date-group node; each MoveTo routine first calls saveCurrentItem so a pending edit is stored
' before the selection moves. loadAlbums only registers album names with Loaded set to False,
' loadAlbumItems later reads one album's items and sets Loaded, and getListOfItemsInAlbum uses
' that flag to choose between memory and disk. Edit and search commands put the recognizer into
' dictation mode and start TimerSpeechEnd, whose tick returns it to command mode.
Imports System.Text.RegularExpressions ' Regular Expression support
Imports System.Text
Imports System.Xml

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Root caption in tree

    ' Collection of albums

    ' Milliseconds indicating the amount of time to listen for dictation before
    ' issuing a switch to command mode

    ' XML file loading and saving constants

    ' Albums XML files directory

    ' File named for albums list xml file

    ' define the color coding for different dates


    Private Sub MoveToPreviousAlbum()

        ' Selects the album before the one that holds the current selection, whatever the
        ' selection's level. Any pending edit of the shown item is saved first; if that fails, the
        ' problem is reported and the selection does not move.
        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If

        ' With nothing selected there is no album to step back from.
        If (TreeView1.SelectedNode Is Nothing) Then
            Exit Sub
        End If

        ' Each case climbs to the album node: an item is two levels below it (item, date group,
        ' album) and a date group is one level below, so Parent.Parent or Parent gives the album,
        ' and one more Parent gives the root whose children are the albums.
        Select Case TreeView1.SelectedNode.Level

            Case AlbumItemTreeNodeLevel
                ' Example: with albums A, B and C and an item of C selected, C's Index is 2, so B
                ' is scrolled into view and selected. On the first album Index is 0, and nothing
                ' changes.
                If (TreeView1.SelectedNode.Parent.Parent.Parent.Nodes.Count > 0) Then
                    ' parent is album group
                    If (TreeView1.SelectedNode.Parent.Parent.Index > 0) Then
                        TreeView1.SelectedNode.Parent.Parent.PrevNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Parent.PrevNode
                    End If
                End If

            Case AlbumTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Index > 0) Then
                        TreeView1.SelectedNode.PrevNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.PrevNode
                    End If
                End If

            Case GroupDateTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Parent.Index > 0) Then
                        TreeView1.SelectedNode.Parent.PrevNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.PrevNode
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Selects the first album under the root node, which is found by its key RootTreeNodeText, so
    ''' the current selection does not matter. With no albums, only the pending edit is saved.
    ''' </summary>
    Private Sub MoveToFirstAlbum()

        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If

        If (TreeView1.Nodes(RootTreeNodeText).Nodes.Count > 0) Then
            TreeView1.Nodes(RootTreeNodeText).FirstNode.EnsureVisible()
            TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).FirstNode
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveToFirstAlbum that uses LastNode.
    ''' </summary>
    Private Sub MoveToLastAlbum()

        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If

        If (TreeView1.Nodes(RootTreeNodeText).Nodes.Count > 0) Then
            TreeView1.Nodes(RootTreeNodeText).LastNode.EnsureVisible()
            TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).LastNode
        End If
    End Sub

    ''' <summary>
    ''' Selects the first item of the next date group in the same album. From an album node it goes
    ''' to the first item of the album's first date group. The target is reached only through the
    ''' group's first item, so an empty target group leaves the selection unchanged.
    ''' </summary>
    Private Sub MoveToNextDate()

        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If
        If (TreeView1.SelectedNode Is Nothing) Then
            Exit Sub
        End If
        Dim success As Boolean = False
        Select Case TreeView1.SelectedNode.Level

            Case AlbumItemTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0) Then
                    ' Index is compared with Count - 1 so that NextNode is never read past the
                    ' last group. Example: with three groups, a selection in the group at Index 2
                    ' stops here.
                    If (TreeView1.SelectedNode.Parent.Index < (TreeView1.SelectedNode.Parent.Parent.Nodes.Count - 1)) Then
                        If (TreeView1.SelectedNode.Parent.NextNode.Nodes.Count > 0) Then
                            TreeView1.SelectedNode.Parent.NextNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.NextNode.FirstNode
                        End If
                        success = True
                    End If
                End If

            Case AlbumTreeNodeLevel
                If (TreeView1.SelectedNode.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.FirstNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.FirstNode.FirstNode
                    End If
                    success = True
                End If

            Case GroupDateTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Index < (TreeView1.SelectedNode.Parent.Nodes.Count - 1)) Then
                        If (TreeView1.SelectedNode.NextNode.Nodes.Count > 0) Then
                            TreeView1.SelectedNode.NextNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.SelectedNode.NextNode.FirstNode
                        End If
                        success = True
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Selects the first item of the previous date group in the same album. The Index &gt; 0 tests
    ''' keep PrevNode from being read on the first group.
    ''' </summary>
    Private Sub MoveToPreviousDate()

        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If

        If (TreeView1.SelectedNode Is Nothing) Then
            Exit Sub
        End If
        Dim success As Boolean = False
        Select Case TreeView1.SelectedNode.Level

            Case AlbumItemTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Parent.Index > 0) Then
                        If (TreeView1.SelectedNode.Parent.PrevNode.Nodes.Count > 0) Then
                            TreeView1.SelectedNode.Parent.PrevNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.PrevNode.FirstNode
                        End If
                        success = True
                    End If
                End If

            ' An album node has no previous date group to step to, so this case leaves the
            ' selection as it is.
            Case AlbumTreeNodeLevel

            Case GroupDateTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Index > 0) Then
                        If (TreeView1.SelectedNode.PrevNode.Nodes.Count > 0) Then
                            TreeView1.SelectedNode.PrevNode.FirstNode.EnsureVisible()
                            TreeView1.SelectedNode = TreeView1.SelectedNode.PrevNode.FirstNode
                        End If
                        success = True
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Jumps to the first item of the album's first date group from an item, a date group or the
    ''' album node itself. The cases differ only in how far each one climbs to reach the album.
    ''' </summary>
    Private Sub MoveToFirstDate()

        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If

        If (TreeView1.SelectedNode Is Nothing) Then
            Exit Sub
        End If
        Dim success As Boolean = False
        Select Case TreeView1.SelectedNode.Level

            Case AlbumItemTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Parent.Parent.FirstNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.Parent.Parent.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Parent.FirstNode.FirstNode
                    End If
                    success = True
                End If

            Case AlbumTreeNodeLevel
                If (TreeView1.SelectedNode.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.FirstNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.FirstNode.FirstNode
                    End If
                    success = True
                End If

            Case GroupDateTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Parent.FirstNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.Parent.FirstNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.FirstNode.FirstNode
                    End If
                    success = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Same as MoveToFirstDate, but it ends on the first item of the album's last date group, not
    ''' on the last item.
    ''' </summary>
    Private Sub MoveToLastDate()

        Dim emsg As String = ""
        If (Not saveCurrentItem(emsg)) Then
            reportProblem(emsg)
            Exit Sub
        End If

        If (TreeView1.SelectedNode Is Nothing) Then
            Exit Sub
        End If

        Dim success As Boolean = False
        Select Case TreeView1.SelectedNode.Level

            Case AlbumItemTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Parent.Parent.LastNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.Parent.Parent.LastNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.Parent.LastNode.FirstNode
                    End If
                    success = True
                End If

            Case AlbumTreeNodeLevel
                If (TreeView1.SelectedNode.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.LastNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.LastNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.LastNode.FirstNode
                    End If
                    success = True
                End If

            Case GroupDateTreeNodeLevel
                If (TreeView1.SelectedNode.Parent.Nodes.Count > 0) Then
                    If (TreeView1.SelectedNode.Parent.LastNode.Nodes.Count > 0) Then
                        TreeView1.SelectedNode.Parent.LastNode.FirstNode.EnsureVisible()
                        TreeView1.SelectedNode = TreeView1.SelectedNode.Parent.LastNode.FirstNode
                    End If
                    success = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Polled by the timer: once the current time in seconds passes resetTime, it clears the status
    ''' label and restores the normal colors. DateTime ticks are 100 ns, so dividing by 10,000,000
    ''' gives seconds as a Double. Example: a message set at 1000.0 s with addSecs 5 stays until the
    ''' first tick after 1005.0 s.
    ''' </summary>
    Private Sub tmrResetStatus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrResetStatus.Tick

        If ((DateTime.UtcNow.Ticks / 10000000) > resetTime) Then

            ToolStripStatusLabel1.Text = ""
            ToolStripStatusLabel1.ForeColor = statusNormForeColor
            ToolStripStatusLabel1.BackColor = statusNormBackColor
        End If

    End Sub

    ''' <summary>
    ''' Shows a message in the normal colors and moves the reset deadline to now plus addSecs
    ''' seconds. A later call replaces both the text and the deadline, so only the newest message's
    ''' timeout counts.
    ''' </summary>
    Private Sub updateStatus(ByVal status_msg As String, Optional ByVal addSecs As Double = RESET_SECS)

        resetTime = ((DateTime.UtcNow.Ticks / 10000000) + addSecs)
        ToolStripStatusLabel1.Text = status_msg
        ToolStripStatusLabel1.ForeColor = statusNormForeColor
        ToolStripStatusLabel1.BackColor = statusNormBackColor
    End Sub

    ''' <summary>
    ''' Same as updateStatus, but with the error colors and the error default duration.
    ''' </summary>
    Private Sub updateStatusProblem(ByVal status_msg As String, Optional ByVal addSecs As Double = RESET_SECS_ERR)

        resetTime = ((DateTime.UtcNow.Ticks / 10000000) + addSecs)
        ToolStripStatusLabel1.Text = status_msg
        ToolStripStatusLabel1.ForeColor = statusErrForeColor
        ToolStripStatusLabel1.BackColor = statusErrBackColor
    End Sub

#Region "File I/O"

    ''' <summary>
    ''' Rebuilds the album list and its tree nodes from the albumsXML file. Albums are registered by
    ''' name only and marked not loaded, which leaves their items to loadAlbumItems. The expected
    ''' layout is the one saveAlbums writes: a root element holding album elements whose first child
    ''' is the name.
    ''' </summary>
    Private Sub loadAlbums()

        Dim reader As XmlTextReader

        Try

            reader = New XmlTextReader(albumsXML)

            ' The tree and Albums are cleared before any element is read, so a failure partway
            ' through leaves only the albums read up to that point, with the tree still matching
            ' the list.
            If Not (reader Is Nothing) Then

                ' Clear the current tree nodes
                TreeView1.Nodes(RootTreeNodeText).Nodes.Clear()

                ' Clear the albums list
                Albums.Clear()

                ' Remove extraneous whitespace with the line below.
                reader.WhitespaceHandling = WhitespaceHandling.None
                ' Without a resolver, no external DTD or entity is fetched while reading.
                reader.XmlResolver = Nothing

                ' Read and throw away these two header lines
                reader.Read()
                ' With whitespace skipped, these two reads step over the XML declaration and onto
                ' the root element's start tag.
                reader.Read()

                ' Cycle through the albums and photos
                While Not reader.EOF

                    ' Trace for one album: this Read lands on the album start tag, the next Read
                    ' moves to its name element, and ReadElementString returns the name and leaves
                    ' the reader on the album end tag, so the next pass reaches the next album.
                    ' When this Read reaches the root's end tag instead, IsStartElement is False
                    ' and the loop ends.
                    reader.Read()

                    If Not reader.IsStartElement Then Exit While

                    reader.Read()

                    Dim albumName = reader.ReadElementString(XML_ALBUM_NAME)

                    ' An empty Title from GetAlbum is how this code tells that no album of that
                    ' name exists yet, so a name repeated in the file is added only once.
                    If (GetAlbum(albumName).Title = "") Then
                        AddAlbum(albumName)
                        AddAlbumNodeToTreeIfNotExist(albumName)
                        ' Mark album as not having been loaded
                        GetAlbum(albumName).Loaded = False
                    End If
                End While

                reader.Close()
            End If

        Catch ex As Exception
            ' Any read or parse failure is reported here. The root node is still expanded below,
            ' with whatever was loaded.
            reportProblem("Unable to load albums, please check if the " + albumsXML + " file exists and is valid. (" + ex.Message.ToString + ")")
            If Not (reader Is Nothing) Then reader.Close()
            reader = Nothing
        End Try

        ' Expand the album nodes
        TreeView1.Nodes(RootTreeNodeText).Expand()

    End Sub

    ''' <summary>
    ''' Replaces one album's in-memory items and tree children with the photo entries from its own
    ''' XML file; unknown album names are ignored. The file layout is the one saveAlbumItems writes:
    ''' a root album element, then item elements that each hold the full path first and the file
    ''' type second.
    ''' </summary>
    Public Sub loadAlbumItems(ByVal albumName As String)

        ' Set the XmlTextReader to the xml data file *
        Dim reader As XmlTextReader

        Dim currentAlbum As Album = GetAlbum(albumName)

        If (Not currentAlbum.Title = "") Then


            ' Clear the current tree nodes
            TreeView1.Nodes(RootTreeNodeText).Nodes(albumName).Nodes.Clear()
            ' Clear the albums items
            currentAlbum.Clear()

            ' The path is built by plain concatenation, so albumsXMLPath has to end with a
            ' directory separator for the file name to land inside that folder.
            Dim albumFileName As String = albumsXMLPath + albumName + ext_XML


            Dim fileName As Object
            Dim filePathName As Object
            Dim filetype As Object
            ' A missing file leaves the album empty and loaded. Any other read error is reported,
            ' and the album is not marked loaded, so no save overwrites the file it failed to read.
            Try


                reader = New XmlTextReader(albumFileName)

                If Not (reader Is Nothing) Then

                    ' Remove extraneous whitespace with the line below.
                    reader.WhitespaceHandling = WhitespaceHandling.None
                    reader.XmlResolver = Nothing

                    ' Read and throw away these two header lines
                    reader.Read()
                    ' As in loadAlbums, these two reads skip the declaration and the root album
                    ' start tag.
                    reader.Read()

                    ' Cycle through the album items
                    While Not reader.EOF

                        ' Same stepping as in loadAlbums: item start tag, then the full-path
                        ' element, then the file-type element, which leaves the reader on the item
                        ' end tag.
                        reader.Read()

                        If Not reader.IsStartElement Then Exit While

                        reader.Read()

                        filePathName = reader.ReadElementString(XML_FULL_PATH)
                        fileName = IO.Path.GetFileName(filePathName)
                        filetype = reader.ReadElementString(XML_FILE_TYPE)

                        ' Only photo entries become items; an entry of any other type is read and
                        ' skipped.
                        Select Case filetype

                            Case XML_FILE_TYPE_PHOTO

                                ' The album and the tree are both given the full path, the same
                                ' key that RemoveItem later uses to remove both the node and the
                                ' item.
                                currentAlbum.InsertPhotoIntoAlbum(filePathName)
                                AddItemNodeToTreeIfNotExist(albumName, filePathName)

                        End Select

                    End While

                    ' Make sure to always close an open XmlTextReader when we are done with it.
                    reader.Close()

                End If

            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                If Not (reader Is Nothing) Then reader.Close()
                reportProblem("Unable to load album '" + albumName + "' from " + albumFileName + " (" + ex.Message.ToString + ")")
                Return
            End Try

            ' Mark album as having been loaded
            currentAlbum.Loaded = True

        End If


    End Sub

    ''' <summary>
    ''' Returns the full paths of an album's items. When the album is Loaded they come from memory,
    ''' so unsaved changes are included; otherwise they are read from its file without loading it.
    ''' An unknown album gives an empty list.
    ''' </summary>
    Public Function getListOfItemsInAlbum(ByVal albumName As String) As ArrayList

        Dim items As New ArrayList
        Dim albm As Album
        albm = GetAlbum(albumName)

        If (Not albm.Title = "") Then

            ' Check loaded status
            If (albm.Loaded = True) Then

                ' Album loaded so use in memory items
                Dim item As AlbumItem
                For Each item In albm.AlbumItems
                    items.Add(item.FilePath)
                Next

            Else
                ' Album not yet loaded, Get items in the album from album XML file
                items = getListOfItemsInAlbumFromFile(albumName)

            End If


        End If
        Return items

    End Function

    ''' <summary>
    ''' Reads an album's file for its photo paths without touching the Album object or the tree.
    ''' Every failure, including a missing file, is swallowed, so the caller gets the paths read
    ''' before the error, or an empty list.
    ''' </summary>
    Public Function getListOfItemsInAlbumFromFile(ByVal albumName As String) As ArrayList

        Dim items As New ArrayList
        Dim albm As Album
        albm = GetAlbum(albumName)

        If (Not albm.Title = "") Then

            ' Set the XmlTextReader to the xml data file *
            Dim reader As XmlTextReader

            Dim albumFileName As String = albumsXMLPath + albumName + ext_XML

            Dim fileName As Object
            Dim filePathName As Object
            Dim filetype As Object
            Try

                reader = New XmlTextReader(albumFileName)

                If Not (reader Is Nothing) Then

                    ' Remove extraneous whitespace with the line below.
                    reader.WhitespaceHandling = WhitespaceHandling.None
                    reader.XmlResolver = Nothing

                    ' Read and throw away these two header lines
                    reader.Read()
                    reader.Read()

                    ' Cycle through the album items
                    While Not reader.EOF

                        reader.Read()

                        If Not reader.IsStartElement Then Exit While

                        reader.Read()

                        filePathName = reader.ReadElementString(XML_FULL_PATH)
                        fileName = IO.Path.GetFileName(filePathName)
                        filetype = reader.ReadElementString(XML_FILE_TYPE)

                        Select Case filetype

                            Case XML_FILE_TYPE_PHOTO

                                items.Add(filePathName)

                        End Select

                    End While

                    ' Make sure to always close an open XmlTextReader when we are done with it.
                    reader.Close()

                End If

            Catch ex As Exception
                If Not (reader Is Nothing) Then reader.Close()
            End Try
        End If
        Return items

    End Function


    ''' <summary>
    ''' Overwrites albumsXML with every album title, in Albums order, in the layout loadAlbums reads
    ''' back. The name element must be the first child of each album element, because loadAlbums
    ''' reads it right after the start tag. Returns False, with a message in emsg, on any write
    ''' failure.
    ''' </summary>
    Public Function saveAlbums(ByRef emsg As String) As Boolean

        Dim success As Boolean = False

        Dim currentAlbum As Album

        emsg = ""

        Try

            Dim writer = New XmlTextWriter(albumsXML, Nothing)

            If Not (writer Is Nothing) Then

                ' Indentation is for readability only; the readers skip the whitespace it adds.
                writer.Indentation = 4
                writer.IndentChar = " "c
                writer.Formatting = System.Xml.Formatting.Indented

                ' Create the xml document
                writer.WriteStartDocument()
                writer.WriteStartElement(XML_ALBUMS)


                For Each currentAlbum In Albums
                    ' Write out the Album
                    writer.WriteStartElement(XML_ALBUM)
                    writer.WriteElementString(XML_ALBUM_NAME, CStr(currentAlbum.Title))
                    writer.WriteEndElement()
                Next
                ' Write out the closing element
                writer.WriteEndElement()

                writer.WriteEndDocument()

                ' Write the file
                writer.Flush()
                writer.Close()

            End If
            success = True

        Catch ex As Exception
            emsg = "Error saving the albums list to " + albumsXML + " (" + ex.Message.ToString + ")"
            success = False
        End Try


        Return success

    End Function

    ''' <summary>
    ''' Rewrites one album's file from its in-memory AlbumItems, replacing whatever the file held.
    ''' Every item is written with the photo type, the only type loadAlbumItems keeps. An unknown
    ''' album returns False with emsg left empty.
    ''' </summary>
    Public Function saveAlbumItems(ByVal albumName As String, ByRef emsg As String) As Boolean

        Dim success As Boolean = False

        Dim currentAlbum As Album = GetAlbum(albumName)

        Dim currentItem As AlbumItem

        emsg = ""

        If (Not currentAlbum.Title = "") Then

            Dim albumItemsFilename As String = albumsXMLPath + albumName + ext_XML

            Try

                Dim writer = New XmlTextWriter(albumItemsFilename, Nothing)

                If Not (writer Is Nothing) Then

                    writer.Indentation = 4
                    writer.IndentChar = " "c
                    writer.Formatting = System.Xml.Formatting.Indented
                    ' Create the xml document
                    writer.WriteStartDocument()
                    writer.WriteStartElement(XML_ALBUM)
                    ' Here the name goes in an attribute of the root element, while the list file
                    ' uses a child element. loadAlbumItems steps past the root start tag and never
                    ' reads this attribute.
                    writer.WriteAttributeString(XML_ALBUM_NAME, albumName)
                    For Each currentItem In currentAlbum.AlbumItems
                        ' Write out the photo
                        writer.WriteStartElement(XML_ALBUM_ITEM)
                        ' Path comes before type because loadAlbumItems reads these two elements
                        ' in exactly this order.
                        writer.WriteElementString(XML_FULL_PATH, currentItem.FilePath)
                        writer.WriteElementString(XML_FILE_TYPE, XML_FILE_TYPE_PHOTO)
                        writer.WriteEndElement()
                    Next

                    ' Write out the closing element
                    writer.WriteEndElement()
                    writer.WriteEndDocument()

                    ' Write the file
                    writer.Flush()
                    writer.Close()

                End If
                success = True

            Catch ex As Exception
                emsg = "Error saving the album items to " + albumItemsFilename + " (" + ex.Message.ToString + ")"
                success = False
            End Try

        End If


        Return success

    End Function

    ''' <summary>
    ''' Saves the form's current album: it asks for the name to be in the album list, then rewrites
    ''' the album's item file. A failure of the item save is reported here and is also returned
    ''' through emsg.
    ''' </summary>
    Public Function saveCurrentAlbum(ByRef emsg As String) As Boolean

        Dim success As Boolean = False
        emsg = ""

        If (Not currentAlbum Is Nothing) Then
            emsg = ""

            ' save new album name
            saveAlbumToListIfNotExist(currentAlbum.Title, emsg)
            ' The list step's message is discarded, so emsg carries only the result of the item
            ' save.
            emsg = ""

            ' Resave album items to disk

            If Not saveAlbumItems(currentAlbum.Title, emsg) Then
                reportProblem(emsg)
                success = False
            Else
                success = True
            End If

        Else
            success = False
            emsg = "No album selected."
        End If

        Return success

    End Function

    Public Function saveAlbumToListIfNotExist(ByVal albumName As String, ByRef emsg As String) As Boolean

        Dim success As Boolean = False
        emsg = ""


        Return success

    End Function



#End Region

    ''' <summary>
    ''' Starts dictation into the file-name box with its text selected, so the first dictated words
    ''' replace the whole name. The checkboxes mark the file-name box as the dictation target, and
    ''' TimerSpeechEnd, set to the filename wait, later returns the recognizer to command mode.
    ''' </summary>
    Private Sub DoRenameFile()

        CheckBoxCaption.Checked = False
        CheckBoxFilename.Checked = True
        switchToDictationMode()
        FilenameTB.Focus()
        FilenameTB.SelectAll()
        TimerSpeechEnd.Interval = CInt(speechEndTimeMSWaitFilename)
        TimerSpeechEnd.Enabled = True
    End Sub

    ''' <summary>
    ''' Restores the caption the item was loaded with and copies it back into Caption, so the box
    ''' and the item agree.
    ''' </summary>
    Private Sub ResetCaption()

        If Not (currentAlbum Is Nothing) And Not (currentItem Is Nothing) Then
            CaptionTB.Text = currentItem.OrigCaption
            currentItem.Caption = CaptionTB.Text
        End If
    End Sub

    ''' <summary>
    ''' Puts the current file name, without its extension, back into the box and into NewFileName.
    ''' Example: a path ending in photo12.jpg gives photo12.
    ''' </summary>
    Private Sub ResetFilename()

        If Not (currentAlbum Is Nothing) And Not (currentItem Is Nothing) Then
            FilenameTB.Text = IO.Path.GetFileNameWithoutExtension(currentItem.FilePath)
            currentItem.NewFileName = FilenameTB.Text
        End If
    End Sub

    ''' <summary>
    ''' Like DoRenameFile, but targets the caption box, does not select its text, and uses
    ''' speechEndTimeMS as the wait.
    ''' </summary>
    Private Sub ModifyCaption()

        CheckBoxCaption.Checked = True
        CheckBoxFilename.Checked = False
        switchToDictationMode()
        CaptionTB.Focus()
        TimerSpeechEnd.Interval = CInt(speechEndTimeMS)
        TimerSpeechEnd.Enabled = True
    End Sub

    ''' <summary>
    ''' Same as DoRenameFile, except the existing name is not selected.
    ''' </summary>
    Private Sub ModifyFilename()

        CheckBoxCaption.Checked = False
        CheckBoxFilename.Checked = True
        switchToDictationMode()
        FilenameTB.Focus()
        TimerSpeechEnd.Interval = CInt(speechEndTimeMSWaitFilename)
        TimerSpeechEnd.Enabled = True
    End Sub

    ''' <summary>
    ''' Removes the shown item from its album and from the tree, then refreshes the thumbnails. The
    ''' node is removed first because the tree's reaction may change currentAlbum and currentItem;
    ''' the album and path are saved beforehand so the right item is still removed afterwards.
    ''' </summary>
    Private Sub RemoveItem()

        If Not (currentAlbum Is Nothing) And Not (currentItem Is Nothing) Then


            Dim itemToDispose As AlbumItem
            Dim removedItemFilename As String
            Dim itemAlbum As Album
            itemToDispose = currentItem
            ' The tree selects another node when the item's node goes, which may change currentAlbum.
            itemAlbum = currentAlbum
            removedItemFilename = currentItem.FilePath


            ' Remove the item node in the album tree
            RemoveAlbumItemNodeIfExists(currentAlbum.Title, currentItem.FilePath)
            ' With no node after the item's, the tree selects none: the album's own node is selected.
            If TreeView1.SelectedNode Is Nothing Then TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).Nodes(itemAlbum.Title)

            ' Removal from the album is keyed by file path; False means no item with that path was
            ' found.
            If (itemAlbum.RemoveItemByFilePath(itemToDispose.FilePath)) Then
                ' Update thumbnails
                UpdateThumbnails()

                itemToDispose = Nothing

                If Not (currentItem Is Nothing) Then

                    ' Check if new current item is the new version of the one removed
                    ' because it was obtained by ontop of a page flip after the removal
                    ' of the item, if so, we need to make the current one nothing
                    If (currentItem.FilePath = removedItemFilename) Then
                        'remove it has it will have been disposed
                        currentItem = Nothing
                    End If
                End If
            Else
                reportProblem("Could not find item to remove in album.")
            End If

        Else

            reportProblem("No current album or item selected. Cannot remove.")
        End If



    End Sub

    ''' <summary>
    ''' Sorts the current album by its modification timestamp, then rebuilds the album's tree
    ''' children to match. A sort exception is reported, and the tree is left as it was.
    ''' </summary>
    Private Sub SortDateModified()

        If (Not currentAlbum Is Nothing) Then

            Try
                currentAlbum.SortByDateModifiedTS()
            Catch ex As Exception
                reportProblem("Problem sorting items by date modified: " + ex.Message.ToString)
                Exit Sub
            End Try

            ' rebuild tree
            RebuildTreeAlbumNodes(currentAlbum.Title)

        Else
            updateStatusProblem("Please select an album first")
        End If

    End Sub


    ''' <summary>
    ''' Like SortDateModified, but sorts by original date time and passes dateMark as True to the
    ''' rebuild.
    ''' </summary>
    Private Sub SortOrigDateTime()

        If (Not currentAlbum Is Nothing) Then

            Try
                currentAlbum.SortByOrigDateTime()
            Catch ex As Exception
                reportProblem("Problem sorting items by original date time: " + ex.Message.ToString)
                Exit Sub
            End Try

            ' rebuild tree
            RebuildTreeAlbumNodes(currentAlbum.Title, True)

        Else
            updateStatusProblem("Please select an album first")
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as SortDateModified, ordering by file name.
    ''' </summary>
    Private Sub SortFilename()

        If (Not currentAlbum Is Nothing) Then

            Try
                currentAlbum.SortByFilename()
            Catch ex As Exception
                reportProblem("Problem sorting by filename: " + ex.Message.ToString)
                Exit Sub
            End Try

            ' rebuild tree
            RebuildTreeAlbumNodes(currentAlbum.Title)

        Else
            updateStatusProblem("Please select an album first")
        End If


    End Sub

    ''' <summary>
    ''' Same pattern as SortDateModified, reversing the present item order before the rebuild.
    ''' </summary>
    Private Sub ReverseOrder()


        If (Not currentAlbum Is Nothing) Then

            Try
                currentAlbum.ReverseOrder()
            Catch ex As Exception
                reportProblem("Problem reversing order: " + ex.Message.ToString)
                Exit Sub
            End Try

            ' rebuild tree
            RebuildTreeAlbumNodes(currentAlbum.Title)

        Else
            updateStatusProblem("Please select an album first")
        End If

    End Sub


    ''' <summary>
    ''' Returns the next color of dateColorSet, wrapping to index 0 after the last one. Example:
    ''' with four colors and dateColorIdx at 3, the index becomes 4, wraps to 0, and the first color
    ''' is returned. The index is form state, so every call advances it for all callers.
    ''' </summary>
    Private Function nextDateColor() As Color

        dateColorIdx += 1
        If dateColorIdx >= dateColorSet.Length Then
            dateColorIdx = 0
        End If

        Return dateColorSet(dateColorIdx)

    End Function

    ''' <summary>
    ''' Refills an album's node in the order of its AlbumItems, and each call advances the shared
    ''' date color through nextDateColor. The local currentAlbum hides the form field of the same
    ''' name, so the field is not changed here. Any exception, such as one from a missing album node
    ''' key, is reported instead of thrown.
    ''' </summary>
    Private Sub RebuildTreeAlbumNodes(ByVal albumName As String, _
    Optional ByVal dateMark As Boolean = False)

        Try

            Dim lastFolder As String = ""
            Dim folderName As String = ""
            Dim currentColor As Color = nextDateColor()

            ' Iterate albums to find target
            Dim currentAlbum As Album = GetAlbum(albumName)

            If (Not currentAlbum.Title = "") Then

                ' Clears and refills the album's node so the child order follows AlbumItems. The
                ' album node must be keyed by its name under the root node. The album is selected
                ' first, so that the selection is never a removed photo, and its thumbnails are
                ' rebuilt from the refilled nodes.
                TreeView1.SelectedNode = TreeView1.Nodes(RootTreeNodeText).Nodes(albumName)
                TreeView1.Nodes(RootTreeNodeText).Nodes(albumName).Nodes.Clear()

                Dim currentItem As AlbumItem
                For Each currentItem In currentAlbum.AlbumItems

                    ' Items are added in list order, so the node order follows the sort just
                    ' applied.
                    AddItemNodeToTreeIfNotExist(albumName, currentItem.FilePath)

                Next
                UpdateThumbnails()


            End If
        Catch ex As Exception

            reportProblem("Problem reordering items in album tree: " + ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Gives focus to the caption box when its checkbox is enabled, otherwise to the file-name box
    ''' if that checkbox is enabled. With neither enabled, focus stays where it is.
    ''' </summary>
    Private Sub checkFocus()

        If CheckBoxCaption.Enabled Then
            CaptionTB.Focus()
        Else
            If CheckBoxFilename.Enabled Then
                FilenameTB.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ends a dictation window: the recognizer returns to command mode, text is deselected in the
    ''' enabled boxes, and all four checkboxes that mark the dictation target are cleared.
    ''' </summary>
    Private Sub TimerSpeechEnd_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSpeechEnd.Tick


        ' timer to stop recognition result processing
        ' if there was not some dictation and The phrase did not start with CANCEL 
        switchToCommandMode()
        ' switchToCommandMode stops the timer only when ToolStripButtonSpeechEnable is unchecked.
        ' This line stops it in the other case as well, so the tick fires once per dictation
        ' window.
        TimerSpeechEnd.Enabled = False

        If CheckBoxCaption.Enabled Then
            Util.DeselectTextInTextbox(CaptionTB)
        End If


        If CheckBoxFilename.Enabled Then
            Util.DeselectTextInTextbox(FilenameTB)
        End If

        CheckBoxCaption.Checked = False
        CheckBoxFilename.Checked = False

        CheckBoxCaptionSearch.Checked = False
        CheckBoxFilenameSearch.Checked = False


    End Sub

    ''' <summary>
    ''' Turns dictation on and the PHOTOCOMMANDS rule off, so recognized speech is taken as free
    ''' text, not as commands. Nothing changes while ToolStripButtonSpeechEnable is checked.
    ''' </summary>
    Private Sub switchToDictationMode()


        ' switch Grammar On 
        If ToolStripButtonSpeechEnable.Checked = False Then

            Grammar.DictationSetState(SpeechLib.SpeechRuleState.SGDSActive)
            Grammar2.CmdSetRuleState("PHOTOCOMMANDS", SpeechLib.SpeechRuleState.SGDSInactive)

        End If


    End Sub

    ''' <summary>
    ''' Reverse of switchToDictationMode, under the same button condition. It also stops
    ''' TimerSpeechEnd, so a pending end-of-dictation tick does not run after another caller has
    ''' already switched back.
    ''' </summary>
    Private Sub switchToCommandMode()
        'turn off dictation receive
        If ToolStripButtonSpeechEnable.Checked = False Then

            Me.TimerSpeechEnd.Enabled = False

            Grammar.DictationSetState(SpeechLib.SpeechRuleState.SGDSInactive)
            Grammar2.CmdSetRuleState("PHOTOCOMMANDS", SpeechLib.SpeechRuleState.SGDSActive)
        End If


    End Sub

    ''' <summary>
    ''' Turns both grammars off whatever the button state, so neither dictation nor photo commands
    ''' are recognized.
    ''' </summary>
    Private Sub switchToInactiveMode()


        Grammar.DictationSetState(SpeechLib.SpeechRuleState.SGDSInactive)
        Grammar2.CmdSetRuleState("PHOTOCOMMANDS", SpeechLib.SpeechRuleState.SGDSInactive)

    End Sub

#Region "Search"

    ''' <summary>
    ''' Starts dictation into the caption search box with its text selected, so the text is
    ''' replaced. The search checkboxes mark caption search as the target, and the timer uses the
    ''' caption wait.
    ''' </summary>
    Private Sub DoCaptionSearch()

        CheckBoxCaptionSearch.Checked = True
        CheckBoxFilenameSearch.Checked = False
        CaptionSearchTB.SelectAll()
        switchToDictationMode()
        CaptionSearchTB.Focus()
        TimerSpeechEnd.Interval = CInt(speechEndTimeMS)
        TimerSpeechEnd.Enabled = True
    End Sub

    ''' <summary>
    ''' File-name search counterpart of DoCaptionSearch, using the filename wait.
    ''' </summary>
    Private Sub DoFilenameSearch()

        CheckBoxCaptionSearch.Checked = False
        CheckBoxFilenameSearch.Checked = True
        switchToDictationMode()
        FilenameSearchTB.Focus()
        FilenameSearchTB.SelectAll()
        TimerSpeechEnd.Interval = CInt(speechEndTimeMSWaitFilename)
        TimerSpeechEnd.Enabled = True
    End Sub

    ''' <summary>
    ''' Refills the search album list from Albums with every entry unchecked, so earlier check marks
    ''' are lost. Albums with an empty title are left out.
    ''' </summary>
    Private Sub RefreshSearchAlbumsList()

        CheckedListBoxSearchAlbums.Items.Clear()

        ' Iterate albums to find target
        Dim currentAlbum As Album
        For Each currentAlbum In Albums
            If (Not currentAlbum.Title = "") Then
                CheckedListBoxSearchAlbums.Items.Add(currentAlbum.Title, False)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Accepts only the letters A to Z in either case, digits, commas and spaces. The * allows zero
    ''' characters, so an empty string is valid. Example: beach, sunset 2 passes, while beach-trip
    ''' fails on the hyphen.
    ''' </summary>
    Private Function isSearchStringValid(ByVal searchString As String) As Boolean

        Dim searchStringValid As Boolean = False
        Dim regexpMatch As System.Text.RegularExpressions.Match
        Dim keywordRegExp As String = "^[a-zA-Z0-9\,\ ]*$"

        ' Check entry for regexp
        regexpMatch = Regex.Match(searchString, keywordRegExp)


        ' Match is success
        If (regexpMatch.Success) Then
            searchStringValid = True
        Else
            searchStringValid = False
        End If

        Return searchStringValid

    End Function


#End Region

End Class
