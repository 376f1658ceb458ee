Public Class frmMessageBox

    ''' <summary>
    ''' Set before each ShowDialog. Only OK and YesNo are shown (any other value shows OK);
    ''' returnCode is the button pressed, None when the box was closed another way.
    ''' </summary>
    Public myButtons As MessageBoxButtons = MessageBoxButtons.OK
    Public myIcon As MessageBoxIcon = MessageBoxIcon.None
    Public title As String
    Public promptText As String
    Public returnCode As DialogResult

    ' The default instance is hidden, not disposed, between showings, so the fields are applied
    ' each time it becomes visible.
    Private Sub frmMessageBox_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Return
        returnCode = DialogResult.None
        Me.Text = title
        LabelPrompt.Text = promptText
        Dim ico As Icon = Nothing
        Select Case myIcon
            Case MessageBoxIcon.Question : ico = SystemIcons.Question
            Case MessageBoxIcon.Warning : ico = SystemIcons.Warning
            Case MessageBoxIcon.Error : ico = SystemIcons.Error
            Case MessageBoxIcon.Information : ico = SystemIcons.Information
        End Select
        PictureBoxIcon.Image = If(ico Is Nothing, Nothing, ico.ToBitmap())
        Dim yesNo As Boolean = (myButtons = MessageBoxButtons.YesNo)
        ButtonOK.Visible = Not yesNo
        ButtonYes.Visible = yesNo
        ButtonNo.Visible = yesNo
        Me.AcceptButton = If(yesNo, ButtonYes, ButtonOK)
        Me.CancelButton = If(yesNo, ButtonNo, ButtonOK)
        LabelPrompt.Height = TextRenderer.MeasureText(LabelPrompt.Text, LabelPrompt.Font, New Size(LabelPrompt.Width, 0), TextFormatFlags.WordBreak).Height
        Me.ClientSize = New Size(Me.ClientSize.Width, Math.Max(LabelPrompt.Bottom, PictureBoxIcon.Bottom) + 47)
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click, ButtonYes.Click, ButtonNo.Click
        returnCode = CType(sender, Button).DialogResult
        Me.Close()
    End Sub

End Class
