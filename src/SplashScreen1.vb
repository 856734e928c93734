Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set up the dialog text at runtime according to the application's assembly information.  

        ' Formats the text to display in the label at runtime
        Version.Text = "Version " & My.Application.Info.Version.Major & "." & _
                                    My.Application.Info.Version.Minor & "." & _
                                    My.Application.Info.Version.Build & "." & _
                                    My.Application.Info.Version.Revision
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
