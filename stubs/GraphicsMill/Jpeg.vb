' Shared by the stand-ins for Aurigma.GraphicsMill and IPTCData (compiled into both): finds a JPEG's
' metadata segments and reads the IPTC (IIM) datasets of its Photoshop APP13 block.
Imports System.Text

Friend Module Jpeg
    Public Const App13Sig As String = "Photoshop 3.0" & ChrW(0)

    ' The big-endian number of n bytes at b(p).
    Function BE(b As Byte(), p As Integer, n As Integer) As Integer
        Dim v = 0
        For i = p To p + n - 1 : v = v * 256 + b(i) : Next
        Return v
    End Function

    ' The payload of the first segment before the picture data with this marker whose payload begins with sig, or Nothing.
    Function Segment(b As Byte(), marker As Integer, sig As String) As Byte()
        Dim p = 2
        Do While p + 4 <= b.Length AndAlso b(p) = &HFF AndAlso b(p + 1) <> &HDA AndAlso b(p + 1) <> &HD9
            Dim n = BE(b, p + 2, 2) - 2
            If b(p + 1) = marker AndAlso n >= sig.Length AndAlso Encoding.ASCII.GetString(b, p + 4, sig.Length) = sig Then
                Dim s(n - 1) As Byte
                Array.Copy(b, p + 4, s, 0, n)
                Return s
            End If
            p += n + 4
        Loop
        Return Nothing
    End Function

    ' The IIM datasets (key record * 256 + dataset, value its bytes) of the 8BIM 0x0404 resources of an APP13
    ' payload (none when app13 is Nothing); the other resources, except the 0x0425 IPTC digest, are copied to other.
    Function Iim(app13 As Byte(), Optional other As IO.Stream = Nothing) As List(Of KeyValuePair(Of Integer, Byte()))
        Dim r As New List(Of KeyValuePair(Of Integer, Byte()))
        Dim p = App13Sig.Length
        Do While app13 IsNot Nothing AndAlso p + 12 <= app13.Length AndAlso Encoding.ASCII.GetString(app13, p, 4) = "8BIM"
            Dim id = BE(app13, p + 4, 2), d = p + 6 + ((app13(p + 6) + 2) And Not 1) + 4
            Dim n = BE(app13, d - 4, 4), e = d + n + (n And 1)
            If id = &H404 Then
                Dim q = d
                Do While q + 5 <= d + n AndAlso app13(q) = &H1C
                    Dim v(BE(app13, q + 3, 2) - 1) As Byte
                    Array.Copy(app13, q + 5, v, 0, v.Length)
                    r.Add(New KeyValuePair(Of Integer, Byte())(app13(q + 1) * 256 + app13(q + 2), v))
                    q += 5 + v.Length
                Loop
            ElseIf id <> &H425 AndAlso other IsNot Nothing Then
                other.Write(app13, p, Math.Min(e, app13.Length) - p)
            End If
            p = e
        Loop
        Return r
    End Function

    ' IPTC text: UTF-8, or Latin-1 when the bytes are not valid UTF-8.
    Function DecodeText(v As Byte()) As String
        Try
            Return New UTF8Encoding(False, True).GetString(v).TrimEnd(ChrW(0))
        Catch ex As DecoderFallbackException
            Return Encoding.GetEncoding(28591).GetString(v).TrimEnd(ChrW(0))
        End Try
    End Function
End Module
