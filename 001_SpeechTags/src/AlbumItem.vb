' Holds one file-backed item's path, caption and date metadata, and detects pending edits by
' comparing current values with originals. Setting FilePath resets NewFileName to the path's base
' name, so a rename is pending only after NewFileName is changed later. doRenameFile moves the
' file within its own directory, keeping the extension, and on success stores the new path, which
' clears the pending rename.
Imports System.IO

Public Class AlbumItem
    Protected m_Caption As String = ""
    Protected m_OrigCaption As String = ""
    Protected m_FilePath As String = ""
    Protected m_NewFileName As String = ""
    Protected m_DateTimeCreated As Date
    Protected m_OrigDateTime As String = ""
    Public Property DateTimeCreated() 'as date
        Get
            Return m_DateTimeCreated
        End Get
        Set(ByVal Value)
            m_DateTimeCreated = Value
        End Set
    End Property
    ' Original (non-displayed, pre-edit) date and time associated with the item
    ' presumably from exif data for an image 
    Public Property OrigDateTime() 'As String
        Get
            Return m_OrigDateTime
        End Get
        Set(ByVal Value)
            m_OrigDateTime = Value
        End Set
    End Property
    Public Property LastModifiedTimestamp()
        Get
            ' Returned unchanged when the path is empty or reading the write time throws, since
            ' the catch below discards every exception.
            Dim tstmp As String = "00000000000000000"
            If FilePath <> "" Then
                Try
                    tstmp = Util.DateToTimestamp(IO.File.GetLastWriteTime(FilePath))
                Catch ex As Exception
                End Try
            End If
            Return tstmp
        End Get
        Set(ByVal Value)

        End Set
    End Property
    Public Property FilePath() As String
        Get
            Return m_FilePath
        End Get
        Set(ByVal Value As String)
            m_FilePath = Value
            ' Default new file name to original
            NewFileName = System.IO.Path.GetFileNameWithoutExtension(FilePath)
        End Set
    End Property
    Public Property NewFileName() As String
        Get
            Return m_NewFileName
        End Get
        Set(ByVal Value As String)
            m_NewFileName = Value
        End Set
    End Property
    Public Property FileName()
        Get
            Dim f As String = ""
            Try
                ' GetFileName can throw on a path with invalid characters; f then stays "".
                f = System.IO.Path.GetFileName(FilePath)
            Catch ex As Exception
                ' Ain't one!
            End Try
            Return f
        End Get
        Set(ByVal Value)

        End Set
    End Property
    Public Property Caption()
        Get
            Return m_Caption
        End Get
        Set(ByVal Value)
            m_Caption = Value
        End Set
    End Property
    Public Property OrigCaption()
        Get
            Return m_OrigCaption
        End Get
        Set(ByVal Value)
            m_OrigCaption = Value
        End Set
    End Property
    Public Sub New()

    End Sub

    Public Function NeedsInfoUpdate() As Boolean
        ' Determine if this photo needs it's metadata updated
        ' which is generally just caption at this point
        Dim bNeedsUpdate As Boolean = False
        ' Only the caption is compared, so edits to the date fields never make this true.
        If Caption <> OrigCaption Then
            bNeedsUpdate = True
        End If

        Return bNeedsUpdate
    End Function

    Public Function NeedsRename() As Boolean
        ' Determine if this photo needs renamed file
        ' Note that file must exist, so NewFileName won't be initially="" on save-update
        Dim bNeedsRename As Boolean = False
        ' With FilePath "C:\pics\a.jpg", NewFileName "beach" gives True and "a" gives False.
        If NewFileName <> System.IO.Path.GetFileNameWithoutExtension(FilePath) Then
            bNeedsRename = True
        End If
        Return bNeedsRename
    End Function

    Public Function doRenameFile(ByRef emsg As String) As Boolean
        ' Return true if succeed
        ' Return false and emsg with reason if not
        Dim success As Boolean = False
        Dim dirPath As String
        emsg = ""
        Try
            If NeedsRename() Then
                Dim sExt As String = System.IO.Path.GetExtension(FilePath)
                dirPath = System.IO.Path.GetDirectoryName(FilePath)
                ' For "C:\pics\a.jpg" renamed to "beach" this builds "C:\pics\beach.jpg", keeping
                ' the original extension.
                Dim sfileNew As String = dirPath & "\" & NewFileName & sExt
                If Util.IsFilenameValid(NewFileName) Then
                    ' An existing target is reported rather than overwritten.
                    If IO.File.Exists(sfileNew) Then
                        success = False
                        emsg = "Target file '" & sfileNew & "' already exists. Cannot rename."
                    Else
                        System.IO.File.Move(FilePath, sfileNew)
                        ' Reassigning FilePath also resets NewFileName to "beach", so a second
                        ' call finds nothing to rename and returns True.
                        FilePath = sfileNew
                        success = True
                        emsg = ""
                    End If
                Else
                    success = False
                    emsg = "Target file name '" & NewFileName & "' is not a valid filename. Cannot rename."
                End If
            Else
                ' If no rename is needed, deem this a success anyway
                success = True
                emsg = ""
            End If
        Catch ex As Exception
            success = False
            ' FilePath here is still the old path whenever Move threw, because it is only
            ' reassigned after Move returns.
            emsg = "Failed to rename " & FilePath & " to '" & NewFileName & " : " & ex.Message.ToString()
        End Try
        Return success
    End Function

End Class
