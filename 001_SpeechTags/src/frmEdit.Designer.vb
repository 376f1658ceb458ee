<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdit))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonHigherContrast = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonLowerContrast = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonAutoContrast = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonIncreaseBrightness = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonDecreaseBrightness = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonAutoBrightness = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonRotateRight = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonDone = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRotateLeft = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonFlipHor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonFlipVer = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonResetPicture = New System.Windows.Forms.ToolStripButton
        Me.BitmapViewer1 = New Aurigma.GraphicsMill.WinControls.BitmapViewer
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.BitmapViewer1)
        Me.SplitContainer1.Size = New System.Drawing.Size(616, 438)
        Me.SplitContainer1.SplitterDistance = 97
        Me.SplitContainer1.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 75)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(616, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonHigherContrast, Me.ToolStripSeparator6, Me.ToolStripButtonLowerContrast, Me.ToolStripSeparator7, Me.ToolStripButtonAutoContrast})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 50)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(616, 25)
        Me.ToolStrip3.TabIndex = 2
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButtonHigherContrast
        '
        Me.ToolStripButtonHigherContrast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonHigherContrast.Image = CType(resources.GetObject("ToolStripButtonHigherContrast.Image"), System.Drawing.Image)
        Me.ToolStripButtonHigherContrast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonHigherContrast.Name = "ToolStripButtonHigherContrast"
        Me.ToolStripButtonHigherContrast.Size = New System.Drawing.Size(87, 22)
        Me.ToolStripButtonHigherContrast.Text = "Higher Contrast"
        Me.ToolStripButtonHigherContrast.ToolTipText = "Increase contrast of image."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonLowerContrast
        '
        Me.ToolStripButtonLowerContrast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonLowerContrast.Image = CType(resources.GetObject("ToolStripButtonLowerContrast.Image"), System.Drawing.Image)
        Me.ToolStripButtonLowerContrast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLowerContrast.Name = "ToolStripButtonLowerContrast"
        Me.ToolStripButtonLowerContrast.Size = New System.Drawing.Size(85, 22)
        Me.ToolStripButtonLowerContrast.Text = "Lower Contrast"
        Me.ToolStripButtonLowerContrast.ToolTipText = "Decrease contrast of image."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAutoContrast
        '
        Me.ToolStripButtonAutoContrast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonAutoContrast.Image = CType(resources.GetObject("ToolStripButtonAutoContrast.Image"), System.Drawing.Image)
        Me.ToolStripButtonAutoContrast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAutoContrast.Name = "ToolStripButtonAutoContrast"
        Me.ToolStripButtonAutoContrast.Size = New System.Drawing.Size(79, 22)
        Me.ToolStripButtonAutoContrast.Text = "Auto Contrast"
        Me.ToolStripButtonAutoContrast.ToolTipText = "Automatically adjust contrast of image."
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonIncreaseBrightness, Me.ToolStripSeparator4, Me.ToolStripButtonDecreaseBrightness, Me.ToolStripSeparator5, Me.ToolStripButtonAutoBrightness})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(616, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButtonIncreaseBrightness
        '
        Me.ToolStripButtonIncreaseBrightness.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonIncreaseBrightness.Image = CType(resources.GetObject("ToolStripButtonIncreaseBrightness.Image"), System.Drawing.Image)
        Me.ToolStripButtonIncreaseBrightness.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonIncreaseBrightness.Name = "ToolStripButtonIncreaseBrightness"
        Me.ToolStripButtonIncreaseBrightness.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripButtonIncreaseBrightness.Text = "Increase Brightness"
        Me.ToolStripButtonIncreaseBrightness.ToolTipText = "Make the picture brighter."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonDecreaseBrightness
        '
        Me.ToolStripButtonDecreaseBrightness.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonDecreaseBrightness.Image = CType(resources.GetObject("ToolStripButtonDecreaseBrightness.Image"), System.Drawing.Image)
        Me.ToolStripButtonDecreaseBrightness.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDecreaseBrightness.Name = "ToolStripButtonDecreaseBrightness"
        Me.ToolStripButtonDecreaseBrightness.Size = New System.Drawing.Size(109, 22)
        Me.ToolStripButtonDecreaseBrightness.Text = "Decrease Brightness"
        Me.ToolStripButtonDecreaseBrightness.ToolTipText = "Make the picture darker."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAutoBrightness
        '
        Me.ToolStripButtonAutoBrightness.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonAutoBrightness.Image = CType(resources.GetObject("ToolStripButtonAutoBrightness.Image"), System.Drawing.Image)
        Me.ToolStripButtonAutoBrightness.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAutoBrightness.Name = "ToolStripButtonAutoBrightness"
        Me.ToolStripButtonAutoBrightness.Size = New System.Drawing.Size(87, 22)
        Me.ToolStripButtonAutoBrightness.Text = "Auto Brightness"
        Me.ToolStripButtonAutoBrightness.ToolTipText = "Automatically adjust brightness of image."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonRotateRight, Me.ToolStripSeparator1, Me.ToolStripButtonCancel, Me.ToolStripSeparator2, Me.ToolStripButtonDone, Me.ToolStripButtonRotateLeft, Me.ToolStripSeparator3, Me.ToolStripButtonFlipHor, Me.ToolStripSeparator8, Me.ToolStripButtonFlipVer, Me.ToolStripSeparator9, Me.ToolStripButtonResetPicture})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(616, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonRotateRight
        '
        Me.ToolStripButtonRotateRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonRotateRight.Image = CType(resources.GetObject("ToolStripButtonRotateRight.Image"), System.Drawing.Image)
        Me.ToolStripButtonRotateRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRotateRight.Name = "ToolStripButtonRotateRight"
        Me.ToolStripButtonRotateRight.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripButtonRotateRight.Text = "Rotate Right"
        Me.ToolStripButtonRotateRight.ToolTipText = "Performs a clock-wise 90 degree rotation."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCancel
        '
        Me.ToolStripButtonCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonCancel.Image = CType(resources.GetObject("ToolStripButtonCancel.Image"), System.Drawing.Image)
        Me.ToolStripButtonCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCancel.Name = "ToolStripButtonCancel"
        Me.ToolStripButtonCancel.Size = New System.Drawing.Size(43, 22)
        Me.ToolStripButtonCancel.Text = "Cancel"
        Me.ToolStripButtonCancel.ToolTipText = "Exit without saving changes (original file untouched)."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonDone
        '
        Me.ToolStripButtonDone.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonDone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonDone.Image = CType(resources.GetObject("ToolStripButtonDone.Image"), System.Drawing.Image)
        Me.ToolStripButtonDone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDone.Name = "ToolStripButtonDone"
        Me.ToolStripButtonDone.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripButtonDone.Text = "Done"
        Me.ToolStripButtonDone.ToolTipText = "Save Image (overwrites original file) and Exit."
        '
        'ToolStripButtonRotateLeft
        '
        Me.ToolStripButtonRotateLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonRotateLeft.Image = CType(resources.GetObject("ToolStripButtonRotateLeft.Image"), System.Drawing.Image)
        Me.ToolStripButtonRotateLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRotateLeft.Name = "ToolStripButtonRotateLeft"
        Me.ToolStripButtonRotateLeft.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripButtonRotateLeft.Text = "Rotate Left"
        Me.ToolStripButtonRotateLeft.ToolTipText = "Performs an anti-clockwise 90 degree rotation."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonFlipHor
        '
        Me.ToolStripButtonFlipHor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFlipHor.Image = CType(resources.GetObject("ToolStripButtonFlipHor.Image"), System.Drawing.Image)
        Me.ToolStripButtonFlipHor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFlipHor.Name = "ToolStripButtonFlipHor"
        Me.ToolStripButtonFlipHor.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripButtonFlipHor.Text = "Flip Horizontally"
        Me.ToolStripButtonFlipHor.ToolTipText = "Perform a lateral inversion on the image."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonFlipVer
        '
        Me.ToolStripButtonFlipVer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFlipVer.Image = CType(resources.GetObject("ToolStripButtonFlipVer.Image"), System.Drawing.Image)
        Me.ToolStripButtonFlipVer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFlipVer.Name = "ToolStripButtonFlipVer"
        Me.ToolStripButtonFlipVer.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButtonFlipVer.Text = "Flip Vertically"
        Me.ToolStripButtonFlipVer.ToolTipText = "Performs a vertical inversion of the image."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonResetPicture
        '
        Me.ToolStripButtonResetPicture.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonResetPicture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonResetPicture.Image = CType(resources.GetObject("ToolStripButtonResetPicture.Image"), System.Drawing.Image)
        Me.ToolStripButtonResetPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonResetPicture.Name = "ToolStripButtonResetPicture"
        Me.ToolStripButtonResetPicture.Size = New System.Drawing.Size(75, 22)
        Me.ToolStripButtonResetPicture.Text = "Reset Picture"
        Me.ToolStripButtonResetPicture.ToolTipText = "Reset Picture to original."
        '
        'BitmapViewer1
        '
        Me.BitmapViewer1.BackColor = System.Drawing.Color.Black
        Me.BitmapViewer1.BitmapBackColor2 = System.Drawing.Color.Black
        Me.BitmapViewer1.BitmapBorderColor = System.Drawing.Color.White
        Me.BitmapViewer1.BorderStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.BitmapViewer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.BitmapViewer1.DefaultCursor = System.Windows.Forms.Cursors.Default
        Me.BitmapViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BitmapViewer1.Location = New System.Drawing.Point(0, 0)
        Me.BitmapViewer1.Name = "BitmapViewer1"
        Me.BitmapViewer1.Padding = New System.Windows.Forms.Padding(5)
        Me.BitmapViewer1.ScrollingPosition = New System.Drawing.Point(0, 0)
        Me.BitmapViewer1.Size = New System.Drawing.Size(616, 337)
        Me.BitmapViewer1.TabIndex = 0
        '
        'frmEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(616, 438)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEdit"
        Me.Text = "Edit Picture"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonRotateRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDone As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonRotateLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonIncreaseBrightness As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDecreaseBrightness As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonHigherContrast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonLowerContrast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAutoBrightness As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAutoContrast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFlipHor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonFlipVer As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonResetPicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents BitmapViewer1 As Aurigma.GraphicsMill.WinControls.BitmapViewer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
End Class
