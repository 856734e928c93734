''' <summary>Bearbeiten → Saison → Neu (Frame_EditNewSaison).</summary>
Public Class NewSaisonTests

    Private Function Years(ByVal serie As RaceSerie) As Integer()
        ' Years are read in index order, so the asserts below check where a season was inserted,
        ' not just that it exists.
        Return Enumerable.Range(0, serie.getNrOfSaisons).Select(Function(i) serie.getSaison(i).getYear).ToArray()
    End Function

    <Fact>
    Public Sub NewSaisonIsInSeriesInYearOrderAndSaved()
        Dim s As Start = StartWithTestSeries()
        s.NeuToolStripMenuItem1.PerformClick()
        Dim f = Forms.Frame_EditNewSaison
        Assert.Equal("Testserie", f.ComboBox1.SelectedItem)
        ' The proposed year, 2031, is one past the series' latest season, 2030.
        Assert.Equal("2031", f.TextBox1.Text)
        f.TextBox1.Text = "2028"
        ' Index 2 stands for three races per weekend, checked after reloading below.
        f.ComboBox2.SelectedIndex = 2
        f.Button1.PerformClick()
        Assert.False(f.Visible)
        Assert.Equal({2025, 2026, 2028, 2030}, Years(DbOf(s).getRaceSerie(0)))
        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        Assert.Equal({2025, 2026, 2028, 2030}, Years(serie))
        Assert.Equal(3, serie.getSaisonByYear(2028).getRacesPerWeekend)
    End Sub

    <Fact>
    Public Sub ExistingYearOrNoNumberIsRefused()
        Dim s As Start = StartWithTestSeries()
        s.NeuToolStripMenuItem1.PerformClick()
        Dim f = Forms.Frame_EditNewSaison
        Using boxes As New MessageBoxes()
            ' "2026" already exists and "20x6" is no number; each gives one message, the form
            ' stays open and nothing is saved.
            For Each typed In {"2026", "20x6"}
                f.TextBox1.Text = typed
                f.Button1.PerformClick()
            Next
            Assert.Equal(2, boxes.Texts.Count)
        End Using
        Assert.True(f.Visible)
        Assert.Equal({2025, 2026, 2030}, Years(DbOf(s).getRaceSerie(0)))
        Assert.Equal({2025, 2026, 2030}, Years(ReadAgain().getRaceSerie(0)))
    End Sub
End Class
