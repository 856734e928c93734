''' <summary>Bearbeiten → Datenbank bearbeiten → Teams (Frame_EditAllTeams).</summary>
Public Class EditTeamsTests

    ''' <summary>Opens the team editor from Start's menu on the test series.</summary>
    Private Function OpenEditor(ByVal s As Start) As Frame_EditAllTeams
        s.TeamlisteToolStripMenuItem1.PerformClick()
        Application.DoEvents()
        Return Forms.Frame_EditAllTeams
    End Function

    ''' <summary>Clicks Speichern and returns the texts of the message boxes it showed.</summary>
    Private Function Save(ByVal f As Frame_EditAllTeams) As List(Of String)
        Using boxes As New MessageBoxes()
            ' The click must happen while boxes exists, or the texts it returns would not contain
            ' the messages of this save.
            f.Button6.PerformClick()
            Return boxes.Texts
        End Using
    End Function

    <Fact>
    Public Sub NewTeamIsSavedInSeriesAndDataFile()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllTeams = OpenEditor(s)
        ' Button4 starts a new, empty team, so the following save adds one rather than overwriting
        ' the selection.
        f.Button4.PerformClick()
        f.TextBox2.Text = "Gelb Racing"
        f.TextBox3.Text = "4"
        f.TextBox4.Text = "12"
        Assert.Equal({"Team erfolgreich hinzugefügt"}, Save(f))
        Assert.Equal("Gelb Racing", f.ListBox1.SelectedItem)

        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        Dim t As Team = serie.getTeam(serie.getTeamID("Gelb Racing"))
        Assert.Equal(4, serie.getNrOfTeams)
        ' The series has teams 0 to 2, so the new one is expected to get ID 3 while the count
        ' becomes 4.
        Assert.Equal(3, t.getID)
        Assert.Equal(4, t.getWins)
        Assert.Equal(12.0, t.getPoints)
        s.Close()
    End Sub

    <Fact>
    Public Sub ChangedTeamKeepsItsID()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllTeams = OpenEditor(s)
        f.ListBox1.SelectedItem = "Grün GP"
        f.TextBox2.Text = "Grün Grand Prix"
        f.TextBox3.Text = "5"
        Assert.Equal({"Team erfolgreich gespeichert"}, Save(f))
        ' Sorted by wins, 5 wins move the team to the top; the list keeps it selected there.
        Assert.Equal(0, f.ListBox1.SelectedIndex)
        Assert.Equal("Grün Grand Prix", f.ListBox1.SelectedItem)

        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        Assert.Equal(3, serie.getNrOfTeams)
        ' The renamed team is still found under ID 2, so a rename with new wins keeps the team's
        ' ID.
        Assert.Equal(2, serie.getTeamID("Grün Grand Prix"))
        Assert.Equal(5, serie.getTeamAt(0).getWins)
        s.Close()
    End Sub

    <Fact>
    Public Sub SearchFindsNextNameCyclically()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllTeams = OpenEditor(s)
        f.TextBox1.Text = "N"
        ' The search ignores case; Blau Motorsport has no n and is skipped, and the third click
        ' wraps back to Rot Racing.
        For Each name In {"Rot Racing", "Grün GP", "Rot Racing"}
            f.Button2.PerformClick()
            Assert.Equal(name, f.ListBox1.SelectedItem)
        Next
        ' A name with no hit leaves a message instead of changing the selection.
        f.TextBox1.Text = "Weiß"
        Using boxes As New MessageBoxes()
            f.Button2.PerformClick()
            Assert.Equal({"Kein weiteres Team gefunden"}, boxes.Texts)
        End Using
        s.Close()
    End Sub

    <Fact>
    Public Sub PictureIsLoadedFromFileAndDeleted()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllTeams = OpenEditor(s)
        f.ListBox1.SelectedItem = "Blau Motorsport"
        ChooseFile(Path.Combine(DataDir, "images", "system", "cars.jpg"), f.Button5)
        ' The picture is stored under the team's ID; Blau Motorsport has ID 1, hence 1.jpg.
        Dim picture As String = Path.Combine(DataDir, "Testserie", "images", "teams", "1.jpg")
        Assert.True(File.Exists(picture))
        Assert.True(f.Button1.Enabled)
        Using boxes As New MessageBoxes(DialogResult.Yes)
            f.Button1.PerformClick()
        End Using
        ' Confirming the delete with Yes removes the file and disables the delete button again.
        Assert.False(File.Exists(picture))
        Assert.False(f.Button1.Enabled)
        s.Close()
    End Sub

    <Fact>
    Public Sub InvalidNumberAndDuplicateNameAreRefused()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllTeams = OpenEditor(s)
        f.ListBox1.SelectedItem = "Rot Racing"
        ' A non-number such as "viel" in the points field refuses the save with "Ungültige
        ' Eingaben".
        f.TextBox4.Text = "viel"
        Assert.Equal({"Ungültige Eingaben"}, Save(f))
        f.TextBox4.Text = "56"
        ' A lowercase "blau motorsport" still counts as the existing team's name.
        f.TextBox2.Text = "blau motorsport"
        Assert.Equal({"Es existiert bereits ein Team mit diesem Namen."}, Save(f))
        f.Button4.PerformClick()
        ' A new team under an existing name is refused as well.
        f.TextBox2.Text = "Grün GP"
        Assert.Equal({"Es existiert bereits ein Team mit diesem Namen."}, Save(f))

        Assert.Equal(3, DbOf(s).getRaceSerie(0).getNrOfTeams)
        ' Refused saves leave the series as it was: three teams, and team 0 keeps the name Rot
        ' Racing.
        Assert.Equal("Rot Racing", DbOf(s).getRaceSerie(0).getTeam(0).getName)
        s.Close()
    End Sub
End Class
