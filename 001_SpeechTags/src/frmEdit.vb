' Opens the current JPEG from the owning main form in a viewer, applies rotate, flip, brightness
' and contrast edits in place, and writes the result back over the same file. LoadPicture fills
' the shared bitmap, Exif and IPTC fields from a JpegReader. Each command edits the viewer's
' bitmap, which is that same shared bitmap, so Save encodes the edited pixels with the original
' metadata. The `loaded` flag gates Save. FreeResources, Save and the close paths each dispose of
' the shared objects and set them to Nothing, so a later call finds nothing left to release.
Imports System.IO
Imports Aurigma.GraphicsMill.Codecs
Imports Aurigma.GraphicsMill
Imports System.Drawing.Imaging

Public Class frmEdit

#Region "Members"

    ''' <summary>
    ''' Set True only at the end of a load that did not throw. Save checks it, and it goes back to
    ''' False after a successful write, so a second Save does nothing and returns True.
    ''' </summary>
    Dim loaded As Boolean = False
    ''' <summary>
    ''' Taken from Owner in the Load handler. UpdateSpeechCommandsFont, LoadPicture and Save all
    ''' read it, so it must be set before they run.
    ''' </summary>
    Dim myFrmMain As frmMain = Nothing
    Dim myFilePath As String = ""

    ''' <summary>
    ''' The same object is handed to BitmapViewer1 on load, so the transforms and Save work on one
    ''' shared bitmap.
    ''' </summary>
    Dim bitmap As Aurigma.GraphicsMill.Bitmap = New Aurigma.GraphicsMill.Bitmap()
    ''' <summary>
    ''' Kept open after loading. Save and FreeResources release it before the file is written or the
    ''' form closes.
    ''' </summary>
    Dim jpegReader As Codecs.JpegReader
    Dim jpegWriter As Codecs.JpegWriter
    ''' <summary>
    ''' Metadata taken from the reader on load and attached unchanged to the writer on save.
    ''' </summary>
    Dim exif As Codecs.ExifDictionary
    Dim iptc As IptcDictionary

    ''' <summary>
    ''' Passed to JpegFrame together with jpeg_progressive when encoding.
    ''' </summary>
    Dim jpeg_quality As Integer = 100
    Dim jpeg_progressive As Boolean = False
    ''' <summary>
    ''' Percent step for each brightness or contrast command. It is divided by 100, so 5 gives 0.05.
    ''' </summary>
    Dim brightness_change_amount As Integer = 5
    Dim contrast_change_amount As Integer = 5

#End Region

#Region "Save Image"

    ''' <summary>
    ''' Returns False only when an exception is caught. If nothing is loaded, it writes nothing and
    ''' still returns True.
    ''' </summary>
    Public Function Save() As Boolean
        Dim success As Boolean = True

        Util.switchCursorToBusy()

        Try

            If loaded Then

                'Saving to a Stream

                '1) Create empty stream (CLASS MEMORY STREAM)
                '2) Create and save image to the stream as usual
                '3) Copy stream to a Byte array using ToArray method
                '4) Save bytes directly to a database or file

                '1 Create empty stream, for example, MemoryStream.
                Dim jpegStream As New MemoryStream()

                ' AndAlso skips the FilePath check when no item is current. The preview is
                ' refreshed only if the main form still shows this same file.
                If (Not myFrmMain.currentItem Is Nothing) AndAlso myFrmMain.currentItem.FilePath = myFilePath Then
                    myFrmMain.ShowPictureInBox(BitmapViewer1.Bitmap.ToGdiplusBitmap())
                End If

                '2 Create JpegWriter instance passing created JpegStream as the first argument to constructor.
                jpegWriter = New Codecs.JpegWriter(jpegStream)

                ' The original Exif and IPTC data are carried into the new JPEG.
                jpegWriter.Exif = exif
                jpegWriter.Iptc = iptc

                ' Wraps the edited bitmap, so every transform applied since loading is encoded.
                Dim frame As New Codecs.JpegFrame(bitmap, jpeg_quality, jpeg_progressive)
                jpegWriter.AddFrame(frame)

                ' When the object is disposed, it flushes internal streams so the data is
                ' copied to the MemoryStream.
                jpegWriter.Dispose()

                ' The reader was opened on this same path, so it is released here before the file
                ' is recreated over it.
                If Not (jpegReader Is Nothing) Then
                    jpegReader.Dispose()
                End If

                jpegReader = Nothing

                jpegWriter = Nothing

                'Save stream data
                Using fileStream As New FileStream(myFilePath, FileMode.Create)

                    'Copy from MemoryStream to FileStream:
                    fileStream.Write(jpegStream.ToArray(), 0, jpegStream.ToArray().Length)
                    ' The whole encoded buffer replaces the old file, because FileMode.Create
                    ' truncates any existing file.
                    fileStream.Flush()
                End Using

                ' The bitmap and dictionaries are released only once the file is written, so that
                ' after a failed write Done can save the same edits again.
                'Free up bitmap held by viewer
                BitmapViewer1.Bitmap = Nothing

                If Not exif Is Nothing Then
                    exif.Dispose()
                End If

                If Not iptc Is Nothing Then
                    iptc.Dispose()
                End If

                frame.Dispose()

                If Not (bitmap Is Nothing) Then
                    bitmap.Dispose()
                End If

                bitmap = Nothing
                exif = Nothing
                iptc = Nothing

                ' Clearing the flag keeps a later Save from encoding the bitmap that was just
                ' disposed. The thumbnails are then refreshed from the rewritten file.
                loaded = False
                myFrmMain.UpdateThumbnails()
            End If
        Catch ex As Exception
            ' On failure the flag and objects are left as they were, and returning False keeps the
            ' Done handler from closing the form.
            MessageBox.Show("Problem saving image: " & ex.Message.ToString, "Problem", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            success = False
        End Try

        Util.restoreCursor()

        Return success

    End Function

    ''' <summary>
    ''' The form closes only when Save reports success.
    ''' </summary>
    Private Sub ToolStripButtonDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDone.Click
        If Me.Save() Then
            Me.Close()
        End If
    End Sub


