' Holds the part of the main form that handles exit confirmation, problem reporting, saving and
' loading preferences, a recursive JPEG scan and the album tree view. Preferences are copied field
' by field between form fields and My.Settings, and the auto-correction list makes the round trip
' as XML text. The tree has a root node with album nodes under it, group-date nodes under each
' album and image-file nodes under each date. Each node's Name is its key (album name, date text
' or full file path), so child collections can be indexed by that key. The Add...IfNotExist
' methods make sure each parent exists before adding a child, and every lookup recomputes an
' item's group date from album data through GetAlbum.
Imports System
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml

Imports SpeechLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "App Control"

    ''' <summary>
    ''' Returns True only when the dialog's returnCode is Yes, so No or closing the dialog another
    ''' way keeps the application running.
    ''' </summary>
    Private Function appExitConfirmation() As Boolean

        Dim result As Boolean = False
        Dim msgBox As New frmMessageBox
        frmMessageBox.Owner = Me
        frmMessageBox.myButtons = MessageBoxButtons.YesNo
        frmMessageBox.myIcon = MessageBoxIcon.Question
        frmMessageBox.title = "Confirm"
        frmMessageBox.promptText = "Do you really wish to exit? (Please make sure you have saved your albums before you exit)"
        frmMessageBox.ShowDialog(Me)
        If frmMessageBox.returnCode = Windows.Forms.DialogResult.Yes Then result = True

        Return result

    End Function

    Private Sub appExit()

        Dim emsg As String = ""
        ' A failed save is shown to the user but does not stop the exit; the End statement below
        ' still runs after the message box is dismissed.
        If Not savePreferences(emsg) Then reportProblem(emsg)

        Try

        Catch ex As Exception
            Dim msgBox As New frmMessageBox
            frmMessageBox.Owner = Me
            frmMessageBox.myButtons = MessageBoxButtons.YesNo
            frmMessageBox.myIcon = MessageBoxIcon.Question
            frmMessageBox.title = "Problem"
            frmMessageBox.promptText = "Exception before end: " & ex.Message.ToString()
            frmMessageBox.ShowDialog(Me)
        End Try

        End

    End Sub

    ''' <summary>
    ''' Used by appExit and preference handling to show a message; the steps run in order: status
    ''' bar, inactive mode, modal box, then back to command mode.
    ''' </summary>
    Public Sub reportProblem(ByVal emsg As String)

        ' Publish it in the status bar before trying anything
        updateStatusProblem(emsg, RESET_SECS_ERR)

        ' If the speech engine is active, lets try to set it to command mode
        ' because we're about to show the problem message box
        ' It may hang, but if there is already a problem, we'd want to set things to be inactive anyway
        '    to stay on the safe side of things - putting up even more messageboxes would confuse the user even more!
        Try
            Call switchToInactiveMode()
        Catch ex As Exception
        End Try

        ' The dialog is modal, so switchToCommandMode below runs only after the user closes it.
        Dim myMsgBox As New frmMessageBox
        frmMessageBox.Owner = Me
        frmMessageBox.myButtons = MessageBoxButtons.OK
        frmMessageBox.myIcon = MessageBoxIcon.Exclamation
        frmMessageBox.title = "Problem"
        frmMessageBox.promptText = "Problem: " & emsg
        frmMessageBox.ShowDialog(Me)

        ' Lets reset the engine back to command mode 
        ' Again, interrupting the reseting of the engine may not be a problem if only listen mode is available
        '  (if the command mode is available but for some reason there is a problem with this mode,
        '  the only way out of listen mode would be to exit the application)
        Try
            Call switchToCommandMode()
        Catch ex As Exception
        End Try

    End Sub


#End Region



#Region "Preferences"

    ''' <summary>
    ''' Returns True with an empty emsg only when every assignment, the serialization and Save
    ''' succeed. Any exception returns False with the message, and Save is skipped, so stored
    ''' settings stay as they were even if some in-memory My.Settings values were already changed.
    ''' </summary>
    Public Function savePreferences(ByRef emsg As String) As Boolean

        Dim result As Boolean = False
        emsg = ""

        Try

            My.Settings.speechEndTimeMS = speechEndTimeMS
            My.Settings.speechEndTimeMSFilename = speechEndTimeMSFilename
            My.Settings.speechEndTimeMSWaitFilename = speechEndTimeMSWaitFilename
            My.Settings.speechMinConfidence = speechMinConfidence
            My.Settings.UCaseFilename = UCaseFilename
            My.Settings.UCaseCaption = UCaseCaption
            My.Settings.AddPeriodToCaption = AddPeriodToCaption
            My.Settings.JumpToCaptionOnFilenameChange = JumpToCaptionOnFilenameChange
            My.Settings.AutoStopListeningOnAppFocusLoss = AutoStopListeningOnAppFocusLoss
            My.Settings.AutoChange = AutoChange
            My.Settings.SpeechCommandFont = SpeechCommandFont
            My.Settings.SpeechCommandColor = SpeechCommandColor
            My.Settings.selectedCBBackColor = selectedCBBackColor
            My.Settings.selectedTBBackColor = selectedTBBackColor

            Dim stream As New MemoryStream()
            ' The extra type array tells XmlSerializer which element type the ArrayList holds;
            ' without it, serializing AutoCorrListItem entries would throw. loadPreferences builds
            ' an identical serializer so the text can be read back.
            Dim arrayListSerializer As New XmlSerializer(GetType(System.Collections.ArrayList), New Type() {GetType(AutoCorrListItem)})
            arrayListSerializer.Serialize(stream, AutoCorrList)
            ' The XML is kept as a UTF-8 string, and loadPreferences encodes it with UTF-8 too, so
            ' accented and other non-ASCII characters come back unchanged.
            My.Settings.AutoCorrList = System.Text.Encoding.UTF8.GetString(stream.ToArray)

            ' Writes the changed My.Settings values to the user's settings store; nothing is
            ' persisted before this call.
            My.Settings.Save()
            result = True

        Catch ex As Exception
            emsg = "Error saving preferences : " & ex.Message.ToString() & ""
            result = False
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Mirrors savePreferences field for field. It returns True even when the stored
    ''' auto-correction XML cannot be parsed; in that case AutoCorrList is left as Nothing rather
    ''' than an empty list.
    ''' </summary>
    Public Function loadPreferences(ByRef emsg As String) As Boolean

        Dim result As Boolean = False
        emsg = ""

        Try

            speechEndTimeMS = My.Settings.speechEndTimeMS
            speechEndTimeMSFilename = My.Settings.speechEndTimeMSFilename
            speechEndTimeMSWaitFilename = My.Settings.speechEndTimeMSWaitFilename
            speechMinConfidence = My.Settings.speechMinConfidence
            UCaseFilename = My.Settings.UCaseFilename
            UCaseCaption = My.Settings.UCaseCaption
            AddPeriodToCaption = My.Settings.AddPeriodToCaption
            JumpToCaptionOnFilenameChange = My.Settings.JumpToCaptionOnFilenameChange
            AutoStopListeningOnAppFocusLoss = My.Settings.AutoStopListeningOnAppFocusLoss
            AutoChange = My.Settings.AutoChange

            SpeechCommandFont = My.Settings.SpeechCommandFont
            SpeechCommandColor = My.Settings.SpeechCommandColor
            selectedCBBackColor = My.Settings.selectedCBBackColor
            selectedTBBackColor = My.Settings.selectedTBBackColor

            ' Cleared first so that a parse failure below cannot leave the list from an earlier
            ' load in place.
            AutoCorrList = Nothing

            ' An empty setting means no list has been saved yet, so the list starts empty instead
            ' of being parsed.
            If My.Settings.AutoCorrList = "" Then
                AutoCorrList = New ArrayList()
            Else

                Try

                    Dim stream As New MemoryStream()
                    Dim arrayListDeserializer As New XmlSerializer(GetType(System.Collections.ArrayList), New Type() {GetType(AutoCorrListItem)})
                    Dim reader As XmlReader

                    stream = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(My.Settings.AutoCorrList))
                    ' With DTD processing prohibited, a document that contains a DTD throws here
                    ' and falls into the catch below.
                    reader = New XmlTextReader(stream) With {.DtdProcessing = DtdProcessing.Prohibit}
                    ' Use the Deserialize method to restore the object's state with
                    ' data from the XML document.
                    AutoCorrList = CType(arrayListDeserializer.Deserialize(reader), ArrayList)

                Catch ex As Exception
                    ' Malformed or unexpected XML only empties the list; the outer result still
                    ' becomes True because this inner catch swallows the exception.
                    AutoCorrList = Nothing

                End Try

            End If


            result = True

        Catch ex As Exception
            emsg = "Error loading preferences : " & ex.Message.ToString() & ""
            result = False
        End Try

        Return result

    End Function


