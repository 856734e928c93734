Imports System.Reflection

''' <summary>Bearbeiten → Rennergebnis eintragen leads to the result of each race.</summary>
Public Class EditRacesTests

    <Fact>
    Public Sub ListsRacesOfChosenSeasonAndOpensOne()
        Dim s As Start = StartWithTestSeries()
        s.RennergebnisEingebenToolStripMenuItem.PerformClick()
        Dim f As Frame_EditAllRaces = Forms.Frame_EditAllRaces
        Assert.Equal("Testserie", f.ComboBox1.Text)
        ' The season box starts on the latest season of the series, 2030, whose single race still
        ' has no result.
        Assert.Equal(2030, f.ComboBox2.SelectedItem)
        Assert.Equal({"06.03.2030   Italien (Monza)   kein Ergebnis"}, f.ListBox1.Items.Cast(Of String))
        ' Switching the season refills the list with that season's races, each shown as date,
        ' country (track) and result state.
        f.ComboBox2.SelectedItem = 2025
        Assert.Equal({"06.04.2025   Deutschland (Hockenheim)   Ergebnis eingetragen",
                      "04.05.2025   Italien (Monza)   Ergebnis eingetragen"}, f.ListBox1.Items.Cast(Of String))
        f.ListBox1.SelectedIndex = 1
        ' ListBox has no public way to raise a double-click, so the protected
        ' Control.OnDoubleClick is called through reflection.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ListBox1, {EventArgs.Empty})
        ' Single both finds the result window and proves the double-click opened exactly one.
        Dim w As Frame_EditRaceResult = Application.OpenForms.OfType(Of Frame_EditRaceResult)().Single()
        Assert.Equal("Italien (Monza)", w.LabelRS.Text)
        ' The place boxes are prefilled with the stored order of the 2025 Monza result.
        Assert.Equal({"Max Muster", "Luca Rossi", "Tom Schmidt", "Jean Dupont"}, Places(w).Select(Function(c) c.Text))
        s.Close()
    End Sub

    <Fact>
    Public Sub ResultOfLastRaceBooksPointsAndChampion()
        Dim s As Start = StartWithTestSeries()
        EnterResult(OpenRace(s), {"Luca Rossi", "Max Muster", "Jean Dupont", "Tom Schmidt"}, "Jean Dupont", "Tom Schmidt")
        Assert.EndsWith("Ergebnis eingetragen", CStr(Forms.Frame_EditAllRaces.ListBox1.Items(0)))

        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        Dim season As Saison = rs.getSaisonByYear(2030)
        Assert.Equal({1, 0, 2, 3}, season.getActiveDrivers.Select(Function(d) d.getDriverID))
        ' The expected 10, 8, 7, 6 fit place points 10, 8, 6, 5 plus one point each for Jean's
        ' pole and Tom's fastest lap.
        Assert.Equal({10.0, 8, 7, 6}, season.getActiveDrivers.Select(Function(d) d.getPoints))
        Assert.Equal({13.0, 10, 8}, season.getActiveTeams.Select(Function(t) t.getPoints))
        ' Career totals grow by the same amounts: for Luca (ID 1) 47 + 10 = 57, for Max (ID 0) 45
        ' + 8 = 53.
        Assert.Equal({57.0, 53, 40, 35}, {1, 0, 2, 3}.Select(Function(d) rs.getDriver(d).getPoints))
        Assert.Equal(3, rs.getDriver(1).getWins)
        Assert.Equal(2, rs.getDriver(2).getPoles)
        Assert.Equal(2, rs.getDriver(3).getFRounds)
        Assert.Equal({68.0, 64, 53}, {1, 0, 2}.Select(Function(t) rs.getTeam(t).getPoints))
        Assert.Equal(3, rs.getTeam(1).getWins)
        ' The race was the only one of 2030, so entering its result completes the season and books
        ' Luca as champion, his second title.
        Assert.Equal(2030, rs.getChampion(0).getYear)
        Assert.Equal(1, rs.getChampion(0).getDriverID)
        Assert.Equal(2, rs.getDriver(1).getChampionTitel)
        s.Close()
    End Sub

    <Fact>
    Public Sub EnteringAgainMovesThePoints()
        Dim s As Start = StartWithTestSeries()
        EnterResult(OpenRace(s), {"Luca Rossi", "Max Muster", "Jean Dupont", "Tom Schmidt"}, "Jean Dupont", "Tom Schmidt")
        ' The same race is entered a second time with a different order, pole and fastest lap.
        EnterResult(OpenRace(s), {"Max Muster", "Luca Rossi", "Jean Dupont", "Tom Schmidt"}, "Max Muster", "Tom Schmidt")

        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        ' Max now has 10 + 1 for the win and the pole, Luca 8, Jean 6 and Tom 5 + 1 for the
        ' fastest lap.
        Assert.Equal({11.0, 8, 6, 6}, rs.getSaisonByYear(2030).getActiveDrivers.Select(Function(d) d.getPoints))
        ' The first result's points are taken off before the new ones are added: Max 45 + 11 = 56,
        ' Luca 47 + 8 = 55, Jean 40 − 7 + 6 = 39, and Tom stays at 35.
        Assert.Equal({56.0, 55, 39, 35}, {0, 1, 2, 3}.Select(Function(d) rs.getDriver(d).getPoints))
        ' Wins and poles move too: Luca drops back from 3 wins to 2 and Jean from 2 poles to 1.
        Assert.Equal({4, 2}, {0, 1}.Select(Function(d) rs.getDriver(d).getWins))
        Assert.Equal({4, 1}, {0, 2}.Select(Function(d) rs.getDriver(d).getPoles))
        Assert.Equal({67.0, 66, 52}, {0, 1, 2}.Select(Function(t) rs.getTeam(t).getPoints))
        ' The title for 2030 passes to Max, and Luca returns to a single title.
        Assert.Equal(0, rs.getChampion(0).getDriverID)
        Assert.Equal({2, 1}, {0, 1}.Select(Function(d) rs.getDriver(d).getChampionTitel))
        s.Close()
    End Sub

    ''' <summary>Bearbeiten → Rennergebnis eintragen, then Ergebnis eintragen for the 2030 race.</summary>
    Private Function OpenRace(ByVal s As Start) As Frame_EditRaceResult
        s.RennergebnisEingebenToolStripMenuItem.PerformClick()
        Forms.Frame_EditAllRaces.ListBox1.SelectedIndex = 0
        Forms.Frame_EditAllRaces.Button1.PerformClick()
        ' Last picks the window just opened, even when a result window from an earlier call is
        ' still listed in OpenForms.
        Return Application.OpenForms.OfType(Of Frame_EditRaceResult)().Last()
    End Function

    Private Function Places(ByVal w As Frame_EditRaceResult) As List(Of ComboBox)
        ' This relies on the panel's controls being in place order, so index i is place i + 1.
        Return w.Panel1.Controls.OfType(Of ComboBox)().ToList()
    End Function

    Private Sub EnterResult(ByVal w As Frame_EditRaceResult, ByVal order() As String, ByVal pole As String, ByVal fastest As String)
        For i As Integer = 0 To order.Length - 1
            Places(w)(i).SelectedItem = order(i)
        Next
        ' ComboBox1 takes the pole and ComboBox2 the fastest lap.
        w.ComboBox1.SelectedItem = pole
        w.ComboBox2.SelectedItem = fastest
        Using boxes As New MessageBoxes()
            w.Button2.PerformClick()
            ' The assertion stays inside the Using, so it sees only the boxes that this Speichern
            ' showed.
            Assert.Equal({"Rennen wurde erfolgreich gespeichert."}, boxes.Texts)
        End Using
    End Sub
End Class
