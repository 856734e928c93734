''' <summary>Database.load_old_Database converts a series from the old .wf1 folders.</summary>
Public Class OldDatabaseTests

    ''' <summary>
    ''' tests/testdata/Altserie holds a made-up old series: teams Ferrari and McLaren in the index
    ''' and Williams only in the 2008 team file, drivers Kimi Raikkonen (3 poles, 1 fastest lap),
    ''' Lewis Hamilton and Nico Rosberg, whose 2008 team Toyota is in no team file, two 2008 races of
    ''' which the first has a result, and champion Lewis Hamilton.
    ''' </summary>
    <Fact>
    Public Sub LoadOldDatabaseConvertsWf1Series()
        ResetData()
        CopyDir(TestData("Altserie"), Path.Combine(DataDir, "Altserie"))
        Dim db As New Database
        db.init_Database()
        Using boxes As New MessageBoxes()
            db.load_old_Database("Altserie")
            Assert.Equal({"Das Team Toyota gibt es net!!"}, boxes.Texts)
        End Using
        db.flush()

        Dim again As Database = ReadAgain()
        Assert.Equal({"Finnland", "England"}, again.getNations().Take(again.getNrOfNations))
        Dim serie As RaceSerie = again.getRaceSerie(0)
        Assert.Equal("Altserie", serie.getName)
        Assert.Equal(3, serie.getNrOfTeams)
        Assert.Equal("Williams", serie.getTeam(2).getName)
        Assert.Equal(3, serie.getDriver(0).getPoles)
        Assert.Equal(1, serie.getDriver(0).getFRounds)
        Assert.Equal(2, serie.getDriver(1).getFRounds)
        Assert.Equal({"Melbourne", "Monaco"}, {serie.getTrack(0).getName, serie.getTrack(1).getName})

        Dim saison As Saison = serie.getSaisonByYear(2008)
        Assert.Equal({30.0, 18.0, 4.0}, saison.getActiveTeams().Take(saison.getNrOfTeams).Select(Function(t) t.getPoints))
        Assert.Equal(3, saison.getNrOfDrivers)
        Dim race As Track = saison.getRace(0)
        Assert.Equal({"16.03.2008", "Australien"}, {race.getDate, race.getCountry})
        Assert.Equal({1, 2, 0}, race.getResult1)
        Assert.Equal({1, 0}, {race.getPole1, race.getFastest1})
        Assert.Equal({-1}, saison.getRace(1).getResult1)
        Assert.Equal({2008, 1, 1}, {serie.getChampion(0).getYear, serie.getChampion(0).getDriverID, serie.getChampion(0).getTeamID})

        ' A second old series in the same session, one without a team season file.
        Dim zweite As String = Path.Combine(DataDir, "Zweitserie")
        CopyDir(TestData("Altserie"), zweite)
        File.Delete(Path.Combine(zweite, "Teams", "Saison 2008.wf1"))
        Using boxes As New MessageBoxes()
            db.load_old_Database("Zweitserie")
            Assert.Equal({"Das Team Toyota gibt es net!!"}, boxes.Texts)
        End Using
        Assert.Equal({"Altserie", "Zweitserie"}, {db.getRaceSerie(0).getName, db.getRaceSerie(1).getName})
        Assert.Equal(3, db.getRaceSerie(1).getNrOfDrivers)
    End Sub
End Class
