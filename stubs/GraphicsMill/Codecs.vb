' Stands in for Aurigma Graphics Mill's JPEG codec (Aurigma.GraphicsMill.Codecs): reads and writes JPEG
' files with their EXIF (APP1) and IPTC (Photoshop APP13) metadata, the picture through System.Drawing.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

Namespace Codecs
    Public Class JpegReader
        Implements IDisposable
        Private data As Byte()
        ' Nothing when the file has no such block.
        Public ReadOnly Property Exif As ExifDictionary
        Public ReadOnly Property Iptc As IptcDictionary

        ' Reads the whole file at once, so that it is not kept open.
        Public Sub New(path As String)
            data = File.ReadAllBytes(path)
            If data.Length < 4 OrElse data(0) <> &HFF OrElse data(1) <> &HD8 Then Throw New IOException("Not a JPEG file: " & path)
            Dim s = Segment(data, &HE1, "Exif" & ChrW(0) & ChrW(0))
            If s IsNot Nothing Then Exif = New ExifDictionary(s)
            s = Segment(data, &HED, App13Sig)
            If s IsNot Nothing Then Iptc = New IptcDictionary(s)
        End Sub

        Public Function LoadFrame(index As Integer) As Frame
            Return New Frame With {.Data = data}
        End Function

        Public Sub Close()
            data = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class Frame
        Implements IDisposable
        Friend Data As Byte()

        ' Decodes the picture into the given bitmap.
        Public Sub GetBitmap(bitmap As Bitmap)
            Using ms As New MemoryStream(Data), img = Image.FromStream(ms)
                bitmap.SetImage(New Drawing.Bitmap(img))
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' A bitmap to encode at a quality of 0 to 100; progressive is not supported and is ignored.
    Public Class JpegFrame
        Inherits Frame
        Friend ReadOnly Source As Bitmap, Quality As Integer

        Public Sub New(bitmap As Bitmap, quality As Integer, progressive As Boolean)
            Source = bitmap
            Me.Quality = quality
        End Sub
    End Class

    Public Class JpegWriter
        Implements IDisposable
        Private ReadOnly out As Stream, pic As New MemoryStream
        Public Property Exif As ExifDictionary
        Public Property Iptc As IptcDictionary

        Public Sub New(stream As Stream)
            out = stream
        End Sub

        Public Sub AddFrame(frame As JpegFrame)
            Dim p As New EncoderParameters(1)
            p.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, CLng(frame.Quality))
            frame.Source.Img.Save(pic, Array.Find(ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID = ImageFormat.Jpeg.Guid), p)
        End Sub

        ' Writes the JPEG into the stream: the start marker, the EXIF and IPTC segments, then the encoded picture.
        Public Sub Dispose() Implements IDisposable.Dispose
            Dim b = pic.ToArray()
            out.Write(b, 0, 2)
            If Exif IsNot Nothing Then WriteSegment(&HE1, Exif.Raw)
            If Iptc IsNot Nothing Then WriteSegment(&HED, Iptc.ToApp13())
            out.Write(b, 2, b.Length - 2)
            out.Flush()
        End Sub

        Private Sub WriteSegment(marker As Integer, s As Byte())
            out.Write(New Byte() {&HFF, CByte(marker), CByte((s.Length + 2) >> 8), CByte((s.Length + 2) And 255)}, 0, 4)
            out.Write(s, 0, s.Length)
        End Sub
    End Class

    ' The EXIF block as read (written back unchanged) and its tags of IFD0 and the EXIF sub-IFD: text as
    ' String, single SHORT and LONG values as Integer, keyed by tag number.
    Public Class ExifDictionary
        Implements IDisposable
        Public Shared ReadOnly DateTimeOriginal As Integer = &H9003
        Friend ReadOnly Raw As Byte()
        Private ReadOnly tags As New Dictionary(Of Integer, Object)

        Friend Sub New(app1 As Byte())
            Raw = app1
            Try
                ReadIfd(U(4, 4))
            Catch ex As Exception ' a damaged block keeps the tags read before the damage
            End Try
        End Sub

        ' The number of n bytes at offset p of the TIFF structure (after "Exif\0\0"), in its byte order.
        Private Function U(p As Integer, n As Integer) As Integer
            Dim v = 0
            For i = 0 To n - 1 : v = v * 256 + Raw(6 + p + If(Raw(6) = &H49, n - 1 - i, i)) : Next
            Return v
        End Function

        Private Sub ReadIfd(p As Integer)
            For i = 0 To U(p, 2) - 1
                Dim e = p + 2 + i * 12, tag = U(e, 2), kind = U(e + 2, 2), n = U(e + 4, 4)
                If kind = 2 Then
                    tags(tag) = Encoding.ASCII.GetString(Raw, 6 + If(n > 4, U(e + 8, 4), e + 8), n).TrimEnd(ChrW(0))
                ElseIf kind = 3 AndAlso n = 1 Then
                    tags(tag) = U(e + 8, 2)
                ElseIf kind = 4 AndAlso n = 1 Then
                    tags(tag) = U(e + 8, 4)
                End If
                If tag = &H8769 Then ReadIfd(U(e + 8, 4))
            Next
        End Sub

        Public Function Contains(key As Object) As Boolean
            Return tags.ContainsKey(CInt(key))
        End Function

        Default Public ReadOnly Property Item(key As Object) As Object
            Get
                Dim v As Object = Nothing
                tags.TryGetValue(CInt(key), v)
                Return v
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' IPTC datasets keyed by record * 256 + dataset (Caption = 2:120). Record 2 texts are Strings; other
    ' datasets stay bytes. Written back as an APP13 block with the texts in UTF-8, marked by 1:90, and
    ' the block's other Photoshop resources as read.
    Public Class IptcDictionary
        Implements IDisposable
        Public Shared ReadOnly Caption As Integer = 2 * 256 + 120
        Private ReadOnly sets As New SortedDictionary(Of Integer, List(Of Object))
        Private ReadOnly other As New MemoryStream

        Public Sub New()
        End Sub

        Friend Sub New(app13 As Byte())
            Try
                For Each kv In Iim(app13, other)
                    If kv.Key = 256 + 90 Then Continue For
                    If Not sets.ContainsKey(kv.Key) Then sets(kv.Key) = New List(Of Object)
                    sets(kv.Key).Add(If(kv.Key \ 256 = 2 AndAlso kv.Key <> 512, DecodeText(kv.Value), CObj(kv.Value)))
                Next
            Catch ex As Exception ' a damaged block keeps the datasets read before the damage
            End Try
        End Sub

        Public Function Contains(key As Object) As Boolean
            Return sets.ContainsKey(CInt(key))
        End Function

        ' The first value of the dataset, or Nothing; setting replaces all its values.
        Default Public Property Item(key As Object) As Object
            Get
                Dim v As List(Of Object) = Nothing
                Return If(sets.TryGetValue(CInt(key), v), v(0), Nothing)
            End Get
            Set(value As Object)
                sets(CInt(key)) = New List(Of Object) From {value}
            End Set
        End Property

        Friend Function ToApp13() As Byte()
            Dim iim As New MemoryStream
            iim.Write(New Byte() {&H1C, 1, 90, 0, 3, &H1B, &H25, &H47}, 0, 8)
            For Each kv In sets
                For Each v In kv.Value
                    Dim b = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.UTF8.GetBytes(CStr(v) & ""))
                    iim.Write(New Byte() {&H1C, CByte(kv.Key >> 8), CByte(kv.Key And 255), CByte(b.Length >> 8), CByte(b.Length And 255)}, 0, 5)
                    iim.Write(b, 0, b.Length)
                Next
            Next
            Dim s As New MemoryStream
            Dim h = Encoding.ASCII.GetBytes(App13Sig & "8BIM")
            s.Write(h, 0, h.Length)
            s.Write(New Byte() {4, 4, 0, 0, 0, 0, CByte(iim.Length >> 8), CByte(iim.Length And 255)}, 0, 8)
            iim.WriteTo(s)
            If iim.Length Mod 2 = 1 Then s.WriteByte(0)
            other.WriteTo(s)
            Return s.ToArray()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
