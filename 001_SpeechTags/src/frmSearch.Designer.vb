<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelFolder = New System.Windows.Forms.Label
        Me.LabelFound = New System.Windows.Forms.Label
        Me.ButtonStop = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelFolder
        '
        Me.LabelFolder.AutoEllipsis = True
        Me.LabelFolder.Location = New System.Drawing.Point(12, 12)
        Me.LabelFolder.Name = "LabelFolder"
        Me.LabelFolder.Size = New System.Drawing.Size(400, 18)
        Me.LabelFolder.TabIndex = 0
        Me.LabelFolder.Text = "Searching..."
        '
        'LabelFound
        '
        Me.LabelFound.Location = New System.Drawing.Point(12, 36)
        Me.LabelFound.Name = "LabelFound"
        Me.LabelFound.Size = New System.Drawing.Size(300, 18)
        Me.LabelFound.TabIndex = 1
        Me.LabelFound.Text = "Found: 0"
        '
        'ButtonStop
        '
        Me.ButtonStop.Location = New System.Drawing.Point(337, 60)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStop.TabIndex = 2
        Me.ButtonStop.Text = "Stop"
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonStop
        Me.ClientSize = New System.Drawing.Size(424, 95)
        Me.Controls.Add(Me.LabelFolder)
        Me.Controls.Add(Me.LabelFound)
        Me.Controls.Add(Me.ButtonStop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Searching"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelFolder As System.Windows.Forms.Label
    Friend WithEvents LabelFound As System.Windows.Forms.Label
    Friend WithEvents ButtonStop As System.Windows.Forms.Button

End Class
