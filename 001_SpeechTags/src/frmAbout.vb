Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelTitle.Text = My.Application.Info.Title
        Me.Text = "About " & My.Application.Info.Title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString()
        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
