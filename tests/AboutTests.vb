''' <summary>The about window, Über → DatenBank.</summary>
Public Class AboutTests

    <Fact>
    Public Sub AboutShowsTitleVersionAndTerms()
        Dim s As Start = AcceptedStart()
        s.DBToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim about As Frame_About = Forms.Frame_About
        Assert.True(about.Visible)
        ' The window title must equal Label1, then " v", then Label2 with its "Version " prefix
        ' removed, so Label2 has to hold "Version " followed by exactly the version shown in the
        ' title.
        Assert.Equal(s.Text, about.Label1.Text & " v" & about.Label2.Text.Replace("Version ", ""))
        Assert.Equal(Racing_DB.My.MyProject.Application.Info.Copyright, about.Label3.Text)

        about.Button1.PerformClick()
        Application.DoEvents()
        Assert.True(Forms.Frame_Nutzungsbedingungen.Visible)
        Assert.Equal("Über Racing DB", Forms.Frame_Nutzungsbedingungen.Button1.Text)
        Assert.Equal("Schließen", Forms.Frame_Nutzungsbedingungen.Button2.Text)

        ' The terms window's "Über Racing DB" opens the about window again.
        about.Close()
        Forms.Frame_Nutzungsbedingungen.Button1.PerformClick()
        Application.DoEvents()
        ' Forms.Frame_About is read again instead of reusing about: the closed form is disposed,
        ' and the default-instance property then hands out a new form, which the terms window's
        ' button must have shown.
        Assert.True(Forms.Frame_About.Visible)
        s.Close()
    End Sub
End Class
