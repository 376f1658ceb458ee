' Stands in for Aurigma Graphics Mill's Bitmap and ProgressEventArgs: a picture held in a
' System.Drawing bitmap of 32 bits per pixel.
Public Class Bitmap
    Implements IDisposable
    Friend Img As Drawing.Bitmap
    Public Event Progress(sender As Object, e As ProgressEventArgs)
    Friend Event Changed As EventHandler

    Public ReadOnly Property Width As Integer
        Get
            Return If(Img Is Nothing, 0, Img.Width)
        End Get
    End Property

    Public ReadOnly Property Height As Integer
        Get
            Return If(Img Is Nothing, 0, Img.Height)
        End Get
    End Property

    ' A copy that the caller owns.
    Public Function ToGdiplusBitmap() As Drawing.Bitmap
        Return New Drawing.Bitmap(Img)
    End Function

    Friend Sub SetImage(i As Drawing.Bitmap)
        If Img IsNot Nothing Then Img.Dispose()
        Img = i
        OnChanged()
    End Sub

    Friend Sub OnChanged()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Friend Sub OnProgress(e As ProgressEventArgs)
        RaiseEvent Progress(Me, e)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetImage(Nothing)
    End Sub
End Class

Public Class ProgressEventArgs
    Inherits EventArgs
    Public ReadOnly Property Current As Integer
    Public ReadOnly Property Maximum As Integer

    Public Sub New(current As Integer, maximum As Integer)
        Me.Current = current
        Me.Maximum = maximum
    End Sub
End Class
