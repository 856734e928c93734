''' <summary>Bearbeiten → Punktabzug deducts points from a driver or a team of a season.</summary>
Public Class RemovePointsTests

    <Fact>
    Public Sub DriverDeductionMovesHimDownAndChangesChampion()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditRemovePoints = OpenSeason(s, 1, "2026")
        ' List entries read "name (points)", so selecting by text also pins the season points.
        f.ListBox1.SelectedItem = "Luca Rossi (29)"
        f.TextBox2.Text = "10"
        Assert.Equal({"Punkte wurden erfolgreich abgezogen!"}, Deduct(f))
        ' Rossi's 29 minus 10 leaves 19, below Dupont's 22, so the list is re-sorted and he drops
        ' to third.
        Assert.Equal({"Max Muster (23)", "Jean Dupont (22)", "Luca Rossi (19)", "Tom Schmidt (18)"}, f.ListBox1.Items.Cast(Of String))

        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        ' In the reloaded 2026 season the active drivers are stored in the same new order.
        Assert.Equal({0, 2, 1, 3}, rs.getSaisonByYear(2026).getActiveDrivers.Select(Function(d) d.getDriverID))
        ' The deduction also lowers Rossi's career total: 47 before, as the last test shows, minus
        ' 10 gives 37.
        Assert.Equal(37.0, rs.getDriver(1).getPoints)
        Assert.Equal(2026, rs.getChampion(0).getYear)
        ' With Rossi behind, driver 0 becomes 2026 champion, and the title counts move from Rossi
        ' to Muster.
        Assert.Equal(0, rs.getChampion(0).getDriverID)
        Assert.Equal({2, 0}, {0, 1}.Select(Function(d) rs.getDriver(d).getChampionTitel))
        s.Close()
    End Sub

    ''' <summary>The title the deduction moves counts in the series' order by titles.</summary>
    <Fact>
    Public Sub NewChampionMovesUpInOrderByTitles()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditRemovePoints = OpenSeason(s, 2, "2025")
        f.ListBox1.SelectedItem = "Max Muster (22)"
        f.TextBox2.Text = "7"
        Deduct(f)
        ' The order is checked in the running database and in the file, so both the live re-sort
        ' and the saved one are covered.
        For Each rs In {DbOf(s).getRaceSerie(0), ReadAgain().getRaceSerie(0)}
            Assert.Equal({"Rossi", "Muster"}, {0, 1}.Select(Function(i) rs.getDriverAt(i).getPostName))
        Next
        s.Close()
    End Sub

    <Fact>
    Public Sub TeamDeductionLowersSeasonAndCareer()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditRemovePoints = OpenSeason(s, 2, "2025")
        f.ListBox2.SelectedItem = "Rot Racing (33)"
        f.TextBox2.Text = "5"
        Deduct(f)
        ' Rot Racing's 33 minus 5 leaves 28, below Blau Motorsport's 29, so it moves to second.
        Assert.Equal({"Blau Motorsport (29)", "Rot Racing (28)"}, f.ListBox2.Items.Cast(Of String))

        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        ' Both the team's season points and its career points are lowered in the saved file.
        Assert.Equal(28.0, rs.getSaisonByYear(2025).getActiveTeams.Single(Function(t) t.getTeamID = 0).getPoints)
        Assert.Equal(51.0, rs.getTeam(0).getPoints)
        Assert.Equal(45.0, rs.getDriver(0).getPoints)
        s.Close()
    End Sub

    <Fact>
    Public Sub NonNumberOrNoChoiceIsRefused()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditRemovePoints = OpenSeason(s, 1, "2026")
        f.TextBox2.Text = "10"
        ' With no list entry selected, a valid number is still refused.
        Assert.Equal({"Bitte wählen Sie einen Fahrer oder ein Team aus!"}, Deduct(f))
        f.ListBox1.SelectedItem = "Luca Rossi (29)"
        f.TextBox2.Text = "zehn"
        Assert.Equal({"Bitte geben Sie eine korrekte Punktzahl ein!"}, Deduct(f))

        ' After both refusals Rossi's entry and career total are unchanged.
        Assert.Equal("Luca Rossi (29)", f.ListBox1.Items(1))
        Assert.Equal(47.0, DbOf(s).getRaceSerie(0).getDriver(1).getPoints)
        s.Close()
    End Sub

    ''' <summary>Bearbeiten → Punktabzug, which shows the last season, then back seasons with "&lt;".</summary>
    Private Function OpenSeason(ByVal s As Start, ByVal back As Integer, ByVal year As String) As Frame_EditRemovePoints
        ' The form opens on the last season, 2030, and each Button1 click steps one season back.
        s.PunktabzugToolStripMenuItem1.PerformClick()
        Dim f As Frame_EditRemovePoints = Forms.Frame_EditRemovePoints
        Assert.Equal("2030", f.TextBox1.Text)
        For i As Integer = 1 To back
            f.Button1.PerformClick()
        Next
        Assert.Equal(year, f.TextBox1.Text)
        Return f
    End Function

    Private Function Deduct(ByVal f As Frame_EditRemovePoints) As List(Of String)
        Using boxes As New MessageBoxes()
            ' Button6 makes the deduction; its message boxes are answered and their texts
            ' returned.
            f.Button6.PerformClick()
            Return boxes.Texts
        End Using
    End Function
End Class