#End Region

#Region "Load / Free resources"

    ''' <summary>
    ''' Also serves as the reset command: it reloads from disk and drops every unsaved transform.
    ''' </summary>
    Private Sub LoadPicture()

        Util.switchCursorToBusy()

        Try
            ' Cleared first, so a failure anywhere below leaves Save disabled.
            loaded = False

            ' Releases the previous bitmap, metadata and reader before the file is opened again.
            FreeResources()
            bitmap = New Aurigma.GraphicsMill.Bitmap

            ' With no current item, the method still sets loaded to True, with an empty bitmap and
            ' no reader.
            If Not myFrmMain.currentItem Is Nothing Then
                myFilePath = myFrmMain.currentItem.FilePath
                jpegReader = New JpegReader(myFilePath)

                exif = jpegReader.Exif
                iptc = jpegReader.Iptc

                'GetBitmap to bitmap.
                Dim frame As Codecs.Frame = jpegReader.LoadFrame(0)
                ' Only frame 0 is decoded into the shared bitmap.
                frame.GetBitmap(bitmap)

                If Not IsNothing(bitmap) Then
                    ' Routes the bitmap's progress events to the toolbar progress bar.
                    AddHandler bitmap.Progress, AddressOf bitmap_Progress
                End If
                BitmapViewer1.Bitmap = bitmap

                ' Fits the newly loaded picture to the viewer.
                AdjustBitmapZoom()

                frame.Dispose()
            End If


            loaded = True
        Catch ex As Exception
            MessageBox.Show("Problem loading image: " & ex.Message.ToString, "Problem", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            loaded = False
        End Try

        Util.restoreCursor()
    End Sub

    ''' <summary>
    ''' Covers closing by any route. After a save or a NoSaveClose, the fields are already Nothing,
    ''' so this call releases nothing more.
    ''' </summary>
    Private Sub frmEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FreeResources()
    End Sub

    Private Sub frmEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before the font update and the load, since both use the main form.
        myFrmMain = Me.Owner


        UpdateSpeechCommandsFont()

        LoadPicture()
    End Sub

    ''' <summary>
    ''' Each object is disposed only if present and then set to Nothing, so calling this repeatedly
    ''' is harmless.
    ''' </summary>
    Public Sub FreeResources()
        'Dispose of the objects
        If Not exif Is Nothing Then
            exif.Dispose()
            exif = Nothing
        End If
        If Not iptc Is Nothing Then
            iptc.Dispose()
            iptc = Nothing
        End If
        If Not bitmap Is Nothing Then
            bitmap.Dispose()
            bitmap = Nothing
        End If

        If Not jpegReader Is Nothing Then
            ' Errors from Close are ignored so that Dispose and the reset to Nothing still run.
            Try
                jpegReader.Close()
            Catch ex As Exception
            End Try
            jpegReader.Dispose()
            jpegReader = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Discards the edits, because nothing is written to the file.
    ''' </summary>
    Public Sub NoSaveClose()
        FreeResources()
        Me.Close()
    End Sub

    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        NoSaveClose()
    End Sub

