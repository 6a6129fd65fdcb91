Public NotInheritable Class AboutBox1

    ''' <summary>
    ''' The Version label's existing text is used as the format string, so its placeholders 0 to 3
    ''' receive the major, minor, build and revision numbers in that order.
    ''' </summary>
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Application title
        ApplicationTitle.Text = My.Application.Info.Title

        'Version
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        'Copyright info
        Copyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
