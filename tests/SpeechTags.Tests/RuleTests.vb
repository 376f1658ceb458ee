Imports System.Text.RegularExpressions

''' <summary>The rules that the jobs rest on.</summary>
Public Class RuleTests

    ' Terms are split at commas; AND needs every term, OR one; "but not" makes that term and the rest
    ' exclusions; whole words; extra spaces are dropped only when asked.
    <Theory>
    <InlineData("cat,dog", "AND", False, False, "dog and cat", True)>
    <InlineData("cat,dog", "AND", False, False, "a cat", False)>
    <InlineData("cat,dog", "OR", False, False, "a cat", True)>
    <InlineData("cat, but not dog", "AND", True, False, "cat", True)>
    <InlineData("cat, but not dog,bird", "OR", True, False, "cat and bird", False)>
    <InlineData("cat", "AND", False, True, "category", False)>
    <InlineData("cat", "AND", False, False, "category", True)>
    <InlineData("cat , dog", "AND", True, True, "dog cat", True)>
    <InlineData("cat , dog", "AND", False, True, "dog cat", False)>
    Public Sub SearchWordsBuildTheirExpressions(words As String, relation As String, ignoreSpaces As Boolean, wholeWords As Boolean, text As String, expected As Boolean)
        Test(Sub(dir)
                 ' The method writes the include and exclude patterns into the second and third
                 ' slots of args, where they are read back; an empty pattern puts no limit on the
                 ' match.
                 Dim args As Object() = {words, "", "", "", relation, ignoreSpaces, wholeWords}
                 Using m As New frmMain
                     Assert.True(CBool(Priv(m, "BuildSearchRegEx", args)))
                 End Using
                 Dim incl = CStr(args(1)), excl = CStr(args(2))
                 ' Take "cat , dog" with whole words on. With spaces ignored, the terms are cat
                 ' and dog, and "dog cat" matches. Without that, the term " dog" needs a space
                 ' before dog, which "dog cat" lacks, so it does not match.
                 Assert.Equal(expected, (incl = "" OrElse Regex.IsMatch(text, incl, RegexOptions.IgnoreCase)) AndAlso (excl = "" OrElse Not Regex.IsMatch(text, excl, RegexOptions.IgnoreCase)))
             End Sub)
    End Sub

    <Theory>
    <InlineData("AND", "beach", "dog", True)>
    <InlineData("AND", "beach", "cat", False)>
    <InlineData("OR", "beach", "cat", True)>
    <InlineData("OR", "park", "cat", False)>
    Public Sub SearchJoinsFileNameAndCaption(relation As String, nameWord As String, captionWord As String, expected As Boolean)
        Test(Sub(dir)
                 ' The file name beach.jpg is tested against the name pattern, and the caption "A
                 ' dog" against the caption pattern. AND needs both to match and OR needs either,
                 ' so park with cat fails both.
                 Dim photo = UI.Photo(Path.Combine(dir, "beach.jpg"), "A dog")
                 Using m As New frmMain With {.fnamecaptionANDorOR = relation, .fnameRegEx = New Regex(nameWord), .captionRegEx = New Regex(captionWord)}
                     ' The form's search fields are set directly, and ThreadSearch's private
                     ' Matches is called on the photo.
                     Assert.Equal(expected, CBool(Priv(New ThreadSearch(m, Nothing), "Matches", photo)))
                 End Using
             End Sub)
    End Sub

    <Theory>
    <InlineData("", "No new album name entered")>
    <InlineData("a/b", "not valid for filenames")>
    <InlineData("12345678901234567890123456789012345678901234567890123456789012345", "too long")>
    <InlineData("Other", "already exists")>
    Public Sub AlbumNamesAreChecked(name As String, message As String)
        ' The long name is 65 characters. Other and Trip are made first, so renaming Trip to Other
        ' runs into a name that already exists.
        Test(Sub(dir)
                 Dim m = StartMain()
                 For Each album In {"Other", "Trip"}
                     Type("New Album Name", album)
                     m.NewAlbumToolStripMenuItemNewAlbum1.PerformClick()
                 Next
                 m.TreeView1.SelectedNode = Node(m, "Trip")
                 Dim problem = ""
                 Answer("Problem", Sub(f)
                                       problem = CType(f, frmMessageBox).promptText
                                       f.Close()
                                   End Sub)
                 Type("Rename Album", name)
                 m.RenameAlbumToolStripMenuItem1.PerformClick()
                 ' The message can come as a Problem box or in the status bar, so both texts are
                 ' searched.
                 Assert.Contains(message, problem & m.ToolStripStatusLabel1.Text)
                 ' Every refused rename leaves both album names unchanged.
                 Assert.Equal({"Other", "Trip"}, m.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
             End Sub)
    End Sub

    <Theory>
    <InlineData("2020:05:06 17:08:09", "Wednesday, May 6, 2020, 5:08:09 PM")>
    <InlineData("2020-05-06 17:08:09", "2020-05-06 17:08:09")>
    <InlineData("2020:13:06 17:08:09", "2020:13:06 17:08:09")>
    Public Sub ExifDatesAreShownInFull(exif As String, shown As String)
        Test(Sub(dir)
                 Using m As New frmMain
                     ' Only colon-separated dates with valid fields are written out in full. The
                     ' dashed date and the one with month 13 come back unchanged.
                     Assert.Equal(shown, Priv(m, "getFormattedExifDate", exif))
                 End Using
             End Sub)
    End Sub

    <Theory>
    <InlineData("b", "already exists")>
    <InlineData("b:c", "not a valid filename")>
    Public Sub RenameRefusesTakenOrInvalidNames(newName As String, message As String)
        Test(Sub(dir)
                 File.WriteAllText(Path.Combine(dir, "a.jpg"), "a")
                 File.WriteAllText(Path.Combine(dir, "b.jpg"), "b")
                 Dim item As New AlbumItem With {.FilePath = Path.Combine(dir, "a.jpg"), .NewFileName = newName}
                 Dim emsg = ""
                 ' b.jpg is already taken and "b:c" is refused as a name, and in neither case is
                 ' a.jpg changed.
                 Assert.False(item.doRenameFile(emsg))
                 Assert.Contains(message, emsg)
                 Assert.Equal("a", File.ReadAllText(Path.Combine(dir, "a.jpg")))
             End Sub)
    End Sub

    ' Dictated words are padded with a space, except next to a space or before punctuation.
    <Theory>
    <InlineData("hello", 5, 0, "hello world")>
    <InlineData("hello.", 5, 0, "hello world.")>
    <InlineData("hello ", 6, 0, "hello world")>
    <InlineData("say it", 4, 2, "say world")>
    Public Sub DictationIsPaddedIntoText(text As String, start As Integer, length As Integer, expected As String)
        Test(Sub(dir)
                 Using m As New frmMain, box As New TextBox With {.Text = text}
                     box.Select(start, length)
                     ' "hello" with the caret at its end gets a space before "world", and before
                     ' the "." there is none. After a trailing space no second space is added, and
                     ' selecting "it" in "say it" replaces it.
                     Util.InsertTextInTextbox(box, "world", " ", m.noPadPatternL, m.noPadPatternR)
                     Assert.Equal(expected, box.Text)
                 End Using
             End Sub)
    End Sub

    <Theory>
    <InlineData("one. two! three", "One. Two! Three")>
    <InlineData("wait... and see", "Wait... and see")>
    Public Sub SentencesStartWithCapitals(text As String, expected As String)
        ' The ellipsis does not start a new sentence, so "and" stays lower case.
        Assert.Equal(expected, Util.UCaseFirstCharOfAllSentences(text))
    End Sub

    <Theory>
    <InlineData("done", "done.")>
    <InlineData("done.", "done.")>
    <InlineData("ok  ", "ok.  ")>
    <InlineData("", "")>
    Public Sub CaptionsEndWithPeriod(text As String, expected As String)
        ' The period goes after the last non-space character, before any trailing spaces, and an
        ' empty caption gets none.
        Assert.Equal(expected, Util.AddPeriodToEndIfMissing(text))
    End Sub

    <Theory>
    <InlineData("Teh teh TEH", 1, "the the the")>
    <InlineData("Teh teh", 0, "Teh the")>
    Public Sub ReplaceIgnoresCaseInModeOne(text As String, mode As Integer, expected As String)
        ' Mode 1 replaces every case form with the lower-case replacement, while mode 0 replaces
        ' only the exact "teh".
        Assert.Equal(expected, Util.CReplace(text, "teh", "the", mode))
    End Sub

    <Fact>
    Public Sub AutoCorrectListSurvivesSaveAndLoad()
        Test(Sub(dir)
                 Dim m = StartMain()
                 m.AutoCorrList.Add(New AutoCorrListItem("teh", "the", True))
                 m.AutoCorrList.Add(New AutoCorrListItem("adn", "and", False))
                 m.AutoCorrList.Add(New AutoCorrListItem("cafe", "café", True))
                 Try
                     ' Three entries, one of them inactive and one with a non-ASCII replacement,
                     ' must come back in order with their flags after the list is cleared and
                     ' reloaded.
                     Assert.True(m.savePreferences(""))
                     m.AutoCorrList = Nothing
                     Assert.True(m.loadPreferences(""))
                     Assert.Equal({"teh the True", "adn and False", "cafe café True"}, m.AutoCorrList.Cast(Of AutoCorrListItem).Select(Function(i) i.ToReplace & " " & i.ReplaceWith & " " & i.Active.ToString()))
                 Finally
                     SpeechTags.My.MySettings.Default.Reset()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub UnreadableAutoCorrectListIsCleared()
        Test(Sub(dir)
                 ' The broken XML is stored before the main window starts, so loading it at
                 ' startup reports the problem and leaves an empty list.
                 SpeechTags.My.MySettings.Default.AutoCorrList = "<ArrayOfAnyType><broken"
                 Try
                     Dim problem = ""
                     Answer("Problem", Sub(f)
                                           problem = CType(f, frmMessageBox).promptText
                                           f.Close()
                                       End Sub)
                     Dim m = StartMain()
                     Assert.Contains("Auto Correct list was unreadable", problem)
                     Assert.Empty(m.AutoCorrList)
                 Finally
                     SpeechTags.My.MySettings.Default.Reset()
                 End Try
             End Sub)
    End Sub
End Class
