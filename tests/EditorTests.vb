''' <summary>Export, import and the editors, run on the imported test series.</summary>
Public Class EditorTests

    ''' <summary>The text box beside the label showing name on a panel of the points editor.</summary>
    Private Shared Function PointsBox(ByVal panel As Panel, ByVal name As String) As TextBox
        Dim label As Control = panel.Controls.OfType(Of Label)().Single(Function(l) l.Text = name)
        ' Each label and its text box share the same Top, so the box is found by that row; Single
        ' fails if a row has none or two boxes.
        Return panel.Controls.OfType(Of TextBox)().Single(Function(t) t.Top = label.Top)
    End Function

    <Fact>
    Public Sub ExportedFileImportsToSameSeries()
        Dim target As String = Path.Combine(Path.GetTempPath(), "RacingDB-Export.xrdb")
        ' A file left by an earlier run is removed first, so the equality check below can only
        ' pass on a new export.
        If File.Exists(target) Then File.Delete(target)
        Dim s As Start = StartWithTestSeries()
        Dim saved As String = DataFile(Path.Combine("Testserie", "data.xrdb"))
        s.RennserieExportierenToolStripMenuItem1.PerformClick()
        Assert.Equal("Testserie", Forms.Frame_Edit_Export.ComboBox1.SelectedItem)
        Using boxes As New MessageBoxes()
            ChooseFile(target, Forms.Frame_Edit_Export.Button1)
            Assert.Equal({"Daten wurden erfolgreich exportiert"}, boxes.Texts)
        End Using
        ' The export must be a copy, character for character, of the series' stored data file.
        Assert.Equal(saved, File.ReadAllText(target))

        s.Close()
        ' The new start has no series, so the imports below begin from an empty tab list.
        s = AcceptedStart()
        ' The file without its end marker is reported and not taken in.
        Dim cut As String = Path.Combine(Path.GetTempPath(), "RacingDB-Export-ohne-Ende.xrdb")
        ' Removing every "!Dataset" marker makes the file incomplete; the import must report the
        ' series by name and add no tab.
        File.WriteAllText(cut, File.ReadAllText(target).Replace("!Dataset", ""))
        Using boxes As New MessageBoxes()
            ChooseFile(cut, s.RennserieImportierenToolStripMenuItem1)
            Assert.Equal({"Fehler beim Laden der Rennserie: Testserie"}, boxes.Texts)
        End Using
        Assert.Equal(0, s.TabControl1.TabPages.Count)
        Using boxes As New MessageBoxes()
            ChooseFile(target, s.RennserieImportierenToolStripMenuItem1)
            Assert.Equal({"Daten wurden erfolgreich importiert"}, boxes.Texts)
        End Using
        Assert.Equal("Testserie", s.TabControl1.TabPages(0).Text)
        ' Exported and then imported again, the series writes the same data file as before.
        Assert.Equal(saved, DataFile(Path.Combine("Testserie", "data.xrdb")))
        s.Close()
    End Sub

    ''' <summary>The tabs are rebuilt by an import while a tab's button has the focus.</summary>
    <Fact>
    Public Sub ImportAfterTabButtonRebuildsTabs()
        Dim file As String = Path.Combine(Path.GetTempPath(), "RacingDB-Zweitserie.xrdb")
        ' A second series is made from the test file by replacing its name throughout, so it
        ' imports beside Testserie.
        IO.File.WriteAllText(file, IO.File.ReadAllText(TestData("Testserie.xrdb")).Replace("Testserie", "Zweitserie"))
        Dim s As Start = StartWithTestSeries()
        Dim button As Button = s.TabControl1.TabPages(0).Controls(0).Controls.Cast(Of Button)().First(Function(b) b.Text = "Alle Fahrer")
        ' Focus and click leave the focus on a button inside the first tab while the import
        ' rebuilds the tabs.
        button.Focus()
        button.PerformClick()
        Using boxes As New MessageBoxes()
            ChooseFile(file, s.RennserieImportierenToolStripMenuItem1)
            Assert.Equal({"Daten wurden erfolgreich importiert"}, boxes.Texts)
        End Using
        ' Both series must end up as tabs, the existing one first.
        Assert.Equal({"Testserie", "Zweitserie"}, s.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        s.Close()
    End Sub

    <Fact>
    Public Sub EditAllTracksKeepsNewAndRenamedTrack()
        Dim s As Start = StartWithTestSeries()
        s.StreckenlisteToolStripMenuItem1.PerformClick()
        Dim f As Frame_EditAllTracks = Forms.Frame_EditAllTracks
        ' The test series starts with three tracks.
        Assert.Equal({"Hockenheim", "Monza", "Spa"}, f.ListBox1.Items.Cast(Of String)())
        Using boxes As New MessageBoxes()
            f.Button4.PerformClick()
            f.TextBox2.Text = "Nürburgring"
            f.TextBox6.Text = "5"
            f.Button6.PerformClick()
            f.ListBox1.SelectedItem = "Monza"
            ' Selecting Monza loads its length 6 into TextBox6; the rename then keeps that length.
            Assert.Equal("6", f.TextBox6.Text)
            f.TextBox2.Text = "Autodromo Monza"
            f.Button6.PerformClick()
            Assert.Equal({"Strecke erfolgreich hinzugefügt", "Strecke erfolgreich gespeichert"}, boxes.Texts)
        End Using
        s.Close()
        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        ' Read after Start is closed, the new track is the fourth (index 3), while Monza keeps
        ' index 1 under its new name and length.
        Assert.Equal(4, serie.getNrOfTracks)
        Assert.Equal("Nürburgring", serie.getTrack(3).getName)
        Assert.Equal("Autodromo Monza", serie.getTrack(1).getName)
        Assert.Equal(6.0, serie.getTrack(1).getLength)
    End Sub

    ''' <summary>A hit on the last track tested is selected with no message.</summary>
    <Fact>
    Public Sub TrackSearchHitOnLastTestedTrack()
        Dim s As Start = StartWithTestSeries()
        s.StreckenlisteToolStripMenuItem1.PerformClick()
        Dim f As Frame_EditAllTracks = Forms.Frame_EditAllTracks
        ' The search ignores case, and Spa is the last of the three tracks, so the hit comes at
        ' the end of the search.
        f.TextBox1.Text = "spa"
        Using boxes As New MessageBoxes()
            f.Button2.PerformClick()
            Assert.Equal("Spa", f.ListBox1.SelectedItem)
            ' A hit shows no message, even on the final track.
            Assert.Empty(boxes.Texts)
            f.TextBox1.Text = "see"
            f.Button2.PerformClick()
            ' Only a search without any hit shows the message.
            Assert.Equal({"Keine weitere Rennstrecke gefunden"}, boxes.Texts)
        End Using
        s.Close()
    End Sub

    <Fact>
    Public Sub KorrektPointsMoveCareerTotalsByDifference()
        Dim s As Start = StartWithTestSeries()
        s.PunktekorrekturToolStripMenuItem1.PerformClick()
        Dim f As Frame_EditKorrektPoints = Forms.Frame_EditKorrektPoints
        ' The form opens on the latest season; each Button1 click steps back one stored season, so
        ' 2030 goes to 2026, skipping the years with no season.
        Assert.Equal("2030", f.TextBox1.Text)
        f.Button1.PerformClick()
        Assert.Equal("2026", f.TextBox1.Text)
        Assert.Equal("23", PointsBox(f.Panel1, "Max Muster").Text)
        ' Max's 2026 points go from 23 to 28, a change of 5.
        PointsBox(f.Panel1, "Max Muster").Text = "28"
        PointsBox(f.Panel2, "Rot Racing").Text = "20"
        Using boxes As New MessageBoxes()
            f.Button6.PerformClick()
            Assert.Equal({"Änderungen wurden erfolgreich übernommen!"}, boxes.Texts)
        End Using
        s.Close()
        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        ' The career total moves by the difference instead of being replaced: 45 + 5 = 50.
        Assert.Equal(50.0, serie.getDriver(0).getPoints)
        Assert.Equal(53.0, serie.getTeam(0).getPoints)
        ' Luca's 47 stay unchanged, since only Max's box was edited.
        Assert.Equal(47.0, serie.getDriver(1).getPoints)
        Dim saison As Saison = serie.getSaisonByYear(2026)
        ' The season entry itself holds the typed 28.
        Assert.Equal(28.0, saison.getActiveDrivers().Take(saison.getNrOfDrivers).Single(Function(d) d.getDriverID = 0).getPoints)
    End Sub

    ''' <summary>The title a correction moves counts in the series' order by titles.</summary>
    <Fact>
    Public Sub KorrektPointsNewChampionMovesUpInOrderByTitles()
        Dim s As Start = StartWithTestSeries()
        s.PunktekorrekturToolStripMenuItem1.PerformClick()
        Dim f As Frame_EditKorrektPoints = Forms.Frame_EditKorrektPoints
        f.Button1.PerformClick()
        ' Two steps back from 2030 reach 2025, the season Max won.
        f.Button1.PerformClick()
        Assert.Equal("2025", f.TextBox1.Text)
        ' Lowering Max's 2025 points to 15 changes who won that season.
        PointsBox(f.Panel1, "Max Muster").Text = "15"
        Using boxes As New MessageBoxes()
            f.Button6.PerformClick()
        End Using
        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        ' The reread series sorts Rossi ahead of Muster, so the moved title must already count in
        ' the order by titles.
        Assert.Equal({"Rossi", "Muster"}, {0, 1}.Select(Function(i) rs.getDriverAt(i).getPostName))
        s.Close()
    End Sub

    <Fact>
    Public Sub SkinsToRSStoresSkinAndMovesButtons()
        Dim s As Start = StartWithTestSeries()
        Dim skin As String = Path.Combine(DataDir, "images", "skins", "Blau")
        Directory.CreateDirectory(skin)
        ' pos.ini lists each button's text followed by its two coordinates, here x 10 and y 20 for
        ' Strecken.
        File.WriteAllLines(Path.Combine(skin, "pos.ini"), {"Strecken", "10", "20", "Ergebnisse", "10", "60", "Saisonwertung", "10", "100",
                                                          "Alle Fahrer", "10", "140", "Alle Teams", "10", "180", "Champions", "10", "220"})
        s.SkinsZuRennserienZuordnenToolStripMenuItem.PerformClick()
        Dim f As Frame_EditSkinsToRS = Forms.Frame_EditSkinsToRS
        Dim combo As ComboBox = f.Panel1.Controls.OfType(Of ComboBox)().Single()
        ' The combo offers "default" first, then each skin folder, and starts on the series'
        ' current skin.
        Assert.Equal({"default", "Blau"}, combo.Items.Cast(Of String)())
        Assert.Equal("default", combo.SelectedItem)
        combo.SelectedIndex = 1
        Using boxes As New MessageBoxes()
            f.Button2.PerformClick()
            Assert.Equal({"Änderungen gespeichert"}, boxes.Texts)
        End Using
        Dim strecken As Control = s.TabControl1.TabPages(0).Controls(0).Controls.Cast(Of Control)().Single(Function(b) b.Text = "Strecken")
        ' Saving applies the skin straight away: the Strecken button on the tab moves to the
        ' position from pos.ini.
        Assert.Equal(New Point(10, 20), strecken.Location)
        s.Close()
        ' The skin name is stored with the series and is present again after reading.
        Assert.Equal("Blau", ReadAgain().getRaceSerie(0).getSkin)
    End Sub
End Class