#End Region

#Region "FileScan"


    ''' <summary>
    ''' Returns FileInfo objects for matching files under fromFolder and its subfolders, one pass
    ''' per mask, updating the status bar and the progress bar. If a pass throws, the user is asked
    ''' whether to continue. Files gathered by earlier passes are kept either way.
    ''' </summary>
    Private Function getImageFilesFromFolder(ByVal fromFolder As String) As ArrayList

        Dim filesIdx As Integer = 0

        Dim result As New ArrayList()

        ' Each mask gets its own pass with its own progress reset, so adding a mask adds a pass.
        Dim fileMasks() As String = {"*.jpg"}
        Dim fileMask As String
        Dim fi() As FileInfo
        Dim f As FileInfo

        Dim fileNum As Integer = 0
        For Each fileMask In fileMasks

            Try
                updateStatus("Looking for " & fileMask & " files...", INF_SECS)
                ' GetFiles returns the whole recursive listing at once, so a missing folder or an
                ' unreadable subfolder fails the entire pass and adds no files from this mask.
                fi = My.Computer.FileSystem.GetDirectoryInfo(fromFolder).GetFiles(fileMask, System.IO.SearchOption.AllDirectories)
                ' fileNum counts up to at most fi.Length, so Value never goes past Maximum. An
                ' empty folder gives Maximum 0 and Value 0.
                ToolStripProgressBar1.Maximum = fi.Length
                ToolStripProgressBar1.Minimum = 0
                ToolStripProgressBar1.Value = 0

                ' For 3 files, Maximum is 3 and Value steps through 1, 2 and 3.
                fileNum = 0
                For Each f In fi
                    result.Add(f)
                    fileNum += 1
                    ToolStripProgressBar1.Value = fileNum
                Next

            Catch ex As Exception

                Dim msgBox As New frmMessageBox
                frmMessageBox.Owner = Me
                frmMessageBox.myButtons = MessageBoxButtons.YesNo
                frmMessageBox.myIcon = MessageBoxIcon.Question
                frmMessageBox.title = "Problem"
                frmMessageBox.promptText = "Problem looking for files: " & ex.Message.ToString() & " : " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString()) & ". Continue?"
                frmMessageBox.ShowDialog(Me)

                ' Only an explicit No stops the scan; Yes moves on to the next mask.
                If frmMessageBox.returnCode = Windows.Forms.DialogResult.No Then

                    updateStatusProblem("Import aborted.", RESET_SECS_ERR)
                    Exit For

                End If

            End Try

        Next

        ' The count covers every pass that completed, including passes before an abort.
        updateStatusProblem("Found " & result.Count & " files.", RESET_SECS_ERR)

        Return result

    End Function

#End Region


#Region "AlbumTree"

    ' AlbumTree 
    '   "Root"
    '      ==> Album Node
    '              ==> Date Node
    '                        ==> Image File Node

    Private Sub AddItemNodeToTreeIfNotExist(ByVal alName As String, ByVal alItemPath As String)

        ' For album "Trip" and item "C:\a\b.jpg", this creates "Trip" if needed, then its date
        ' node, then a child keyed "C:\a\b.jpg" with the text "b.jpg".
        If Not (AlbumItemNodeExists(alName, alItemPath)) Then

            AddAlbumNodeToTreeIfNotExist(alName)

            ' The date key is the formatted EXIF original date stored in the album. If the album
            ' or item is not found, or the date is empty, the key is NoDateTreeNodeText.
            Dim groupDate As String = GetGroupDateForItem(alName, alItemPath)

            AddGroupDateNodeToTreeIfNotExist(alName, groupDate)

            ' The key is the full path and the text is just the file name, so same-named files
            ' from different folders get separate nodes that show the same text.
            TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes(groupDate).Nodes.Add(alItemPath, Path.GetFileName(alItemPath))

        End If


    End Sub

    Private Sub AddGroupDateNodeToTreeIfNotExist(ByVal alName As String, ByVal groupDate As String)

        If Not (GroupDateNodeExists(alName, groupDate)) Then

            AddAlbumNodeToTreeIfNotExist(alName)

            ' Name and text are both the date, so later Nodes(groupDate) lookups find this node.
            TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes.Add(groupDate, groupDate)

        End If

    End Sub

    Private Sub AddAlbumNodeToTreeIfNotExist(ByVal alName As String)

        If Not AlbumNodeExists(alName) Then

            ' The album name is used as both key and text so that Nodes(alName) indexing works
            ' throughout this region.
            TreeView1.Nodes(RootTreeNodeText).Nodes.Add(alName, alName)
            ' Only album nodes get the album context menu; date and file nodes get none here.
            TreeView1.Nodes(RootTreeNodeText).Nodes(alName).ContextMenuStrip = ContextMenuStripAlbum

        End If

    End Sub

    ''' <summary>
    ''' Scans the root's children and matches on both Level and Name rather than indexing by key,
    ''' returning at the first match.
    ''' </summary>
    Private Function AlbumNodeExists(ByVal alName As String) As Boolean

        Dim result As Boolean = False

        For Each catNode As TreeNode In TreeView1.Nodes(RootTreeNodeText).Nodes
            If catNode.Level = AlbumTreeNodeLevel AndAlso catNode.Name = alName Then
                result = True
                Exit For
            End If
        Next

        Return result

    End Function

    Private Function GetGroupDateForItem(ByVal alName As String, ByVal alItemPath As String) As String

        Dim result As String = NoDateTreeNodeText

        Dim tempAlbum As Album = GetAlbum(alName)

        ' An empty Title is treated as "album not found", and the item keeps the no-date group.
        If tempAlbum.Title <> "" Then

            Dim alItem As AlbumItem = tempAlbum.GetItemByFilePath(alItemPath)

            If alItem.FilePath <> "" Then
                If alItem.OrigDateTime <> "" Then
                    ' Only a non-empty OrigDateTime is formatted; an item with no recorded date
                    ' stays in the no-date group.
                    result = getFormattedExifDateForTreeNode(CStr(alItem.OrigDateTime))
                End If
            End If

        End If

        Return result


    End Function

    ''' <summary>
    ''' Requires the date node that matches the item's current date to exist, but then searches
    ''' every date node under the album. An item filed under an older date still counts as present
    ''' as long as a node for its current date also exists.
    ''' </summary>
    Private Function AlbumItemNodeExists(ByVal alName As String, ByVal alItemPath As String) As Boolean

        Dim result As Boolean = False

        If Not AlbumNodeExists(alName) Then

            result = False

        ElseIf Not GroupDateNodeExists(alName, GetGroupDateForItem(alName, alItemPath)) Then

            result = False

        Else

            Dim foundItemNode As TreeNode = Nothing
            For Each catNode As TreeNode In TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes
                If catNode.Level = GroupDateTreeNodeLevel Then
                    For Each alItemNode As TreeNode In catNode.Nodes
                        If alItemNode.Level = AlbumItemTreeNodeLevel AndAlso alItemNode.Name = alItemPath Then
                            foundItemNode = alItemNode
                            result = True
                            Exit For
                        End If
                    Next
                End If
                If Not foundItemNode Is Nothing Then
                    Exit For
                End If
            Next

        End If

        Return result

    End Function

    ''' <summary>
    ''' Uses the same date-node precondition as AlbumItemNodeExists. After removing the item, it
    ''' also removes the date node if that node has no children left; the album node is kept even
    ''' when it has no dates left.
    ''' </summary>
    Private Sub RemoveAlbumItemNodeIfExists(ByVal alName As String, ByVal alItemPath As String)

        If Not AlbumNodeExists(alName) Then

        ElseIf Not GroupDateNodeExists(alName, GetGroupDateForItem(alName, alItemPath)) Then

        Else

            Dim parent As TreeNode = Nothing
            For Each catNode As TreeNode In TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes
                If catNode.Level = GroupDateTreeNodeLevel Then
                    For Each alItemNode As TreeNode In catNode.Nodes
                        If alItemNode.Level = AlbumItemTreeNodeLevel AndAlso alItemNode.Name = alItemPath Then
                            parent = alItemNode.Parent
                            alItemNode.Remove()
                            ' Exit For only leaves the inner loop; the parent check below stops
                            ' the outer loop.
                            Exit For
                        End If
                    Next
                End If
                If Not parent Is Nothing Then
                    Exit For
                End If
            Next

            ' For a date node that held one file, Count becomes 0 after the removal, so the date
            ' node is removed as well.
            If Not parent Is Nothing AndAlso parent.Nodes.Count < 1 Then parent.Remove()

        End If


    End Sub


    ''' <summary>
    ''' Changes the key and the text in place, so the node stays under its current date node even if
    ''' the new path's date differs. The precondition is checked with the new path's group date.
    ''' </summary>
    Private Sub RenameAlbumItemNodeIfExists(ByVal alName As String, ByVal alItemPath As String, ByVal alNewItemPath As String)

        If Not AlbumNodeExists(alName) Then

        ElseIf Not GroupDateNodeExists(alName, GetGroupDateForItem(alName, alNewItemPath)) Then

        Else

            Dim parent As TreeNode = Nothing
            For Each catNode As TreeNode In TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes
                If catNode.Level = GroupDateTreeNodeLevel Then
                    For Each alItemNode As TreeNode In catNode.Nodes
                        If alItemNode.Level = AlbumItemTreeNodeLevel AndAlso alItemNode.Name = alItemPath Then
                            parent = alItemNode.Parent
                            alItemNode.Text = Path.GetFileName(alNewItemPath)
                            alItemNode.Name = alNewItemPath
                            ' Returning at once also skips the outer loop, so only the first node
                            ' with a matching key is renamed.
                            Exit Sub
                        End If
                    Next
                End If
                If Not parent Is Nothing Then
                    Exit Sub
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Setting SelectedNode raises the TreeView's selection events, so any selection handler runs
    ''' for this node. Nothing happens when the album, the date node or the item cannot be found.
    ''' </summary>
    Private Sub SelectAlbumItemNodeIfExists(ByVal alName As String, ByVal alItemPath As String)

        If Not AlbumNodeExists(alName) Then

        ElseIf Not GroupDateNodeExists(alName, GetGroupDateForItem(alName, alItemPath)) Then

        Else

            Dim parent As TreeNode = Nothing
            For Each catNode As TreeNode In TreeView1.Nodes(RootTreeNodeText).Nodes(alName).Nodes
                If catNode.Level = GroupDateTreeNodeLevel Then
                    For Each alItemNode As TreeNode In catNode.Nodes
                        If alItemNode.Level = AlbumItemTreeNodeLevel AndAlso alItemNode.Name = alItemPath Then
                            parent = alItemNode.Parent
                            ' The assignment makes the TreeView expand the node's parents so the
                            ' selected node is visible.
                            TreeView1.SelectedNode = alItemNode
                            Exit Sub
                        End If
                    Next
                End If
                If Not parent Is Nothing Then
                    Exit Sub
                End If
            Next

        End If

    End Sub

#End Region


End Class
