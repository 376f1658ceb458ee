Public NotInheritable Class SpeechTagsSplash

    ''' <summary>
    ''' The design-time label texts serve as templates, so version 2.3 shows as "Version 2.03"
    ''' because of {1:00}.
    ''' </summary>
    Private Sub SpeechTagsSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the application title
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' Used only when the assembly has no title.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        'Format the version information using the text set into the Version control at design time as the
        '  formatting string.  This allows for effective localization if desired.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
