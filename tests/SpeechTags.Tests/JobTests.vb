Imports System.Drawing
Imports System.Drawing.Printing
Imports SpeechLib

''' <summary>One short test a job of the program (../shared/NOTES.md), run as a user runs it.</summary>
Public Class JobTests

    ''' <summary>
    ''' A fresh trial licence shows 30 days and 100 photos left, and Continue must hide the licence
    ''' window while the main window stays visible behind it.
    ''' </summary>
    <Fact>
    Public Sub StartBehindTrialLicence()
        Test(Sub(dir)
                 Dim lic = SpeechTags.My.MyProject.Forms.frmLicense
                 lic.Show()
                 Assert.Equal("30", lic.LabelDaysLeft.Text)
                 Assert.Equal("100", lic.LabelPhotosLeft.Text)
                 lic.ButtonContinue.PerformClick()
                 Assert.False(lic.Visible)
                 Assert.True(SpeechTags.My.MyProject.Forms.frmMain.Visible)
             End Sub)
    End Sub

    ''' <summary>
    ''' Each dialog's handler is set up before the click that opens it, and the activation uses an
    ''' ID and password that the program refuses.
    ''' </summary>
    <Fact>
    Public Sub ActivationIsRefused()
        Test(Sub(dir)
                 Dim m = StartMain()
                 ' The main window's Buy/Activate asks first, then shows the licence screen again.
                 Press("Confirm", "Yes")
                 m.ToolStripButtonBuyActivate.PerformClick()
                 Assert.True(m.licFrm.Visible)
                 Answer("Activate SpeechTags", Sub(f)
                                                   Dim a = CType(f, frmActivate)
                                                   a.TextBoxLicenseID.Text = "12345"
                                                   a.TextBoxPassword.Text = "secret"
                                                   a.ButtonOK.PerformClick()
                                               End Sub)
                 ' The Failure handler sets refused, so the assertion after Activate proves that
                 ' the refusal message appeared, and the licence file still counts as a demo
                 ' afterwards.
                 Dim refused = False
                 Answer("Failure", Sub(f)
                                       refused = True
                                       f.Close()
                                   End Sub)
                 m.licFrm.ButtonActivate.PerformClick()
                 Assert.True(refused)
                 Assert.True(m.licFrm.LFile1.IsDemo)
             End Sub)
    End Sub

    ''' <summary>
    ''' One album goes through its whole life here: it is made as Trip and given a.jpg, then renamed
    ''' to Holiday, saved and closed, then read back by a new main window, then its file is spoiled,
    ''' and finally it is removed.
    ''' </summary>
    <Fact>
    Public Sub AlbumsAreMadeRenamedSavedClosedLoadedAndRemoved()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Type("New Album Name", "Trip")
                 m.NewAlbumToolStripMenuItemNewAlbum1.PerformClick()
                 m.TreeView1.SelectedNode = Node(m, "Trip")
                 Drop(m, Photo(Path.Combine(dir, "a.jpg")))
                 Type("Rename Album", "Holiday")
                 m.RenameAlbumToolStripMenuItem1.PerformClick()
                 m.SaveAllAlbumsToolStripMenuItem.PerformClick()
                 Press("Confirm", "Yes")
                 m.CloseAlbumToolStripMenuItem2.PerformClick()
                 ' A closed album keeps its own tree node but has no photo nodes under it.
                 Assert.Equal(0, Node(m, "Holiday").Nodes.Count)
                 m.Dispose()

                 ' Once the old form is disposed, My.Forms hands out a new frmMain, so the album
                 ' below is read from disk and not from memory.
                 Dim again = SpeechTags.My.MyProject.Forms.frmMain
                 again.Show()
                 again.TreeView1.SelectedNode = Node(again, "Holiday")
                 Assert.NotNull(Node(again, "a.jpg"))
                 ' An album file that an unreadable item spoils is reported, and Save All leaves it as it was.
                 Press("Confirm", "Yes")
                 again.CloseAlbumToolStripMenuItem2.PerformClick()
                 ' The album is stored as Holiday.xml under the test folder's .config directory.
                 Dim holiday = Path.Combine(dir, ".config", "SpeechTagsData", "albums", "Holiday.xml")
                 ' An item whose only child is an empty note element is added before the closing
                 ' album tag, which gives a file the program reports as a problem; broken keeps
                 ' its exact text for the comparison after Save All.
                 File.WriteAllText(holiday, File.ReadAllText(holiday).Replace("</album>", "<item><note /></item></album>"))
                 Dim broken = File.ReadAllText(holiday)
                 Answer("Problem", Sub(f) f.Close())
                 again.TreeView1.SelectedNode = Node(again, "Holiday")
                 again.SaveAllAlbumsToolStripMenuItem.PerformClick()
                 ' Save All must leave the spoiled file byte for byte as it was.
                 Assert.Equal(broken, File.ReadAllText(holiday))
                 Press("Confirm", "Yes")
                 again.RemoveAlbumToolStripMenuItem1.PerformClick()
                 ' Removing the album drops its node and also clears the current album.
                 Assert.Null(Node(again, "Holiday"))
                 Assert.Null(again.currentAlbum)
             End Sub)
    End Sub

    ''' <summary>
    ''' Photos arrive in four ways: one dropped file, two files picked in the import dialog, a
    ''' folder that has a subfolder, and a dropped folder. The final list keeps the order in which
    ''' they were brought in.
    ''' </summary>
    <Fact>
    Public Sub PhotosAreImportedFromFilesFolderAndDrop()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Dim pics = Directory.CreateDirectory(Path.Combine(dir, "pics", "sub")).Parent.FullName
                 Dim more = Directory.CreateDirectory(Path.Combine(dir, "more")).FullName
                 Photo(Path.Combine(pics, "sub", "c.jpg"))
                 Photo(Path.Combine(more, "d.jpg"))
                 Dim a = Photo(Path.Combine(dir, "a.jpg")), b = Photo(Path.Combine(dir, "b.jpg"))
                 Drop(m, Photo(Path.Combine(dir, "dropped.jpg")))
                 m.TreeView1.SelectedNode = Node(m, "Album 1")
                 Answer("Import files...", Sub(f)
                                               ' Both paths go into the dialog's editable combo box
                                               ' as one quoted, space-separated list, and then Open
                                               ' is pressed.
                                               Controls(f).OfType(Of ComboBox).First(Function(x) x.DropDownStyle = ComboBoxStyle.DropDown).Text = """" & a & """ """ & b & """"
                                               Press("Import files...", "Open")
                                           End Sub)
                 m.FilesToolStripMenuItem.PerformClick()
                 m.importNewPicsFromFolderBrowser.SelectedPath = pics ' the folder the user browses to
                 Press("Browse For Folder", "OK")
                 m.FolderToolStripMenuItem.PerformClick()
                 Drop(m, more)
                 ' c.jpg sits in pics/sub, so its presence shows that folder import descends into
                 ' subfolders, while d.jpg comes from the dropped folder.
                 Assert.Equal({"dropped.jpg", "a.jpg", "b.jpg", "c.jpg", "d.jpg"}, Items(m))
             End Sub)
    End Sub

    ''' <summary>
    ''' a and b share 1 January 2020 and c is on 2 February, so the date moves jump between those
    ''' two days rather than photo by photo.
    ''' </summary>
    <Fact>
    Public Sub BrowseMovesThroughPhotosDatesAndAlbums()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Drop(m, Photo(Path.Combine(dir, "a.jpg"), "First", "2020:01:01 10:00:00"), Photo(Path.Combine(dir, "b.jpg"), "Second", "2020:01:01 11:00:00"),
                      Photo(Path.Combine(dir, "c.jpg"), , "2020:02:02 10:00:00"))
                 Type("New Album Name", "Other")
                 m.NewAlbumToolStripMenuItemNewAlbum1.PerformClick()
                 m.TreeView1.SelectedNode = Node(m, "Album 1")
                 m.ToolStripButtonNext.PerformClick()
                 ' The filename box shows the name without its extension, and the caption box
                 ' shows the caption written into the photo.
                 Assert.Equal({"a.jpg", "First", "a"}, {m.TreeView1.SelectedNode.Text, m.CaptionTB.Text, m.FilenameTB.Text})
                 ' The EXIF date 2020:01:01 is shown written out in full, so only its day part is
                 ' checked.
                 Assert.Contains("January 1, 2020", m.LabelOrigDateTime.Text)
                 m.ToolStripButtonNext.PerformClick()
                 Assert.Equal("Second", m.CaptionTB.Text)
                 m.ToolStripButtonNext.PerformClick()
                 Assert.Equal("c.jpg", m.TreeView1.SelectedNode.Text)
                 m.ToolStripButtonPrevious.PerformClick()
                 Assert.Equal("b.jpg", m.TreeView1.SelectedNode.Text)
                 m.ToolStripButtonFirst.PerformClick()
                 Assert.Equal("a.jpg", m.TreeView1.SelectedNode.Text)
                 ' The second thumbnail's OnClick is called through Priv, and it must select b.jpg
                 ' in the tree.
                 Priv(m.ThumbnailListView1.Items(1), "OnClick", EventArgs.Empty)
                 Assert.Equal("b.jpg", m.TreeView1.SelectedNode.Text)
                 m.ToolStripButtonLast.PerformClick()
                 Assert.Equal("c.jpg", m.TreeView1.SelectedNode.Text)
                 ' From c.jpg, Previous Date lands on a.jpg, the first photo of 1 January, not on
                 ' b.jpg.
                 m.PreviousDateToolStripMenuItem.PerformClick()
                 Assert.Equal("a.jpg", m.TreeView1.SelectedNode.Text)
                 m.NextDateToolStripMenuItem.PerformClick()
                 Assert.Equal("c.jpg", m.TreeView1.SelectedNode.Text)
                 ' Album moves go between the albums at the top of the tree, so Next from Album 1
                 ' reaches Other, which was made above.
                 m.NextAlbumToolStripMenuItem.PerformClick()
                 Assert.Equal("Other", m.TreeView1.SelectedNode.Text)
                 m.PreviousAlbumToolStripMenuItem.PerformClick()
                 Assert.Equal("Album 1", m.TreeView1.SelectedNode.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub CaptionAndNameAreSavedWhileTagsRemain()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Dim b = Photo(Path.Combine(dir, "b.jpg"))
                 Drop(m, Photo(Path.Combine(dir, "a.jpg")), b)
                 m.TreeView1.SelectedNode = Node(m, "a.jpg")
                 ' The spoken command starts caption dictation, and the words heard next become
                 ' the caption text.
                 SpSharedRecoContext.Hear("dictate caption")
                 SpSharedRecoContext.Hear("a day at the beach")
                 Pump(m.speechEndTimeMS + 500) ' the pause ends dictation, adding the closing period
                 m.FilenameTB.Text = "beach"
                 m.ToolStripButtonNext.PerformClick() ' moving on saves the photo
                 ' The caption comes back with a capital and a closing period, and it is stored in
                 ' the renamed file beach.jpg.
                 Assert.Equal("A day at the beach.", Util.getFileIPTCCaption(Path.Combine(dir, "beach.jpg")))
                 ' The rename moves the file rather than copying it, so a.jpg no longer exists.
                 Assert.False(File.Exists(Path.Combine(dir, "a.jpg")))
                 Assert.NotNull(Node(m, "beach.jpg"))
                 ' One saved photo takes the trial from 100 to 99 photos left.
                 Assert.Equal("99", m.licFrm.LabelPhotosLeft.Text)

                 ' Taking off 99 more leaves 99 - 99 = 0, so the caption typed next on b.jpg
                 ' cannot be saved.
                 m.licFrm.decreasePhotoUpdatesLeft(99)
                 m.CaptionTB.Text = "Sunset"
                 ' At 0 tags nothing is saved; the move and the new selection each say so.
                 Press("Trial expired", "OK", 2)
                 m.ToolStripButtonPrevious.PerformClick()
                 ' b.jpg was made without a caption and still has none.
                 Assert.Equal("", Util.getFileIPTCCaption(b))
             End Sub)
    End Sub

    <Fact>
    Public Sub PhotosAreSortedReversedAndRemoved()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Dim day = "2020:03:04 "
                 ' The original times are b 08:00, c 10:00 and a 12:00, and the modified dates set
                 ' below are c 2020, a 2021 and b 2022. Sorting by name gives a, b, c; by date
                 ' taken gives b, c, a; by date modified gives c, a, b.
                 Drop(m, Photo(Path.Combine(dir, "c.jpg"), , day & "10:00:00"), Photo(Path.Combine(dir, "a.jpg"), , day & "12:00:00"), Photo(Path.Combine(dir, "b.jpg"), , day & "08:00:00"))
                 File.SetLastWriteTime(Path.Combine(dir, "a.jpg"), New Date(2021, 1, 1))
                 File.SetLastWriteTime(Path.Combine(dir, "b.jpg"), New Date(2022, 1, 1))
                 File.SetLastWriteTime(Path.Combine(dir, "c.jpg"), New Date(2020, 1, 1))
                 m.TreeView1.SelectedNode = Node(m, "c.jpg")
                 m.SortByFileNameToolStripMenuItem.PerformClick()
                 Assert.Equal({"a.jpg", "b.jpg", "c.jpg"}, Items(m))
                 ' The thumbnail strip must show the same order as the tree.
                 Assert.Equal(Items(m), m.ThumbnailListView1.Items.Select(Function(t) t.Text))
                 m.ToolStripButtonNext.PerformClick()
                 Assert.Equal("a.jpg", m.TreeView1.SelectedNode.Text)
                 ' Reverse flips the current order, so a, b, c becomes c, b, a.
                 m.ReverseOrderToolStripMenuItem.PerformClick()
                 Assert.Equal({"c.jpg", "b.jpg", "a.jpg"}, Items(m))
                 Assert.Equal(Items(m), m.ThumbnailListView1.Items.Select(Function(t) t.Text))
                 m.SortByOriginalDateAndTimeToolStripMenuItem.PerformClick()
                 Assert.Equal({"b.jpg", "c.jpg", "a.jpg"}, Items(m))
                 m.SortByDateModifiedToolStripMenuItem.PerformClick()
                 Assert.Equal({"c.jpg", "a.jpg", "b.jpg"}, Items(m))
                 m.TreeView1.SelectedNode = Node(m, "a.jpg")
                 ' Removing a.jpg from c, a, b leaves c, b.
                 m.ToolStripButtonRemove.PerformClick()
                 Assert.Equal({"c.jpg", "b.jpg"}, Items(m))
                 ' The album's last photo, with another album after it: the tree then selects that album.
                 Type("New Album Name", "Other")
                 m.NewAlbumToolStripMenuItemNewAlbum1.PerformClick()
                 m.TreeView1.SelectedNode = Node(m, "b.jpg")
                 m.ToolStripButtonRemove.PerformClick()
                 ' GetAlbum is private and is reached through Priv; after b.jpg goes, Album 1
                 ' holds only c.jpg.
                 Assert.Equal({"c.jpg"}, CType(CType(Priv(m, "GetAlbum", "Album 1"), Album).AlbumItems, ArrayList).Cast(Of AlbumItem).Select(Function(i) Path.GetFileName(i.FilePath)))
                 ' The only photo of the tree's last album: no node follows it in the tree.
                 Drop(m, Photo(Path.Combine(dir, "d.jpg"), , day & "09:00:00"))
                 m.TreeView1.SelectedNode = Node(m, "d.jpg")
                 m.ToolStripButtonRemove.PerformClick()
                 Assert.Empty(CType(Priv(m, "GetAlbum", "Other"), Album).AlbumItems)
                 ' Once that last photo is removed, no picture and no thumbnails are left showing.
                 Assert.Null(m.PictureBox1.Image)
                 Assert.Empty(m.ThumbnailListView1.Items)
             End Sub)
    End Sub

    ''' <summary>
    ''' With whole words on, "dog" matches the captions "Dog on the beach" and "A dog in the park"
    ''' but not "Two dogs". The cat and sea photos do not match, whether they come from the albums
    ''' or from pics and its subfolder.
    ''' </summary>
    <Fact>
    Public Sub SearchOfAlbumsAndFolderFillsNewAlbum()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Dim pics = Directory.CreateDirectory(Path.Combine(dir, "pics", "sub")).Parent.FullName
                 Drop(m, Photo(Path.Combine(dir, "trip.jpg"), "Dog on the beach"), Photo(Path.Combine(dir, "home.jpg"), "Cat at home"))
                 Photo(Path.Combine(pics, "park.jpg"), "A dog in the park")
                 Photo(Path.Combine(pics, "sub", "dogs.jpg"), "Two dogs")
                 Photo(Path.Combine(pics, "sub", "sea.jpg"), "The sea")
                 m.ToolStripButtonSearch.PerformClick()
                 m.CaptionSearchTB.Text = "dog"
                 m.CheckBoxWholeWords.Checked = True
                 m.CheckBoxSearchAlbums.Checked = True
                 m.ButtonSearchAlbumsRefresh.PerformClick()
                 m.ButtonSearchAlbumsSelectAll.PerformClick()
                 m.CheckBoxSearchFolder.Checked = True
                 m.CheckBoxSearchSubdirectories.Checked = True
                 m.TextBoxSearchFolder.Text = pics
                 m.RadioButtonResultsInAutomatic.Checked = True
                 m.ButtonStartSearch.PerformClick()
                 ' The results sit two levels below Search Results 1, so both levels are flattened
                 ' before the names are compared.
                 Assert.Equal({"trip.jpg", "park.jpg"}, Node(m, "Search Results 1").Nodes.Cast(Of TreeNode).SelectMany(Function(d) d.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Text))
             End Sub)
    End Sub

    ''' <summary>
    ''' Replace changes the first match, "Teh", to "The" and keeps its capital. Next skips the
    ''' second match, so it stays "teh" when Done is pressed.
    ''' </summary>
    <Fact>
    Public Sub GuidedAutoCorrectReplacesWhatTheUserAccepts()
        Test(Sub(dir)
                 Dim m = StartMain()
                 m.AutoCorrList.Add(New AutoCorrListItem("teh", "the", True))
                 m.CaptionTB.Text = "Teh cat saw teh dog"
                 Answer("Auto Correct", Sub(f)
                                            Dim ac = CType(f, frmAutoCorrect)
                                            ac.ButtonReplace.PerformClick()
                                            ac.ButtonNext.PerformClick()
                                            ac.ButtonDone.PerformClick()
                                        End Sub)
                 m.ButtonACC.PerformClick()
                 Assert.Equal("The cat saw teh dog", m.CaptionTB.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Two preferences are turned off in the dialog, saved, and then read by a new main window.
    ''' AddPeriodToCaption, which is left alone, stays True.
    ''' </summary>
    <Fact>
    Public Sub PreferencesAreKeptBetweenRuns()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Answer("Preferences", Sub(f)
                                           Dim p = CType(f, Preferences)
                                           p.CheckBoxUCaseCaption.Checked = False
                                           p.CheckBoxJumpFilenameCaption.Checked = False
                                           p.ButtonOK.PerformClick()
                                       End Sub)
                 m.ToolStripButtonPreferences.PerformClick()
                 Try
                     ' What Exit saves before it ends the process (see ExitSavesPreferences), read by the next start.
                     Assert.True(m.savePreferences(""))
                     ' Setting the value to True and then calling Reload throws away that
                     ' in-memory change, so the False seen later must come from the stored
                     ' settings.
                     SpeechTags.My.MySettings.Default.UCaseCaption = True
                     SpeechTags.My.MySettings.Default.Reload()
                     m.Dispose()
                     Dim again = SpeechTags.My.MyProject.Forms.frmMain
                     again.Show()
                     Assert.False(again.UCaseCaption)
                     Assert.False(again.JumpToCaptionOnFilenameChange)
                     Assert.True(again.AddPeriodToCaption)
                 Finally
                     ' Reset returns the settings to their defaults so that later tests start from
                     ' them.
                     SpeechTags.My.MySettings.Default.Reset()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub EditedPictureIsSavedWithItsCaption()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Dim pics = Directory.CreateDirectory(Path.Combine(dir, "pics")).FullName
                 Dim a = Photo(Path.Combine(pics, "a.jpg"), "Kept caption")
                 Drop(m, a)
                 m.TreeView1.SelectedNode = Node(m, "a.jpg")
                 m.ToolStripButtonEdit.PerformClick()
                 ' The editor is found among the open forms, and Single fails if none or several
                 ' are open.
                 Dim ed = Application.OpenForms.OfType(Of frmEdit).Single()
                 ed.ToolStripButtonRotateRight.PerformClick()
                 ' The photo's folder is away when Done is first pressed (a card taken out), then back.
                 Directory.Move(pics, pics & "-away")
                 Answer("Problem", Sub(f) f.Close())
                 ' While the folder is gone, Done fails, the Problem message is closed, and the
                 ' editor stays open with its rotation kept.
                 ed.ToolStripButtonDone.PerformClick()
                 Assert.True(ed.Visible)
                 Directory.Move(pics & "-away", pics)
                 ' With the folder back in place, Done saves the picture and closes the editor.
                 ed.ToolStripButtonDone.PerformClick()
                 Assert.False(ed.Visible)
                 Using fs As New FileStream(a, FileMode.Open), img = Image.FromStream(fs)
                     ' The photo prints with a width of 40 in the print test, and one right
                     ' rotation turns it into 30 wide by 40 high.
                     Assert.Equal(New Size(30, 40), img.Size)
                 End Using
                 ' Saving the rotated picture keeps its IPTC caption.
                 Assert.Equal("Kept caption", Util.getFileIPTCCaption(a))
             End Sub)
    End Sub

    ''' <summary>Counts pages instead of sending them to a printer.</summary>
    Private Class NoPrinter
        Inherits PrintController
        ''' <summary>
        ''' The number of pages started, which the print test reads.
        ''' </summary>
        Public Pages As Integer

        ''' <summary>
        ''' Each page is counted and drawn onto a new in-memory bitmap, so nothing reaches a
        ''' printer.
        ''' </summary>
        Public Overrides Function OnStartPage(document As PrintDocument, e As PrintPageEventArgs) As Graphics
            Pages += 1
            Return Graphics.FromImage(New Bitmap(850, 1100))
        End Function
    End Class

    <Fact>
    Public Sub QuickPrintPrintsTheCurrentPhoto()
        Test(Sub(dir)
                 Dim m = StartMain()
                 Drop(m, Photo(Path.Combine(dir, "a.jpg")))
                 m.TreeView1.SelectedNode = Node(m, "a.jpg")
                 Dim printer As New NoPrinter, printed As String = Nothing, problem = ""
                 m.ImagePrintDocument1.PrintController = printer
                 ' BeginPrint records the document name and the width of the source image, which
                 ' gives "a.jpg 40" for this photo.
                 AddHandler m.ImagePrintDocument1.BeginPrint, Sub(s, e) printed = m.ImagePrintDocument1.DocumentName & " " & m.ImagePrintDocument1.Source.Width
                 ' The Print dialog's OK and any Problem message are both answered before the
                 ' print click.
                 Press("Print", "OK")
                 Answer("Problem", Sub(f)
                                       problem = CType(f, frmMessageBox).promptText
                                       f.Close()
                                   End Sub)
                 m.ToolStripButtonPrint.PerformClick()
                 Assert.Equal("a.jpg 40", printed)
                 ' Mono lays out pages only for an installed printer; without one the program reports that.
                 Assert.True(printer.Pages = 1 OrElse problem.Contains("No printers are installed"), problem)
             End Sub)
    End Sub

    <Fact>
    Public Sub SpokenCommandsReachMainWindowInputBoxAndAutoCorrect()
        Test(Sub(dir)
                 Dim m = StartMain()
                 ' The input box takes dictation first, commands after a pause.
                 Answer("New Album Name", Sub(f)
                                              SpSharedRecoContext.Hear("summer trip")
                                              After(2000, Sub() SpSharedRecoContext.Hear("OK"))
                                          End Sub)
                 ' "new album" opens the name box, and the words dictated into it become the
                 ' album's name.
                 SpSharedRecoContext.Hear("new album")
                 Assert.NotNull(Node(m, "summer trip"))

                 m.AutoCorrList.Add(New AutoCorrListItem("teh", "the", True))
                 m.CaptionTB.Text = "teh cat"
                 Answer("Auto Correct", Sub(f)
                                            SpSharedRecoContext.Hear("replace")
                                            SpSharedRecoContext.Hear("done")
                                        End Sub)
                 ' The spoken command opens auto correct, and "replace" then "done", heard inside
                 ' that dialog, turn "teh cat" into "the cat".
                 SpSharedRecoContext.Hear("auto correct caption")
                 Assert.Equal("the cat", m.CaptionTB.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' The built program runs as its own Mono process, with HOME and the XDG folders under a fresh
    ''' temporary folder, and it is driven by real X clicks through xdotool.
    ''' </summary>
    <Fact>
    Public Sub ExitSavesPreferences()
        Dim dir = Path.Combine(Path.GetTempPath(), "st-" & Guid.NewGuid().ToString("N"))
        ' Copying trial.lf over SpeechTags.lf starts the program on a trial licence, replacing any
        ' earlier copy.
        File.Copy(Path.Combine(Base, "trial.lf"), Path.Combine(Base, "SpeechTags.lf"), True)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Base, "SpeechTags.exe") & """") With {.UseShellExecute = False, .RedirectStandardInput = True}
        info.EnvironmentVariables("HOME") = dir
        info.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(dir, ".config")
        info.EnvironmentVariables("XDG_DATA_HOME") = Path.Combine(dir, "data")
        Using p = Process.Start(info)
            Try
                ' Continue closes the licence window, and the Auto Correct Caption control
                ' appearing shows that the main window is up.
                Click("Continue", "Auto Correct Caption")
                ' No settings file exists yet, so any file found after exit must have been written
                ' while exiting.
                Assert.Empty(Settings(dir))
                ' The command goes to the program as a text line through the redirected standard
                ' input. Yes is clicked after it, and the process must end within 30 seconds.
                p.StandardInput.WriteLine("exit program")
                p.StandardInput.Flush()
                Click("Yes")
                Assert.True(p.WaitForExit(30000))
                Assert.Contains("UCaseCaption", File.ReadAllText(Settings(dir).Single()))
            Finally
                ' A process that is still running is killed before its temporary folder is
                ' deleted.
                If Not p.HasExited Then p.Kill()
                Directory.Delete(dir, True)
            End Try
        End Using
    End Sub

    ''' <summary>The program's settings files under dir.</summary>
    Private Shared Function Settings(dir As String) As String()
        ' Searches every level below dir, and a folder that does not exist gives an empty array.
        Return If(Directory.Exists(dir), Directory.GetFiles(dir, "user.config", SearchOption.AllDirectories), {})
    End Function

    ''' <summary>Clicks the button showing text in the program's window, again until a control showing shown is there (when given).</summary>
    Private Shared Sub Click(text As String, Optional shown As String = Nothing)
        ' Tries up to five times. Each try waits up to 60 seconds for the button, clicks 5 pixels
        ' in from its top-left corner, and stops once shown appears within 10 seconds.
        For i = 1 To 5
            Dim w = Find(text, 60)
            Assert.NotNull(w)
            Process.Start("xdotool", "mousemove --window " & w & " 5 5 click 1").WaitForExit()
            If shown Is Nothing OrElse Find(shown, 10) IsNot Nothing Then Return
        Next
        ' Reached only when shown was given and never appeared.
        Assert.Fail("Clicking " & text & " did not show " & shown)
    End Sub

    ''' <summary>The X window of the visible control showing text (Mono names each control's window by its text), waiting up to seconds for it.</summary>
    Private Shared Function Find(text As String, seconds As Integer) As String
        ' Polls twice a second, so seconds * 2 tries cover the wait; 60 seconds gives 120 tries.
        For i = 1 To seconds * 2
            ' The name pattern is anchored at both ends, so only a window named exactly text
            ' matches.
            Using x = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ""^" & text & "$""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' xdotool prints one window id per line, and the first one is used.
                Dim found = x.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
                x.WaitForExit()
                If found IsNot Nothing Then Return found
            End Using
            Threading.Thread.Sleep(500)
        Next
        Return Nothing
    End Function
End Class
