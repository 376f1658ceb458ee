''' <summary>
''' The search that frmSearch runs on frmMain.srchThread: photos of frmMain.searchAlbumsList's
''' albums and of searchFolder (with its subfolders when searchFolderSubFolders), each path once,
''' matched against frmMain's search regexes; matches go into frmMain.searchFoundList.
''' </summary>
Public Class ThreadSearch

    ''' <summary>What Util.getImageFilesFromFolderSilentRecursive calls with each folder before reading it.</summary>
    Public Delegate Sub CurrentFolderUpdateCallback(ByVal folder As String)

    Private fm As frmMain
    Private form As frmSearch
    Private stopRequested As Boolean
    Private paths As New ArrayList
    Private checkedCount As Integer
    Private seen As New Hashtable(StringComparer.OrdinalIgnoreCase)
    Private lastFolder As String = ""

    Public Sub New(ByVal mainForm As frmMain, ByVal searchForm As frmSearch)
        fm = mainForm
        form = searchForm
    End Sub

    ''' <summary>Ends the search at the next photo or folder, keeping what was found.</summary>
    Public Sub RequestStop()
        System.Threading.Volatile.Write(stopRequested, True)
    End Sub

    Private ReadOnly Property Stopped() As Boolean
        Get
            Return System.Threading.Volatile.Read(stopRequested)
        End Get
    End Property

    ''' <summary>The thread's start; closes the search form when done, whatever happened.</summary>
    Public Sub Run()
        Try
            For Each albumName As Object In fm.searchAlbumsList
                If Stopped Then Exit For
                ShowFolder("Album: " & CStr(albumName))
                paths.AddRange(fm.getListOfItemsInAlbum(CStr(albumName)))
                CheckNewPaths()
            Next
            If fm.searchFolder <> "" And Not Stopped Then
                getImageFilesFromFolderSilentRecursive(fm.searchFolder, fm.searchFolderSubFolders, paths, AddressOf FolderReached)
                CheckNewPaths()
            End If
        Catch ex As Exception
            ' A failed search ends as a stopped one does, with what it found.
        End Try
        Try
            form.Invoke(New MethodInvoker(AddressOf form.EndSearch))
        Catch ex As Exception
        End Try
    End Sub

    ' Checks the previous folder's photos, then shows the next folder. After Stop it throws:
    ' the walk catches that at each level, so it unwinds without reading further folders.
    Private Sub FolderReached(ByVal folder As String)
        CheckNewPaths()
        If Stopped Then Throw New OperationCanceledException()
        ShowFolder(folder)
    End Sub

    Private Sub ShowFolder(ByVal folder As String)
        form.Invoke(New CurrentFolderUpdateCallback(AddressOf form.ShowFolder), folder)
    End Sub

    ' Matches the paths collected since the last call.
    Private Sub CheckNewPaths()
        While checkedCount < paths.Count And Not Stopped
            Dim p As String = CStr(paths(checkedCount))
            checkedCount += 1
            If seen.Contains(p) Then Continue While
            seen.Add(p, Nothing)
            Dim dir As String = IO.Path.GetDirectoryName(p)
            If dir <> lastFolder Then lastFolder = dir : ShowFolder(dir)
            If Not Matches(p) Then Continue While
            Dim n As Integer
            SyncLock fm.searchFoundList
                fm.searchFoundList.Add(p)
                n = fm.searchFoundList.Count
            End SyncLock
            form.Invoke(New Action(Of Integer)(AddressOf form.ShowFound), n)
        End While
    End Sub

    ' The file name and the caption are each a criterion when either of their regexes is set:
    ' met when it matches the regex (if set) and not the exclusion (if set). "AND" needs every
    ' criterion present, "OR" one of them; with none present nothing matches.
    Private Function Matches(ByVal path As String) As Boolean
        Dim results As New List(Of Boolean)
        If fm.fnameRegEx IsNot Nothing Or fm.fnameRegExExcl IsNot Nothing Then
            results.Add(Meets(IO.Path.GetFileNameWithoutExtension(path), fm.fnameRegEx, fm.fnameRegExExcl))
        End If
        If fm.captionRegEx IsNot Nothing Or fm.captionRegExExcl IsNot Nothing Then
            results.Add(Meets(getFileIPTCCaption(path), fm.captionRegEx, fm.captionRegExExcl))
        End If
        If results.Count = 0 Then Return False
        If fm.fnamecaptionANDorOR = "OR" Then Return results.Contains(True)
        Return Not results.Contains(False)
    End Function

    Private Function Meets(ByVal text As String, ByVal incl As System.Text.RegularExpressions.Regex, ByVal excl As System.Text.RegularExpressions.Regex) As Boolean
        Return (incl Is Nothing OrElse incl.IsMatch(text)) And (excl Is Nothing OrElse Not excl.IsMatch(text))
    End Function

End Class
