' Stands in for Aurigma Graphics Mill's Windows Forms controls (Aurigma.GraphicsMill.WinControls): a
' bitmap viewer, a thumbnail list and a print document for a bitmap.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms

Namespace WinControls
    ' Shows Bitmap centred at Zoom, and repaints when the bitmap changes or is replaced.
    Public Class BitmapViewer
        Inherits Control
        Private bmp As Bitmap, zoomFactor As Single = 1
        Public Property BitmapBackColor2 As Color
        Public Property BitmapBorderColor As Color
        Public Property BorderStyle As Border3DStyle = Border3DStyle.Flat
        Public Shadows Property DefaultCursor As Cursor = Cursors.Default
        Public Property ScrollingPosition As Point

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property Bitmap As Bitmap
            Get
                Return bmp
            End Get
            Set(value As Bitmap)
                If bmp IsNot Nothing Then RemoveHandler bmp.Changed, AddressOf Repaint
                bmp = value
                If bmp IsNot Nothing Then AddHandler bmp.Changed, AddressOf Repaint
                Invalidate()
            End Set
        End Property

        Public Property Zoom As Single
            Get
                Return zoomFactor
            End Get
            Set(value As Single)
                zoomFactor = value
                Invalidate()
            End Set
        End Property

        Private Sub Repaint(sender As Object, e As EventArgs)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If bmp IsNot Nothing AndAlso bmp.Img IsNot Nothing Then
                Dim w = CInt(bmp.Width * zoomFactor), h = CInt(bmp.Height * zoomFactor)
                Dim r As New Rectangle((Width - w) \ 2, (Height - h) \ 2, w, h)
                Using br As New SolidBrush(BitmapBackColor2), p As New Pen(BitmapBorderColor)
                    e.Graphics.FillRectangle(br, r)
                    e.Graphics.DrawImage(bmp.Img, r)
                    e.Graphics.DrawRectangle(p, r.X - 1, r.Y - 1, w + 1, h + 1)
                End Using
            End If
            ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, BorderStyle)
        End Sub
    End Class

    Public Enum View
        Thumbnails = 0
        Details = 1
    End Enum

    ' A scrolling grid of thumbnails; clicking one selects it (one at a time) and raises SelectedItemsChanged.
    Public Class ThumbnailListView
        Inherits FlowLayoutPanel
        Public Event SelectedItemsChanged As EventHandler
        ''' <summary>
        ''' View is only stored: this stub always lays its items out as a grid of thumbnails,
        ''' whereas the library's list shows them in rows with columns when View is Details.
        ''' </summary>
        Public Property View As View
        Public Property ThumbnailSize As New Size(100, 100)
        Public Property ListItemBackgroundImage As Image
        Public Property ListItemForegroundImage As Image
        ''' <summary>
        ''' MultiSelect is only stored: this stub keeps at most one item selected, whereas the
        ''' library's list, like a Windows Forms ListView, lets several items be selected when
        ''' MultiSelect is True.
        ''' </summary>
        Public Property MultiSelect As Boolean
        Public Property SortOnColumnClick As Boolean
        Public Property UseDragToMove As Boolean
        Public ReadOnly Property Items As ItemCollection
        Private selected As ThumbnailListItem

        Public Sub New()
            Items = New ItemCollection(Me)
            AutoScroll = True
        End Sub

        Public ReadOnly Property SelectedItems As ThumbnailListItem()
            Get
                Return If(selected Is Nothing, New ThumbnailListItem() {}, {selected})
            End Get
        End Property

        Public ReadOnly Property SelectedIndices As Integer()
            Get
                Return If(selected Is Nothing, New Integer() {}, {Items.IndexOf(selected)})
            End Get
        End Property

        Public Sub EnsureVisible(index As Integer)
            ScrollControlIntoView(Items(index))
        End Sub

        Private Sub ItemClick(sender As Object, e As EventArgs)
            If sender Is selected Then Return
            If selected IsNot Nothing Then selected.BackColor = Color.Empty
            selected = CType(sender, ThumbnailListItem)
            selected.BackColor = SystemColors.Highlight
            RaiseEvent SelectedItemsChanged(Me, EventArgs.Empty)
        End Sub

        ' Adding an item makes its thumbnail at ThumbnailSize and shows it; Clear removes and disposes them.
        Public Class ItemCollection
            Inherits ObjectModel.Collection(Of ThumbnailListItem)
            Private ReadOnly owner As ThumbnailListView

            Friend Sub New(owner As ThumbnailListView)
                Me.owner = owner
            End Sub

            Protected Overrides Sub InsertItem(index As Integer, item As ThumbnailListItem)
                item.MakeThumbnail(owner.ThumbnailSize)
                MyBase.InsertItem(index, item)
                owner.Controls.Add(item)
                owner.Controls.SetChildIndex(item, index)
                AddHandler item.Click, AddressOf owner.ItemClick
            End Sub

            Protected Overrides Sub ClearItems()
                owner.selected = Nothing
                owner.Controls.Clear()
                For Each it In Me : it.Dispose() : Next
                MyBase.ClearItems()
            End Sub
        End Class
    End Class

    ' A photo's thumbnail with its file name under it.
    Public Class ThumbnailListItem
        Inherits Label
        Private ReadOnly file As String

        Public Sub New(filePath As String)
            file = filePath
            Text = Path.GetFileName(filePath)
            ImageAlign = ContentAlignment.TopCenter
            TextAlign = ContentAlignment.BottomCenter
            AutoEllipsis = True
        End Sub

        ' Reads the photo through a stream that is closed at once, and shrinks it to fit s.
        Friend Sub MakeThumbnail(s As Size)
            Using fs As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete), img = Image.FromStream(fs)
                Dim k = Math.Min(1, Math.Min(s.Width / img.Width, s.Height / img.Height))
                Image = New Drawing.Bitmap(img, Math.Max(1, CInt(img.Width * k)), Math.Max(1, CInt(img.Height * k)))
            End Using
            Size = New Size(s.Width + 8, s.Height + 8 + Font.Height)
        End Sub

        ' The item's index in its list.
        Public Function GetIconIndex(view As View) As Integer
            Return CType(Parent, ThumbnailListView).Items.IndexOf(Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Image IsNot Nothing Then Image.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Enum PlacementMode
        ImageTight
    End Enum

    Public Enum ImageFitMode
        ShrinkOnly
    End Enum

    Public Class PrintOptions
        Public Property ImageAutoRotate As Boolean
        Public Property ImageFitMode As ImageFitMode
        Public Property FooterFont As Font
        Public Property HeaderFont As Font
        Public Property PlaceholderSize As Size
    End Class

    ' Prints Source on one page, centred in the margins at 96 pixels an inch, shrunk to fit when larger
    ' (never enlarged), turned a quarter when ImageAutoRotate and its orientation differs from the page's.
    Public Class ImagePrintDocument
        Inherits PrintDocument
        Public Property Source As Bitmap
        Public Property PlacementMode As PlacementMode
        Public ReadOnly Property PrintOptions As New PrintOptions

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            If Source Is Nothing OrElse Source.Img Is Nothing Then Return
            Using img = CType(Source.Img.Clone(), Drawing.Bitmap)
                Dim m = e.MarginBounds
                If PrintOptions.ImageAutoRotate AndAlso (img.Width > img.Height) <> (m.Width > m.Height) Then img.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Dim w = img.Width * 100 / 96, h = img.Height * 100 / 96
                Dim k = Math.Min(1, Math.Min(m.Width / w, m.Height / h))
                e.Graphics.DrawImage(img, CSng(m.X + (m.Width - w * k) / 2), CSng(m.Y + (m.Height - h * k) / 2), CSng(w * k), CSng(h * k))
            End Using
        End Sub
    End Class
End Namespace
