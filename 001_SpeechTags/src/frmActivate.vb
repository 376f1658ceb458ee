Public Class frmActivate

    ''' <summary>
    ''' returnCode is OK only after OK with a whole-number licence ID; licenseID and password are
    ''' the values entered then.
    ''' </summary>
    Public returnCode As DialogResult
    Public licenseID As Integer
    Public password As String

    ' The default instance is reused, so the result is reset at every showing.
    Private Sub frmActivate_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then returnCode = DialogResult.Cancel
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If Not Integer.TryParse(TextBoxLicenseID.Text.Trim(), licenseID) Then
            MessageBox.Show(Me, "The license ID must be a whole number.", "Activate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TextBoxLicenseID.Focus()
            Return
        End If
        password = TextBoxPassword.Text
        returnCode = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        returnCode = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
