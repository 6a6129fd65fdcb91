Partial Public NotInheritable Class StartupSplash

    Private Sub StartupSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Application title
        ApplicationTitle.Text = "VALRINIX Data Analysis Program"

        'Format the version information using the text set into the Version control at design time as the
        '  formatting string.  This allows for effective localization if desired.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        'Copyright info
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
