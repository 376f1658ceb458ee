<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicense))
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ButtonContinue = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelDRC = New System.Windows.Forms.Label
        Me.LabelDaysLeft = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LFile1 = New FENRALIX.LFile
        Me.LabelPUR = New System.Windows.Forms.Label
        Me.LabelPhotosLeft = New System.Windows.Forms.Label
        Me.ButtonActivate = New System.Windows.Forms.Button
        Me.ButtonBuyNow = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(335, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(495, 43)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Thank you for choosing SpeechTags™"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(88, 20)
        Me.LinkLabel1.Location = New System.Drawing.Point(347, 55)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(468, 186)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "mailto: trial@product.example"
        Me.LinkLabel1.Text = resources.GetString("LinkLabel1.Text")
        Me.LinkLabel1.UseCompatibleTextRendering = True
        '
        'ButtonContinue
        '
        Me.ButtonContinue.Enabled = False
        Me.ButtonContinue.Location = New System.Drawing.Point(601, 503)
        Me.ButtonContinue.Name = "ButtonContinue"
        Me.ButtonContinue.Size = New System.Drawing.Size(104, 32)
        Me.ButtonContinue.TabIndex = 4
        Me.ButtonContinue.Text = "Continue"
        Me.ButtonContinue.UseVisualStyleBackColor = True
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(711, 503)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(104, 32)
        Me.ButtonExit.TabIndex = 5
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 255)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(10)
        Me.Label2.Size = New System.Drawing.Size(818, 96)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Those who have provided feedback will receive a production version as soon as it b" & _
            "ecomes available. Regardless, photographs will retain the captions and names you " & _
            "have entered with this product." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Visible = False
        '
        'LabelDRC
        '
        Me.LabelDRC.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDRC.Location = New System.Drawing.Point(28, 412)
        Me.LabelDRC.Name = "LabelDRC"
        Me.LabelDRC.Padding = New System.Windows.Forms.Padding(10)
        Me.LabelDRC.Size = New System.Drawing.Size(233, 46)
        Me.LabelDRC.TabIndex = 7
        Me.LabelDRC.Text = "Days Remaining:"
        Me.LabelDRC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelDaysLeft
        '
        Me.LabelDaysLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelDaysLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDaysLeft.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDaysLeft.Location = New System.Drawing.Point(267, 412)
        Me.LabelDaysLeft.Name = "LabelDaysLeft"
        Me.LabelDaysLeft.Padding = New System.Windows.Forms.Padding(10)
        Me.LabelDaysLeft.Size = New System.Drawing.Size(78, 46)
        Me.LabelDaysLeft.TabIndex = 8
        Me.LabelDaysLeft.Text = "0"
        Me.LabelDaysLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(317, 229)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'LFile1
        '
        Me.LFile1.CPAlgorithm = CType(130, Short)
        Me.LFile1.CPAlgorithmDrive = "0"
        Me.LFile1.DateFormat = "M/d/yyyy"
        Me.LFile1.EZTrial = True
        Me.LFile1.LFOpenFlags = FENRALIX.SKLFOPENFLAGS.CREATE_NORMAL
        Me.LFile1.LFPassword = "LICENSE_FILE_PASSWORD"
        Me.LFile1.LFType = FENRALIX.SKLFTYPES.FILE
        Me.LFile1.Location = New System.Drawing.Point(32, 503)
        Me.LFile1.Name = "LFile1"
        Me.LFile1.SemPath = "C:\"
        Me.LFile1.SemPrefix = "sema"
        Me.LFile1.SemType = FENRALIX.SKSEMTYPES.SEMFILE
        Me.LFile1.Size = New System.Drawing.Size(32, 32)
        Me.LFile1.TabIndex = 9
        Me.LFile1.TCRegKey2Seed = CType(186, Short)
        Me.LFile1.TCSeed = 52856
        Me.LFile1.Text = "LFile1"
        Me.LFile1.UseEZTrigger = True
        Me.LFile1.UseLastUsedTime = True
        Me.LFile1.Visible = False
        Me.LFile1.LFName = "SpeechTags.lf"
        '
        'LabelPUR
        '
        Me.LabelPUR.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPUR.Location = New System.Drawing.Point(360, 412)
        Me.LabelPUR.Name = "LabelPUR"
        Me.LabelPUR.Padding = New System.Windows.Forms.Padding(10)
        Me.LabelPUR.Size = New System.Drawing.Size(307, 46)
        Me.LabelPUR.TabIndex = 10
        Me.LabelPUR.Text = "Tags Remaining:"
        Me.LabelPUR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPhotosLeft
        '
        Me.LabelPhotosLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelPhotosLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPhotosLeft.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPhotosLeft.Location = New System.Drawing.Point(673, 412)
        Me.LabelPhotosLeft.Name = "LabelPhotosLeft"
        Me.LabelPhotosLeft.Padding = New System.Windows.Forms.Padding(10)
        Me.LabelPhotosLeft.Size = New System.Drawing.Size(78, 46)
        Me.LabelPhotosLeft.TabIndex = 11
        Me.LabelPhotosLeft.Text = "0"
        Me.LabelPhotosLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonActivate
        '
        Me.ButtonActivate.Location = New System.Drawing.Point(491, 503)
        Me.ButtonActivate.Name = "ButtonActivate"
        Me.ButtonActivate.Size = New System.Drawing.Size(104, 32)
        Me.ButtonActivate.TabIndex = 12
        Me.ButtonActivate.Text = "Activate"
        Me.ButtonActivate.UseVisualStyleBackColor = True
        '
        'ButtonBuyNow
        '
        Me.ButtonBuyNow.Location = New System.Drawing.Point(381, 503)
        Me.ButtonBuyNow.Name = "ButtonBuyNow"
        Me.ButtonBuyNow.Size = New System.Drawing.Size(104, 32)
        Me.ButtonBuyNow.TabIndex = 13
        Me.ButtonBuyNow.Text = "Buy Now"
        Me.ButtonBuyNow.UseVisualStyleBackColor = True
        '
        'frmLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(853, 557)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonBuyNow)
        Me.Controls.Add(Me.ButtonActivate)
        Me.Controls.Add(Me.LabelPhotosLeft)
        Me.Controls.Add(Me.LabelPUR)
        Me.Controls.Add(Me.LFile1)
        Me.Controls.Add(Me.LabelDaysLeft)
        Me.Controls.Add(Me.LabelDRC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonContinue)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLicense"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SpeechTags"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonContinue As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelDRC As System.Windows.Forms.Label
    Friend WithEvents LabelDaysLeft As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LFile1 As FENRALIX.LFile
    Friend WithEvents LabelPUR As System.Windows.Forms.Label
    Friend WithEvents LabelPhotosLeft As System.Windows.Forms.Label
    Friend WithEvents ButtonActivate As System.Windows.Forms.Button
    Friend WithEvents ButtonBuyNow As System.Windows.Forms.Button
End Class
