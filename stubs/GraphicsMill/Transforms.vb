' Stands in for Aurigma Graphics Mill's transforms (Aurigma.GraphicsMill.Transforms): rotate and flip,
' brightness and contrast, changing a Bitmap in place.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Transforms
    Public MustInherit Class BitmapTransform
        Public Event Progress(sender As Object, e As ProgressEventArgs)
        ' The picture's lowest, highest and mean colour values, measured before Map is called.
        Protected lo, hi As Integer, mean As Double

        Public Sub ApplyTransform(bitmap As Bitmap)
            Apply(bitmap)
            bitmap.OnChanged()
        End Sub

        ' Raises Progress on the transform and on the bitmap.
        Protected Sub Report(b As Bitmap, current As Integer, maximum As Integer)
            Dim e As New ProgressEventArgs(current, maximum)
            RaiseEvent Progress(Me, e)
            b.OnProgress(e)
        End Sub

        ' Maps each colour value (not alpha) through Map, row by row.
        Protected Overridable Sub Apply(b As Bitmap)
            Dim img = b.Img
            Dim d = img.LockBits(New Rectangle(0, 0, img.Width, img.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            Dim px(d.Stride * img.Height - 1) As Byte, hist(255) As Long, lut(255) As Byte, n As Long, sum As Double
            Marshal.Copy(d.Scan0, px, 0, px.Length)
            For i = 0 To px.Length - 1
                If i Mod 4 <> 3 Then hist(px(i)) += 1
            Next
            For v = 0 To 255 : n += hist(v) : sum += v * hist(v) : Next
            mean = sum / Math.Max(n, 1)
            lo = Array.FindIndex(hist, Function(c) c > 0)
            hi = Array.FindLastIndex(hist, Function(c) c > 0)
            For v = 0 To 255 : lut(v) = CByte(Math.Max(0, Math.Min(255, Map(v)))) : Next
            For y = 0 To img.Height - 1
                For i = y * d.Stride To y * d.Stride + img.Width * 4 - 1
                    If i Mod 4 <> 3 Then px(i) = lut(px(i))
                Next
                Report(b, y + 1, img.Height)
            Next
            Marshal.Copy(px, 0, d.Scan0, px.Length)
            img.UnlockBits(d)
        End Sub

        Protected Overridable Function Map(v As Integer) As Double
            Return v
        End Function
    End Class

    Public Class RotateAndFlip
        Inherits BitmapTransform
        Private ReadOnly kind As RotateFlipType

        Public Sub New(kind As RotateFlipType)
            Me.kind = kind
        End Sub

        ' libgdiplus leaves a bitmap that has been drawn on or from unchanged by a flip without a turn,
        ' so the turn is made on a fresh copy of its pixels.
        Protected Overrides Sub Apply(b As Bitmap)
            Dim img = b.Img, r As New Rectangle(0, 0, img.Width, img.Height)
            Dim fresh As New Drawing.Bitmap(img.Width, img.Height, PixelFormat.Format32bppArgb)
            Dim s = img.LockBits(r, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Dim d = fresh.LockBits(r, ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            Dim px(s.Stride * img.Height - 1) As Byte
            Marshal.Copy(s.Scan0, px, 0, px.Length)
            Marshal.Copy(px, 0, d.Scan0, px.Length)
            img.UnlockBits(s)
            fresh.UnlockBits(d)
            fresh.RotateFlip(kind)
            b.SetImage(fresh)
            Report(b, 1, 1)
        End Sub
    End Class

    ' Adds amount (a fraction of the full range: 0.05 is 5% brighter, negative darker) to every colour
    ' value; with Auto, moves the picture's mean value to the middle of the range.
    Public Class Brightness
        Inherits BitmapTransform
        Private ReadOnly amount As Single
        Public Property Auto As Boolean

        Public Sub New(Optional amount As Single = 0)
            Me.amount = amount
        End Sub

        Protected Overrides Function Map(v As Integer) As Double
            Return v + If(Auto, 127.5 - mean, amount * 255)
        End Function
    End Class

    ' Spreads the colour values from the middle of the range by 1 + amount (0.05 is 5% more contrast);
    ' with Auto, stretches the darkest and brightest values to the full range.
    Public Class Contrast
        Inherits BitmapTransform
        Private ReadOnly amount As Single
        Public Property Auto As Boolean

        Public Sub New(Optional amount As Single = 0)
            Me.amount = amount
        End Sub

        Protected Overrides Function Map(v As Integer) As Double
            If Auto Then Return If(hi > lo, (v - lo) * 255.0 / (hi - lo), v)
            Return (v - 127.5) * (1 + amount) + 127.5
        End Function
    End Class
End Namespace
