''' <summary>Bearbeiten → Saison → Bearbeiten keeps a season's drivers and races.</summary>
Public Class EditSaisonTests

    ''' <summary>Opens the form from Start's menu on the test series and picks the season of that year.</summary>
    Private Function OpenSaison(ByVal s As Start, ByVal year As Integer) As Frame_EditSaison
        s.BearbeitenToolStripMenuItem2.PerformClick()
        Dim f As Frame_EditSaison = Forms.Frame_EditSaison
        f.ComboBox2.SelectedItem = year
        Return f
    End Function

    Private Function DriverIDs(ByVal saison As Saison) As Integer()
        ' getActiveDrivers can hold more entries than the season's drivers, so only the first
        ' getNrOfDrivers of them are read.
        Return Enumerable.Range(0, saison.getNrOfDrivers).Select(Function(i) saison.getActiveDrivers(i).getDriverID).ToArray()
    End Function

    Private Function TeamOf(ByVal saison As Saison, ByVal did As Integer) As Integer
        ' Take limits the search to the season's real drivers, in the same way as DriverIDs.
        Return saison.getActiveDrivers.Take(saison.getNrOfDrivers).First(Function(d) d.getDriverID = did).getTeamID
    End Function

    Private Function TeamIDs(ByVal saison As Saison) As Integer()
        Return Enumerable.Range(0, saison.getNrOfTeams).Select(Function(i) saison.getActiveTeams(i).getTeamID).ToArray()
    End Function

    <Fact>
    Public Sub AddDriverWithTeamAndChangeTeam()
        Dim s As Start = StartWithTestSeries()
        ' The driver is added straight to the open series before the form opens, so ComboBox4
        ' offers him.
        DbOf(s).getRaceSerie(0).addDriver(4, "Nico", "Neu", "01.01.2000", "Belgien", 0, 0, 0, 0)
        s.BearbeitenToolStripMenuItem2.PerformClick()
        Dim f As Frame_EditSaison = Forms.Frame_EditSaison
        ' The form opens on the latest season, so 2025 has to be picked explicitly.
        Assert.Equal(2030, f.ComboBox2.SelectedItem)
        f.ComboBox2.SelectedItem = 2025

        f.ComboBox4.SelectedItem = "Nico Neu"
        f.ComboBox5.SelectedItem = "Grün GP"
        f.Button1.PerformClick()
        Assert.Contains("Nico Neu (Grün GP)", f.ListBox1.Items.Cast(Of String))
        Dim saison As Saison = ReadAgain().getRaceSerie(0).getSaisonByYear(2025)
        Assert.Equal(2, TeamOf(saison, 4))
        ' Placing a driver in Grün GP makes that team active in the season.
        Assert.Contains(2, TeamIDs(saison))

        f.ListBox1.SelectedItem = "Nico Neu (Grün GP)"
        f.ComboBox5.SelectedItem = "Rot Racing"
        f.Button2.PerformClick()
        Assert.Contains("Nico Neu (Rot Racing)", f.ListBox1.Items.Cast(Of String))
        saison = ReadAgain().getRaceSerie(0).getSaisonByYear(2025)
        Assert.Equal(0, TeamOf(saison, 4))
        ' Once Nico leaves Grün GP, it has no driver in 2025 and drops out of the season's teams,
        ' leaving 0 and 1.
        Assert.Equal({0, 1}, TeamIDs(saison))
        s.Close()
    End Sub

    <Fact>
    Public Sub RemoveDriverOnlyWithoutResult()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditSaison = OpenSaison(s, 2025)
        f.ListBox1.SelectedItem = "Max Muster (Rot Racing)"
        Using boxes As New MessageBoxes()
            ' Max has a race result in 2025, so his removal is refused with a message mentioning
            ' "Rennergebnis", and his ID stays.
            f.Button3.PerformClick()
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Rennergebnis"))
        End Using
        Assert.Contains(0, DriverIDs(ReadAgain().getRaceSerie(0).getSaisonByYear(2025)))

        f.ComboBox2.SelectedItem = 2030
        f.ListBox1.SelectedItem = "Tom Schmidt (Grün GP)"
        ' 2030's only race has no result yet, so Tom can be removed there, leaving IDs 0, 1 and 2.
        f.Button3.PerformClick()
        Assert.DoesNotContain("Tom Schmidt (Grün GP)", f.ListBox1.Items.Cast(Of String))
        Assert.Equal({0, 1, 2}, DriverIDs(ReadAgain().getRaceSerie(0).getSaisonByYear(2030)))
        s.Close()
    End Sub

    <Fact>
    Public Sub RacesAddChangeDeleteInDateOrder()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditSaison = OpenSaison(s, 2030)
        ' ComboBox3 sets the races per weekend; the reread season must report 2.
        f.ComboBox3.SelectedItem = "2"
        For Each race In {New String() {"15.05.2030", "Deutschland", "Hockenheim"}, New String() {"01.02.2030", "Belgien", "Spa"}}
            f.TextBox1.Text = race(0)
            f.ComboBox6.SelectedItem = race(1)
            f.ComboBox7.SelectedItem = race(2)
            f.Button4.PerformClick()
        Next
        ' Added races are kept in date order, whatever order they were entered in, so 01.02 goes
        ' before the existing 06.03.
        Assert.Equal({"01.02.2030  Belgien (Spa)", "06.03.2030  Italien (Monza)", "15.05.2030  Deutschland (Hockenheim)"}, f.ListBox2.Items.Cast(Of String))

        f.ListBox2.SelectedIndex = 0
        f.TextBox1.Text = "01.06.2030"
        ' Moving the Spa race to 01.06 sends it to the end, so index 0 is then the Monza race,
        ' which is deleted next.
        f.Button5.PerformClick()
        f.ListBox2.SelectedIndex = 0
        Using New MessageBoxes(DialogResult.Yes)
            f.Button6.PerformClick()
        End Using
        Assert.Equal({"15.05.2030  Deutschland (Hockenheim)", "01.06.2030  Belgien (Spa)"}, f.ListBox2.Items.Cast(Of String))
        Dim saison As Saison = ReadAgain().getRaceSerie(0).getSaisonByYear(2030)
        Assert.Equal(2, saison.getRacesPerWeekend)
        Assert.Equal({"15.05.2030", "01.06.2030"}, Enumerable.Range(0, saison.getNrOfRaces).Select(Function(i) saison.getRace(i).getDate))
        ' The IDs expected are 0 and 2, not the list positions 0 and 1, so a race keeps its ID
        ' when other races move or go.
        Assert.Equal({0, 2}, Enumerable.Range(0, saison.getNrOfRaces).Select(Function(i) saison.getRace(i).getID))

        ' Both an impossible day and month and a date written with a month name are refused as an
        ' invalid date.
        For Each bad In {"32.13.2030", "März 2030"}
            f.TextBox1.Text = bad
            Using boxes As New MessageBoxes()
                f.Button4.PerformClick()
                Assert.Contains(boxes.Texts, Function(t) t.Contains("Ungültiges Datum"))
            End Using
        Next
        Assert.Equal(2, ReadAgain().getRaceSerie(0).getSaisonByYear(2030).getNrOfRaces)
        s.Close()
    End Sub

    <Fact>
    Public Sub DeleteSaisonWithChampion()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditSaison = OpenSaison(s, 2025)
        Using New MessageBoxes(DialogResult.Yes)
            f.Button7.PerformClick()
        End Using
        ' Deleting 2025 leaves the seasons 2026 and 2030 in the season box.
        Assert.Equal({2026, 2030}, f.ComboBox2.Items.Cast(Of Integer))
        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        Assert.Equal(2, rs.getNrOfSaisons)
        Assert.Equal(2026, rs.getSaison(0).getYear)
        ' The 2025 champion entry goes with its season; 2030 has no champion yet, so only 2026 is
        ' left.
        Assert.Equal(1, rs.getNrOfChampions)
        Assert.Equal(2026, rs.getChampion(0).getYear)
        ' Driver 0 held just the 2025 title, so his title count falls to 0.
        Assert.Equal(0, rs.getDriver(0).getChampionTitel)
        s.Close()
    End Sub
End Class
