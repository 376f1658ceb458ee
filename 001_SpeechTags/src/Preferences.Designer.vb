<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preferences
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Preferences))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageAnnotation = New System.Windows.Forms.TabPage
        Me.CheckBoxAddPeriodToCaption = New System.Windows.Forms.CheckBox
        Me.CheckBoxUCaseCaption = New System.Windows.Forms.CheckBox
        Me.CheckBoxUCaseFilename = New System.Windows.Forms.CheckBox
        Me.CheckBoxJumpFilenameCaption = New System.Windows.Forms.CheckBox
        Me.TabPageColors = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ButtonSpeechColorSelect = New System.Windows.Forms.Button
        Me.TextBoxSpeechSelected = New System.Windows.Forms.TextBox
        Me.CheckBoxSpeechSelected = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.LabelSampleSpeechCommand = New System.Windows.Forms.Label
        Me.ButtonSpeechCommFontSel = New System.Windows.Forms.Button
        Me.TabPageAutoCorrect = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxReplaceWith = New System.Windows.Forms.TextBox
        Me.TextBoxToReplace = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.CheckedListBoxACL = New System.Windows.Forms.CheckedListBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBoxAutoStopListeningOnFocusLoss = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPageAnnotation.SuspendLayout()
        Me.TabPageColors.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPageAutoCorrect.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageAnnotation)
        Me.TabControl1.Controls.Add(Me.TabPageColors)
        Me.TabControl1.Controls.Add(Me.TabPageAutoCorrect)
        Me.TabControl1.Location = New System.Drawing.Point(6, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(557, 332)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageAnnotation
        '
        Me.TabPageAnnotation.Controls.Add(Me.CheckBoxAutoStopListeningOnFocusLoss)
        Me.TabPageAnnotation.Controls.Add(Me.CheckBoxAddPeriodToCaption)
        Me.TabPageAnnotation.Controls.Add(Me.CheckBoxUCaseCaption)
        Me.TabPageAnnotation.Controls.Add(Me.CheckBoxUCaseFilename)
        Me.TabPageAnnotation.Controls.Add(Me.CheckBoxJumpFilenameCaption)
        Me.TabPageAnnotation.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAnnotation.Name = "TabPageAnnotation"
        Me.TabPageAnnotation.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAnnotation.Size = New System.Drawing.Size(549, 306)
        Me.TabPageAnnotation.TabIndex = 0
        Me.TabPageAnnotation.Text = "Annotation"
        Me.TabPageAnnotation.UseVisualStyleBackColor = True
        '
        'CheckBoxAddPeriodToCaption
        '
        Me.CheckBoxAddPeriodToCaption.AutoSize = True
        Me.CheckBoxAddPeriodToCaption.Location = New System.Drawing.Point(6, 76)
        Me.CheckBoxAddPeriodToCaption.Name = "CheckBoxAddPeriodToCaption"
        Me.CheckBoxAddPeriodToCaption.Size = New System.Drawing.Size(233, 17)
        Me.CheckBoxAddPeriodToCaption.TabIndex = 15
        Me.CheckBoxAddPeriodToCaption.Text = "Add period to end of caption if none present"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAddPeriodToCaption, "Automatically add period to end of caption if missing.")
        Me.CheckBoxAddPeriodToCaption.UseVisualStyleBackColor = True
        '
        'CheckBoxUCaseCaption
        '
        Me.CheckBoxUCaseCaption.AutoSize = True
        Me.CheckBoxUCaseCaption.Location = New System.Drawing.Point(6, 55)
        Me.CheckBoxUCaseCaption.Name = "CheckBoxUCaseCaption"
        Me.CheckBoxUCaseCaption.Size = New System.Drawing.Size(218, 17)
        Me.CheckBoxUCaseCaption.TabIndex = 14
        Me.CheckBoxUCaseCaption.Text = "Capitalize first letter of caption sentences"
        Me.ToolTip1.SetToolTip(Me.CheckBoxUCaseCaption, "Automatically capitalize first letter of sentences in caption.")
        Me.CheckBoxUCaseCaption.UseVisualStyleBackColor = True
        '
        'CheckBoxUCaseFilename
        '
        Me.CheckBoxUCaseFilename.AutoSize = True
        Me.CheckBoxUCaseFilename.Location = New System.Drawing.Point(6, 34)
        Me.CheckBoxUCaseFilename.Name = "CheckBoxUCaseFilename"
        Me.CheckBoxUCaseFilename.Size = New System.Drawing.Size(170, 17)
        Me.CheckBoxUCaseFilename.TabIndex = 13
        Me.CheckBoxUCaseFilename.Text = "Capitalize first letter of filename"
        Me.ToolTip1.SetToolTip(Me.CheckBoxUCaseFilename, "Automatically capitalize first letter of filename.")
        Me.CheckBoxUCaseFilename.UseVisualStyleBackColor = True
        '
        'CheckBoxJumpFilenameCaption
        '
        Me.CheckBoxJumpFilenameCaption.AutoSize = True
        Me.CheckBoxJumpFilenameCaption.Location = New System.Drawing.Point(6, 13)
        Me.CheckBoxJumpFilenameCaption.Name = "CheckBoxJumpFilenameCaption"
        Me.CheckBoxJumpFilenameCaption.Size = New System.Drawing.Size(247, 17)
        Me.CheckBoxJumpFilenameCaption.TabIndex = 12
        Me.CheckBoxJumpFilenameCaption.Text = "On new filename, jump automatically to caption"
        Me.ToolTip1.SetToolTip(Me.CheckBoxJumpFilenameCaption, "If the filename changes, automatically activate editing " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "caption by speech.")
        Me.CheckBoxJumpFilenameCaption.UseVisualStyleBackColor = True
        '
        'TabPageColors
        '
        Me.TabPageColors.Controls.Add(Me.GroupBox2)
        Me.TabPageColors.Controls.Add(Me.GroupBox1)
        Me.TabPageColors.Location = New System.Drawing.Point(4, 22)
        Me.TabPageColors.Name = "TabPageColors"
        Me.TabPageColors.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageColors.Size = New System.Drawing.Size(549, 306)
        Me.TabPageColors.TabIndex = 1
        Me.TabPageColors.Text = "Fonts & Colors"
        Me.TabPageColors.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ButtonSpeechColorSelect)
        Me.GroupBox2.Controls.Add(Me.TextBoxSpeechSelected)
        Me.GroupBox2.Controls.Add(Me.CheckBoxSpeechSelected)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 78)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(518, 65)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Speech Selected Component Color:"
        '
        'ButtonSpeechColorSelect
        '
        Me.ButtonSpeechColorSelect.Location = New System.Drawing.Point(396, 37)
        Me.ButtonSpeechColorSelect.Name = "ButtonSpeechColorSelect"
        Me.ButtonSpeechColorSelect.Size = New System.Drawing.Size(105, 20)
        Me.ButtonSpeechColorSelect.TabIndex = 2
        Me.ButtonSpeechColorSelect.Text = "Select..."
        Me.ToolTip1.SetToolTip(Me.ButtonSpeechColorSelect, "Select the color for components accepting speech input.")
        Me.ButtonSpeechColorSelect.UseVisualStyleBackColor = True
        '
        'TextBoxSpeechSelected
        '
        Me.TextBoxSpeechSelected.Location = New System.Drawing.Point(78, 38)
        Me.TextBoxSpeechSelected.Name = "TextBoxSpeechSelected"
        Me.TextBoxSpeechSelected.Size = New System.Drawing.Size(159, 20)
        Me.TextBoxSpeechSelected.TabIndex = 1
        Me.TextBoxSpeechSelected.Text = "Sample"
        Me.ToolTip1.SetToolTip(Me.TextBoxSpeechSelected, "If a component is accepting speech input, it will be changed " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to this color to let you " & _
                "know that it is expecting speech input.")
        '
        'CheckBoxSpeechSelected
        '
        Me.CheckBoxSpeechSelected.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxSpeechSelected.AutoSize = True
        Me.CheckBoxSpeechSelected.Checked = True
        Me.CheckBoxSpeechSelected.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSpeechSelected.Location = New System.Drawing.Point(18, 36)
        Me.CheckBoxSpeechSelected.Name = "CheckBoxSpeechSelected"
        Me.CheckBoxSpeechSelected.Size = New System.Drawing.Size(52, 23)
        Me.CheckBoxSpeechSelected.TabIndex = 0
        Me.CheckBoxSpeechSelected.Text = "Sample"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSpeechSelected, "If a component is accepting speech input, it will be changed " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to this color to let you " & _
                "know that it is expecting speech input.")
        Me.CheckBoxSpeechSelected.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.LabelSampleSpeechCommand)
        Me.GroupBox1.Controls.Add(Me.ButtonSpeechCommFontSel)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(518, 61)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Speech Commands:"
        '
        'LabelSampleSpeechCommand
        '
        Me.LabelSampleSpeechCommand.AutoSize = True
        Me.LabelSampleSpeechCommand.Location = New System.Drawing.Point(15, 39)
        Me.LabelSampleSpeechCommand.Name = "LabelSampleSpeechCommand"
        Me.LabelSampleSpeechCommand.Size = New System.Drawing.Size(222, 13)
        Me.LabelSampleSpeechCommand.TabIndex = 10
        Me.LabelSampleSpeechCommand.Text = "This is how a Speech Command would look..."
        Me.ToolTip1.SetToolTip(Me.LabelSampleSpeechCommand, "Anything that can be used as a voice command can be set to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this specific font / color.")
        '
        'ButtonSpeechCommFontSel
        '
        Me.ButtonSpeechCommFontSel.Location = New System.Drawing.Point(396, 35)
        Me.ButtonSpeechCommFontSel.Name = "ButtonSpeechCommFontSel"
        Me.ButtonSpeechCommFontSel.Size = New System.Drawing.Size(105, 21)
        Me.ButtonSpeechCommFontSel.TabIndex = 9
        Me.ButtonSpeechCommFontSel.Text = "Select..."
        Me.ToolTip1.SetToolTip(Me.ButtonSpeechCommFontSel, "Select the font / color for speech commands.")
        Me.ButtonSpeechCommFontSel.UseVisualStyleBackColor = True
        '
        'TabPageAutoCorrect
        '
        Me.TabPageAutoCorrect.Controls.Add(Me.GroupBox3)
        Me.TabPageAutoCorrect.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAutoCorrect.Name = "TabPageAutoCorrect"
        Me.TabPageAutoCorrect.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAutoCorrect.Size = New System.Drawing.Size(549, 306)
        Me.TabPageAutoCorrect.TabIndex = 2
        Me.TabPageAutoCorrect.Text = "Auto Correct"
        Me.TabPageAutoCorrect.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBoxReplaceWith)
        Me.GroupBox3.Controls.Add(Me.TextBoxToReplace)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.ButtonAdd)
        Me.GroupBox3.Controls.Add(Me.ButtonDelete)
        Me.GroupBox3.Controls.Add(Me.CheckedListBoxACL)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(537, 195)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Auto Correct List:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(474, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "NOTE: Uncheck items that you wish to disable replacement of temporarily, instead " & _
            "of deleting them."
        '
        'TextBoxReplaceWith
        '
        Me.TextBoxReplaceWith.Location = New System.Drawing.Point(407, 104)
        Me.TextBoxReplaceWith.Name = "TextBoxReplaceWith"
        Me.TextBoxReplaceWith.Size = New System.Drawing.Size(106, 20)
        Me.TextBoxReplaceWith.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TextBoxReplaceWith, "What to replace it with.")
        '
        'TextBoxToReplace
        '
        Me.TextBoxToReplace.Location = New System.Drawing.Point(407, 77)
        Me.TextBoxToReplace.Name = "TextBoxToReplace"
        Me.TextBoxToReplace.Size = New System.Drawing.Size(106, 20)
        Me.TextBoxToReplace.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.TextBoxToReplace, "What to correct.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(369, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "With:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(351, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Replace:"
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(291, 77)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(53, 23)
        Me.ButtonAdd.TabIndex = 2
        Me.ButtonAdd.Text = "<< Add"
        Me.ToolTip1.SetToolTip(Me.ButtonAdd, "Add the pair to the list.")
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(291, 47)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(110, 24)
        Me.ButtonDelete.TabIndex = 1
        Me.ButtonDelete.Text = "Delete Selected"
        Me.ToolTip1.SetToolTip(Me.ButtonDelete, "Delete the selected auto correct pair." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(If you " & _
                "only want to disable it temporarily, UNCHECK the item instead)")
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'CheckedListBoxACL
        '
        Me.CheckedListBoxACL.FormattingEnabled = True
        Me.CheckedListBoxACL.Location = New System.Drawing.Point(6, 47)
        Me.CheckedListBoxACL.Name = "CheckedListBoxACL"
        Me.CheckedListBoxACL.Size = New System.Drawing.Size(279, 109)
        Me.CheckedListBoxACL.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CheckedListBoxACL, resources.GetString("CheckedListBoxACL.ToolTip"))
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(348, 342)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(98, 21)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.ButtonOK, "Apply these preferences (preferences only saved when you exit app).")
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(456, 342)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(102, 21)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.ButtonCancel, "Discard changes.")
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoStopListeningOnFocusLoss
        '
        Me.CheckBoxAutoStopListeningOnFocusLoss.AutoSize = True
        Me.CheckBoxAutoStopListeningOnFocusLoss.Location = New System.Drawing.Point(6, 97)
        Me.CheckBoxAutoStopListeningOnFocusLoss.Name = "CheckBoxAutoStopListeningOnFocusLoss"
        Me.CheckBoxAutoStopListeningOnFocusLoss.Size = New System.Drawing.Size(301, 17)
        Me.CheckBoxAutoStopListeningOnFocusLoss.TabIndex = 16
        Me.CheckBoxAutoStopListeningOnFocusLoss.Text = "Automatically stop listening when SpeechTags loses focus"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAutoStopListeningOnFocusLoss, "Automatically add period to end of caption if missing.")
        Me.CheckBoxAutoStopListeningOnFocusLoss.UseVisualStyleBackColor = True
        '
        'Preferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 375)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Preferences"
        Me.Text = "Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageAnnotation.ResumeLayout(False)
        Me.TabPageAnnotation.PerformLayout()
        Me.TabPageColors.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPageAutoCorrect.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageAnnotation As System.Windows.Forms.TabPage
    Friend WithEvents TabPageColors As System.Windows.Forms.TabPage
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents CheckBoxAddPeriodToCaption As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUCaseCaption As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUCaseFilename As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxJumpFilenameCaption As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSampleSpeechCommand As System.Windows.Forms.Label
    Friend WithEvents ButtonSpeechCommFontSel As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSpeechColorSelect As System.Windows.Forms.Button
    Friend WithEvents TextBoxSpeechSelected As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSpeechSelected As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TabPageAutoCorrect As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListBoxACL As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxReplaceWith As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxToReplace As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxAutoStopListeningOnFocusLoss As System.Windows.Forms.CheckBox
End Class
