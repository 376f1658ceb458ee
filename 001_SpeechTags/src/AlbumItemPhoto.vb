Imports System.IO

''' <summary>
''' A photo (JPEG) in an album: its EXIF original date, its IPTC caption and its picture.
''' </summary>
Public Class AlbumItemPhoto
    Inherits AlbumItem

    Private m_Image As Image = Nothing

    ''' <summary>
    ''' Reads the photo's metadata: OrigDateTime from the EXIF original date ("YYYY:MM:DD HH:MM:SS",
    ''' "" when there is none), Caption and OrigCaption from the IPTC caption.
    ''' </summary>
    Public Sub GetExifOrigDateTime()
        OrigDateTime = ""
        Try
            Dim reader As New Aurigma.GraphicsMill.Codecs.JpegReader(FilePath)
            If reader.Exif IsNot Nothing AndAlso reader.Exif.Contains(Aurigma.GraphicsMill.Codecs.ExifDictionary.DateTimeOriginal) Then
                OrigDateTime = CStr(reader.Exif.Item(Aurigma.GraphicsMill.Codecs.ExifDictionary.DateTimeOriginal))
            End If
            reader.Dispose()
        Catch ex As Exception
        End Try
        Caption = Util.getFileIPTCCaption(FilePath)
        OrigCaption = Caption
    End Sub

    ''' <summary>
    ''' The photo's picture, read without keeping the file open; kept until set to Nothing.
    ''' </summary>
    Public Property GetImage() As Image
        Get
            If m_Image Is Nothing Then
                Using fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read), img As Image = Image.FromStream(fs)
                    m_Image = New Bitmap(img)
                End Using
            End If
            Return m_Image
        End Get
        Set(ByVal Value As Image)
            m_Image = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes Caption into the file's IPTC caption, keeping the picture and its EXIF.
    ''' Returns False with emsg when the file can't be read or written.
    ''' </summary>
    Public Function saveInfo(ByRef emsg As String) As Boolean
        emsg = ""
        Try
            Dim bmp As New Aurigma.GraphicsMill.Bitmap()
            Dim reader As New Aurigma.GraphicsMill.Codecs.JpegReader(FilePath)
            reader.LoadFrame(0).GetBitmap(bmp)
            Dim iptc As Aurigma.GraphicsMill.Codecs.IptcDictionary = reader.Iptc
            If iptc Is Nothing Then iptc = New Aurigma.GraphicsMill.Codecs.IptcDictionary()
            iptc.Item(Aurigma.GraphicsMill.Codecs.IptcDictionary.Caption) = CStr(Caption)
            Dim ms As New MemoryStream()
            Dim writer As New Aurigma.GraphicsMill.Codecs.JpegWriter(ms)
            writer.Exif = reader.Exif
            writer.Iptc = iptc
            writer.AddFrame(New Aurigma.GraphicsMill.Codecs.JpegFrame(bmp, 100, False))
            writer.Dispose()
            reader.Dispose()
            bmp.Dispose()
            File.WriteAllBytes(FilePath, ms.ToArray())
            OrigCaption = Caption
            Return True
        Catch ex As Exception
            emsg = "Failed to save info to " & FilePath & " : " & ex.Message
            Return False
        End Try
    End Function
End Class
