' Stands in for the IPTCData library: reads the IPTC (IIM) records of a JPEG's Photoshop APP13 block.
' The block parsing is ../GraphicsMill/Jpeg.vb, compiled into this project too.
Public Class IPTCMetaData
    ' Reads the whole file at once, so that it is not kept open.
    Public Shared Function FromFile(path As String) As IPTCRecords
        Return New IPTCRecords(Iim(Segment(IO.File.ReadAllBytes(path), &HED, App13Sig)))
    End Function
End Class

Public Class IPTCRecords
    Private ReadOnly sets As List(Of KeyValuePair(Of Integer, Byte()))

    Friend Sub New(sets As List(Of KeyValuePair(Of Integer, Byte())))
        Me.sets = sets
    End Sub

    ' The first dataset with these numbers, or Nothing.
    Public Function GetRecord(record As Integer, dataSet As Integer) As IPTCRecord
        For Each kv In sets
            If kv.Key = record * 256 + dataSet Then Return New IPTCRecord(kv.Value)
        Next
        Return Nothing
    End Function
End Class

Public Class IPTCRecord
    Private ReadOnly data As Byte()

    Friend Sub New(data As Byte())
        Me.data = data
    End Sub

    ' The text: UTF-8, or Latin-1 when it is not valid UTF-8.
    Public ReadOnly Property StringValue As String
        Get
            Return DecodeText(data)
        End Get
    End Property
End Class
