Public Class Album
    Private m_Title As String = ""
    Private m_AlbumItems As New ArrayList
    Public Property Loaded() 'As Boolean
        Get
            Return m_loaded
        End Get
        Set(ByVal Value)
            m_loaded = Value
        End Set
    End Property
    Public Property Title() 'As String
        Get
            Return m_Title
        End Get
        Set(ByVal Value)
            m_Title = Value
        End Set
    End Property
    Public Property AlbumItems() 'As ArrayList
        Get
            Return m_AlbumItems
        End Get
        Set(ByVal Value)
            m_AlbumItems = Value
        End Set
    End Property
    Private m_loaded As Boolean = False

    Public Function GetItemByFilePath(ByVal filePath As String) As AlbumItem
        ' Return item in this album matching the prescribed filepath
        Dim itm As AlbumItem
        ' When no item matches, the caller gets this new empty item with FilePath "" rather than
        ' Nothing. If several match, the last one wins.
        Dim retitm As New AlbumItem
        For Each itm In m_AlbumItems
            If itm.FilePath = filePath Then
                retitm = itm
            End If
        Next itm
        Return retitm
    End Function

    Public Function RemoveItemByFilePath(ByVal filePath As String) As Boolean
        ' Remove item from this album matching the prescribed filepath
        ' Return true if item removed or false if not present
        Dim itm As AlbumItem
        Dim bRemoved As Boolean = False
        For Each itm In m_AlbumItems
            If itm.FilePath = filePath Then
                m_AlbumItems.RemoveAt(m_AlbumItems.IndexOf(itm))
                bRemoved = True
                ' Leaving the loop right after RemoveAt is required, because continuing a For Each
                ' over a modified ArrayList throws. Only the first match is removed.
                Exit For
            End If
        Next itm
        Return bRemoved
    End Function

    Public Sub InsertPhotoIntoAlbum(ByVal filePath As String)
        ' An empty FilePath on the lookup result means no match, so a path already in the album is
        ' never added twice.
        If GetItemByFilePath(filePath).FilePath = "" Then
            Dim newitm As New AlbumItemPhoto
            newitm.FilePath = filePath
            newitm.GetExifOrigDateTime()
            m_AlbumItems.Add(newitm)
        End If
    End Sub

    Public Sub Clear()
        ' Guard needed because the AlbumItems setter accepts Nothing.
        If m_AlbumItems IsNot Nothing Then
            m_AlbumItems.Clear()
        End If
    End Sub

    Public Sub SortByDateModifiedTS()
        ' Sort photos by date modified timestamps
        Util.SortObjectCol(m_AlbumItems, 0, m_AlbumItems.Count - 1, "LastModifiedTimestamp")
    End Sub
    Public Sub SortByOrigDateTime()
        ' Sort photos by orig date time
        Util.SortObjectCol(m_AlbumItems, 0, m_AlbumItems.Count - 1, "OrigDateTime")
    End Sub
    Public Sub SortByFilename()
        Util.SortObjectCol(m_AlbumItems, 0, m_AlbumItems.Count - 1, "FileName")
    End Sub
    Public Sub ReverseOrder()
        ' Reverse order of photos in album
        Dim col As New ArrayList
        Dim itm As AlbumItem
        For Each itm In AlbumItems
            col.Insert(0, itm)
        Next itm
        ' The list is replaced, so anyone holding the old ArrayList keeps the old order.
        AlbumItems = col
    End Sub
End Class