#End Region

#Region "Commands"

    'Apply (in response to speech commands or toolbar commands)

    Private Sub ApplyTransform(ByVal transform As Aurigma.GraphicsMill.Transforms.BitmapTransform)
        ' The handler is attached only for the duration of this one transform. Without the
        ' removal, each later command would add it again.
        AddHandler transform.Progress, AddressOf bitmap_Progress
        transform.ApplyTransform(BitmapViewer1.Bitmap)
        RemoveHandler transform.Progress, AddressOf bitmap_Progress
    End Sub

    Private Sub bitmap_Progress(ByVal sender As System.Object, ByVal e As Aurigma.GraphicsMill.ProgressEventArgs)
        ' Shows and updates the bar while work is in progress, and hides it once Current reaches
        ' Maximum.
        If e.Current <> e.Maximum Then
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Maximum = e.Maximum
            ToolStripProgressBar1.Value = e.Current
        Else
            ToolStripProgressBar1.Visible = False
        End If
    End Sub

    Public Sub RotateRight()
        ' Rotate90FlipNone turns the image a quarter turn clockwise.
        Dim rotateTransform As Aurigma.GraphicsMill.Transforms.RotateAndFlip = New Aurigma.GraphicsMill.Transforms.RotateAndFlip(RotateFlipType.Rotate90FlipNone)
        ApplyTransform(rotateTransform)

    End Sub

    Public Sub RotateLeft()
        ' Rotate270FlipNone is a quarter turn counter-clockwise.
        Dim rotateTransform As Aurigma.GraphicsMill.Transforms.RotateAndFlip = New Aurigma.GraphicsMill.Transforms.RotateAndFlip(RotateFlipType.Rotate270FlipNone)
        ApplyTransform(rotateTransform)
    End Sub

    Public Sub IncreaseBrightness()
        ' With the default step of 5, this passes 0.05. DecreaseBrightness passes -0.05.
        Dim brightnessTransform As Aurigma.GraphicsMill.Transforms.Brightness = New Aurigma.GraphicsMill.Transforms.Brightness(CSng(brightness_change_amount) / 100.0F)

        ApplyTransform(brightnessTransform)
    End Sub

    Public Sub DecreaseBrightness()
        Dim brightnessTransform As Aurigma.GraphicsMill.Transforms.Brightness = New Aurigma.GraphicsMill.Transforms.Brightness(-CSng(brightness_change_amount) / 100.0F)

        ApplyTransform(brightnessTransform)
    End Sub

    Private Sub ToolStripButtonIncreaseBrightness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonIncreaseBrightness.Click
        IncreaseBrightness()
    End Sub

    Private Sub ToolStripButtonDecreaseBrightness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDecreaseBrightness.Click
        DecreaseBrightness()
    End Sub

    Private Sub ToolStripButtonRotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRotateRight.Click
        RotateRight()
    End Sub

    Private Sub ToolStripButtonRotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRotateLeft.Click
        RotateLeft()
    End Sub

    Public Sub HigherContrast()
        ' Same scaling as brightness: 5 becomes 0.05, and LowerContrast passes -0.05.
        Dim contrastTransform As Aurigma.GraphicsMill.Transforms.Contrast = New Aurigma.GraphicsMill.Transforms.Contrast(CSng(contrast_change_amount) / 100.0F)

        ApplyTransform(contrastTransform)
    End Sub

    Public Sub LowerContrast()
        Dim contrastTransform As Aurigma.GraphicsMill.Transforms.Contrast = New Aurigma.GraphicsMill.Transforms.Contrast(-CSng(contrast_change_amount) / 100.0F)

        ApplyTransform(contrastTransform)
    End Sub

    Private Sub ToolStripButtonHigherContrast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHigherContrast.Click
        HigherContrast()
    End Sub

    Private Sub ToolStripButtonLowerContrast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLowerContrast.Click
        LowerContrast()
    End Sub

    Public Sub AutoBrightness()
        ' With Auto set, no amount is given and the level is chosen from the image itself.
        Dim brightnessTransform As Aurigma.GraphicsMill.Transforms.Brightness = New Aurigma.GraphicsMill.Transforms.Brightness()
        brightnessTransform.Auto = True
        ApplyTransform(brightnessTransform)
    End Sub


    Public Sub ToolStripButtonAutoBrightness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAutoBrightness.Click
        AutoBrightness()
    End Sub


    Public Sub AutoContrast()
        Dim contrastTransform As Aurigma.GraphicsMill.Transforms.Contrast = New Aurigma.GraphicsMill.Transforms.Contrast()

        contrastTransform.Auto = True
        ApplyTransform(contrastTransform)
    End Sub

    Private Sub ToolStripButtonAutoContrast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAutoContrast.Click
        AutoContrast()
    End Sub

    Public Sub FlipHorizontally()
        Dim rotateTransform As Aurigma.GraphicsMill.Transforms.RotateAndFlip = New Aurigma.GraphicsMill.Transforms.RotateAndFlip(RotateFlipType.RotateNoneFlipX)

        ApplyTransform(rotateTransform)
    End Sub

    Public Sub FlipVertically()
        ' Rotating 180 degrees and then flipping on X gives a flip on the vertical axis.
        Dim rotateTransform As Aurigma.GraphicsMill.Transforms.RotateAndFlip = New Aurigma.GraphicsMill.Transforms.RotateAndFlip(RotateFlipType.Rotate180FlipX)

        ApplyTransform(rotateTransform)
    End Sub


    Private Sub ToolStripButtonFlipHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFlipHor.Click
        FlipHorizontally()
    End Sub

    Private Sub ToolStripButtonFlipVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFlipVer.Click
        FlipVertically()
    End Sub

    Private Sub ToolStripButtonResetPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonResetPicture.Click
        ResetPicture()
    End Sub

    ''' <summary>
    ''' Reloading from the file undoes every transform, because the file is written only by Save.
    ''' </summary>
    Public Sub ResetPicture()
        Me.LoadPicture()
    End Sub


    Private Sub UpdateSpeechCommandsFont()
        ' Any exception from reading the main form's font or color is swallowed, so the buttons
        ' keep their default look.
        Try
            ToolStripButtonRotateRight.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonRotateLeft.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonFlipHor.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonFlipVer.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonResetPicture.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonDone.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonCancel.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonIncreaseBrightness.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonDecreaseBrightness.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonAutoBrightness.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonHigherContrast.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonLowerContrast.Font = myFrmMain.SpeechCommandFont
            ToolStripButtonAutoContrast.Font = myFrmMain.SpeechCommandFont

            ToolStripButtonRotateRight.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonRotateLeft.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonFlipHor.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonFlipVer.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonResetPicture.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonDone.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonCancel.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonIncreaseBrightness.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonDecreaseBrightness.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonAutoBrightness.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonHigherContrast.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonLowerContrast.ForeColor = myFrmMain.SpeechCommandColor
            ToolStripButtonAutoContrast.ForeColor = myFrmMain.SpeechCommandColor
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Refits the picture whenever the viewer changes size.
    ''' </summary>
    Private Sub BitmapViewer1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles BitmapViewer1.Resize
        AdjustBitmapZoom()
    End Sub


