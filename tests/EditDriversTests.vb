''' <summary>Bearbeiten → Datenbank bearbeiten → Fahrer (Frame_EditAllDrivers).</summary>
Public Class EditDriversTests

    ''' <summary>Opens the driver editor from Start's menu on the test series.</summary>
    Private Function OpenEditor(ByVal s As Start) As Frame_EditAllDrivers
        s.FahrerlisteToolStripMenuItem1.PerformClick()
        Application.DoEvents()
        ' Forms.Frame_EditAllDrivers is the default instance the menu click opened, so the test
        ' drives the same window the user would see.
        Return Forms.Frame_EditAllDrivers
    End Function

    ''' <summary>Clicks Speichern and returns the texts of the message boxes it showed.</summary>
    Private Function Save(ByVal f As Frame_EditAllDrivers) As List(Of String)
        ' The message boxes exist only while boxes is in scope, so the click has to happen inside
        ' the Using for its texts to be captured.
        Using boxes As New MessageBoxes()
            f.Button6.PerformClick()
            Return boxes.Texts
        End Using
    End Function

    <Fact>
    Public Sub NewDriverIsSavedInSeriesAndDataFile()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllDrivers = OpenEditor(s)
        ' Button4 starts a new, empty driver; the Speichern in Save then adds instead of
        ' overwriting the selected one, as the "hinzugefügt" text shows.
        f.Button4.PerformClick()
        f.TextBox2.Text = "Anna"
        f.TextBox3.Text = "Berg"
        f.TextBox4.Text = "03.04.2000"
        f.ComboBox2.SelectedItem = "Belgien"
        f.TextBox5.Text = "1"
        f.TextBox6.Text = "2"
        f.TextBox7.Text = "3"
        f.TextBox8.Text = "12"
        Assert.Equal({"Fahrer erfolgreich hinzugefügt"}, Save(f))
        ' After saving, the list selects the new entry by its full name, first name and last name
        ' joined with one space.
        Assert.Equal("Anna Berg", f.ListBox1.SelectedItem)

        ' The checks go through ReadAgain as well as the open form, so both the series and the
        ' written data file must hold the driver.
        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        Dim d As Driver = serie.getDriver(serie.getDriverID("Anna Berg"))
        Assert.Equal(5, serie.getNrOfDrivers)
        ' The series holds four drivers with IDs 0 to 3, so the new one is expected to get ID 4
        ' while the count goes from 4 to 5.
        Assert.Equal(4, d.getID)
        Assert.Equal({"Anna", "Berg", "03.04.2000", "Belgien"}, {d.getPreName, d.getPostName, d.getBirthday, d.getNation})
        Assert.Equal({1, 2, 3}, {d.getWins, d.getPoles, d.getFRounds})
        Assert.Equal(12.0, d.getPoints)
        s.Close()
    End Sub

    <Fact>
    Public Sub ChangedDriverKeepsHisID()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllDrivers = OpenEditor(s)
        ' Selecting a name fills the edit fields from that driver, which is why ComboBox2 already
        ' shows his nation before it is changed.
        f.ListBox1.SelectedItem = "Tom Schmidt"
        Assert.Equal("Deutschland", f.ComboBox2.SelectedItem)
        f.ComboBox2.SelectedItem = "Belgien"
        f.TextBox5.Text = "5"
        f.TextBox8.Text = "50"
        Assert.Equal({"Fahrer erfolgreich gespeichert"}, Save(f))
        ' Sorted by titles, then wins, his 5 wins move him ahead of Jean Dupont; the list keeps
        ' him selected there.
        Assert.Equal(2, f.ListBox1.SelectedIndex)
        Assert.Equal("Tom Schmidt", f.ListBox1.SelectedItem)

        Dim serie As RaceSerie = ReadAgain().getRaceSerie(0)
        Assert.Equal(4, serie.getNrOfDrivers)
        ' Tom Schmidt now sits at position 2 yet still has ID 3: a saved change reorders the list
        ' but must not renumber the driver.
        Assert.Equal(3, serie.getDriverAt(2).getID)
        Assert.Equal("Belgien", serie.getDriverAt(2).getNation)
        Assert.Equal({5.0, 50.0}, {serie.getDriverAt(2).getWins, serie.getDriverAt(2).getPoints})
        s.Close()
    End Sub

    <Fact>
    Public Sub SearchFindsNextNameCyclically()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllDrivers = OpenEditor(s)
        ' The search is case-insensitive: the capital "O" matches the lowercase o in three names,
        ' while Max Muster has none and is skipped.
        f.TextBox1.Text = "O"
        ' From the list order Max Muster, Luca Rossi, Jean Dupont, Tom Schmidt, each click moves
        ' to the next hit, and the fourth click wraps past the end back to Luca Rossi.
        For Each name In {"Luca Rossi", "Jean Dupont", "Tom Schmidt", "Luca Rossi"}
            f.Button2.PerformClick()
            Assert.Equal(name, f.ListBox1.SelectedItem)
        Next
        ' A hit also loads the found driver into the edit fields, so his first name shows in
        ' TextBox2.
        Assert.Equal("Luca", f.TextBox2.Text)
        f.TextBox1.Text = "Senna"
        Using boxes As New MessageBoxes()
            f.Button2.PerformClick()
            Assert.Equal({"Kein weiterer Fahrer gefunden"}, boxes.Texts)
        End Using
        s.Close()
    End Sub

    <Fact>
    Public Sub PictureIsLoadedFromFileAndDeleted()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllDrivers = OpenEditor(s)
        f.ListBox1.SelectedItem = "Jean Dupont"
        ' Button1 deletes the picture and is expected to be disabled while the driver has none.
        Assert.False(f.Button1.Enabled)
        ChooseFile(Path.Combine(DataDir, "images", "system", "cars.jpg"), f.Button5)
        ' The chosen file is copied under the driver's ID, not his name; Jean Dupont has ID 2,
        ' hence 2.jpg.
        Dim picture As String = Path.Combine(DataDir, "Testserie", "images", "fahrer", "2.jpg")
        Assert.True(File.Exists(picture))
        Assert.True(f.Button1.Enabled)
        Using boxes As New MessageBoxes(DialogResult.Yes)
            f.Button1.PerformClick()
            Assert.Equal({"Soll dieses Bild wirklich gelöscht werden?"}, boxes.Texts)
        End Using
        ' Answering Yes to the question must remove the file and disable the delete button again.
        Assert.False(File.Exists(picture))
        Assert.False(f.Button1.Enabled)
        s.Close()
    End Sub

    <Fact>
    Public Sub InvalidNumberAndDuplicateNameAreRefused()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditAllDrivers = OpenEditor(s)
        f.ListBox1.SelectedItem = "Max Muster"
        ' A non-number such as "zwei" in the poles field refuses the whole save with "Ungültige
        ' Eingaben".
        f.TextBox6.Text = "zwei"
        Assert.Equal({"Ungültige Eingaben"}, Save(f))
        f.TextBox6.Text = "3"
        ' "LUCA rossi" differs from "Luca Rossi" only in case, yet it counts as a duplicate, so
        ' the name comparison ignores case.
        f.TextBox3.Text = "rossi"
        f.TextBox2.Text = "LUCA"
        Assert.Equal({"Es existiert bereits ein Fahrer mit diesem Namen."}, Save(f))
        ' A brand-new driver with an existing name is refused in the same way as a rename.
        f.Button4.PerformClick()
        f.TextBox2.Text = "Jean"
        f.TextBox3.Text = "Dupont"
        Assert.Equal({"Es existiert bereits ein Fahrer mit diesem Namen."}, Save(f))

        ' None of the three refused saves may change the series: there are still four drivers, and
        ' driver 0 keeps his name.
        Assert.Equal(4, DbOf(s).getRaceSerie(0).getNrOfDrivers)
        Assert.Equal("Max Muster", DbOf(s).getRaceSerie(0).getDriver(0).getName)
        s.Close()
    End Sub
End Class