#End Region

    ''' <summary>
    ''' Zoom only ever shrinks the picture to fit, never enlarges it. Each axis starts at 1.0 and is
    ''' reduced only when that side, less a 40-pixel margin, is smaller than the image.
    ''' </summary>
    Private Sub AdjustBitmapZoom()

        Dim zoomFactorW As Single = 1.0
        Dim zoomFactorH As Single = 1.0
        Dim margin_size As Integer

        margin_size = 40

        If Not bitmap Is Nothing Then

            'Compute the zoom needed for the height and for the width
            'and use the smaller of the two so the whole picture fits.

            If (BitmapViewer1.Height - margin_size) < bitmap.Height Then
                zoomFactorH = CType(BitmapViewer1.Height - margin_size, Double) / CType(bitmap.Height, Double)
            End If

            If (BitmapViewer1.Width - margin_size) < bitmap.Width Then
                zoomFactorW = CType(BitmapViewer1.Width - margin_size, Double) / CType(bitmap.Width, Double)
            End If

            ' The smaller factor wins, so both sides fit. For example, a 540x440 viewer and a
            ' 1000x400 bitmap give W = 500/1000 = 0.5. H stays at 1.0 because 400 is not less than
            ' 400, so the zoom is 0.5.
            If zoomFactorW < zoomFactorH Then
                BitmapViewer1.Zoom = zoomFactorW
            Else
                BitmapViewer1.Zoom = zoomFactorH
            End If

        End If

    End Sub

End Class
