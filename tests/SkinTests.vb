''' <summary>Skins → Skins bearbeiten, a skin made, saved, reopened and assigned to a series.</summary>
Public Class SkinTests

    <Fact>
    Public Sub NewSkinSavedAndAssignedShowsOnSeriesTab()
        Dim s As Start = StartWithTestSeries()
        ' The skin is named "Rot", so its folder and its entry in the assignment list are both
        ' named Rot.
        Dim f As Frame_EditSkins = NewSkin(s, "Rot")
        ' A 500×321 background goes to Button27 and a 120×30 picture to Button7; both are written
        ' to a temporary folder outside the data folder.
        ChooseFile(Picture(Path.Combine(Path.GetTempPath, "SkinTests", "bg.jpg"), 500, 321), f.Button27)
        ChooseFile(Picture(Path.Combine(Path.GetTempPath, "SkinTests", "saison.jpg"), 120, 30), f.Button7)
        f.TextBox1.Text = "100"
        f.TextBox2.Text = "150"
        ' Button9 applies the X and Y typed in TextBox1 and TextBox2 to Button1's location.
        f.Button9.PerformClick()
        Assert.Equal(New Point(100, 150), f.Button1.Location)
        Using boxes As New MessageBoxes()
            f.Button29.PerformClick()
            Assert.Equal({"Skin erfolgreich gespeichert"}, boxes.Texts)
        End Using

        s.SkinsZuRennserienZuordnenToolStripMenuItem.PerformClick()
        ' Item 0 is "default", item 1 the only skin, by its folder's name.
        Dim combo As ComboBox = Forms.Frame_EditSkinsToRS.Panel1.Controls.OfType(Of ComboBox).Single
        Assert.Equal({"default", "Rot"}, combo.Items.Cast(Of String))
        combo.SelectedIndex = 1
        Using boxes As New MessageBoxes()
            ' Button2 saves the assignment; any message box it shows is answered with OK.
            Forms.Frame_EditSkinsToRS.Button2.PerformClick()
        End Using
        ' The assignment is stored in init.ini as a "Skin=" line.
        Assert.Contains("Skin=Rot" & Environment.NewLine, DataFile("init.ini"))
        ' The series tab now holds one PictureBox showing the background at its full size.
        Dim bg As PictureBox = s.TabControl1.TabPages(0).Controls.OfType(Of PictureBox).Single
        Assert.Equal(New Size(500, 321), bg.Image.Size)
        Dim pictured As Button = bg.Controls.OfType(Of Button).Single(Function(b) b.Image IsNot Nothing)
        ' The pictured button sits at the typed position and takes the picture's size, 120×30,
        ' with its label cleared.
        Assert.Equal(New Rectangle(100, 150, 120, 30), pictured.Bounds)
        Assert.Equal("", pictured.Text)
        s.Close()
    End Sub

    <Fact>
    Public Sub SavedSkinShowsItsPicturesAndPositions()
        ' The skin is laid out straight in the data folder instead of through the editor.
        Dim s As Start = AcceptedStart()
        Dim ordner As String = Path.Combine(DataDir, "images", "skins", "Blau")
        Directory.CreateDirectory(ordner)
        Picture(Path.Combine(ordner, "titel.jpg"), 500, 321)
        Picture(Path.Combine(ordner, "Teams.jpg"), 120, 30)
        ' pos.ini holds a label line followed by X and Y lines for each button in turn; Alle Teams
        ' is placed at 200, 210.
        File.WriteAllLines(Path.Combine(ordner, "pos.ini"), {"Strecken", "1", "2", "Ergebnisse", "3", "4",
            "Saisonwertung", "5", "6", "Alle Fahrer", "7", "8", "Alle Teams", "200", "210", "Champions", "11", "12"})
        s.SkinsBearbeitenToolStripMenuItem.PerformClick()
        Dim f As Frame_EditSkins = Forms.Frame_EditSkins
        ' The first listed skin is selected and loaded when the editor opens.
        Assert.Equal(0, f.ListBox1.SelectedIndex)
        Assert.Equal(New Size(500, 321), f.PictureBox1.Image.Size)
        ' Button5 is the Teams button: Teams.jpg replaces its label, and it sits at its pos.ini
        ' position, shown in TextBox12 and TextBox11.
        Assert.Equal("", f.Button5.Text)
        Assert.Equal(New Size(120, 30), f.Button5.Image.Size)
        Assert.Equal(New Point(200, 210), f.Button5.Location)
        Assert.Equal({"200", "210"}, {f.TextBox12.Text, f.TextBox11.Text})
        ' Button4 has no picture in the folder, so it keeps its label, with its position 7, 8 from
        ' pos.ini.
        Assert.Equal("Alle Fahrer", f.Button4.Text)
        Assert.Equal(New Point(7, 8), f.Button4.Location)
        Assert.Equal({"7", "8"}, {f.TextBox10.Text, f.TextBox9.Text})
        ' A file that is no picture leaves the Teams field as it was.
        Dim kein As String = Path.Combine(Path.GetTempPath, "SkinTests", "kein.jpg")
        Directory.CreateDirectory(Path.GetDirectoryName(kein))
        File.WriteAllText(kein, "kein Bild")
        Using boxes As New MessageBoxes()
            ' Button24 picks the Teams picture; the text file fails to load as an image and gives
            ' one message.
            ChooseFile(kein, f.Button24)
            Assert.Equal({"Fehler beim Laden des Bildes"}, boxes.Texts)
        End Using
        ' The fields hold the paths saveSkin builds, so saving again keeps the pictures.
        Using boxes As New MessageBoxes()
            f.Button29.PerformClick()
            Assert.Equal({"Skin erfolgreich gespeichert"}, boxes.Texts)
        End Using
        ' Both pictures survive a second save, even though the rejected file was chosen in
        ' between.
        Assert.True(File.Exists(Path.Combine(ordner, "titel.jpg")))
        Assert.True(File.Exists(Path.Combine(ordner, "Teams.jpg")))
        s.Close()
    End Sub

    ''' <summary>A skin read from its folder is listed by name, and a second of that name is refused.</summary>
    <Fact>
    Public Sub SkinOfExistingNameIsRefused()
        Dim s As Start = AcceptedStart()
        ' An empty folder under images/skins is enough for the skin to be listed.
        Directory.CreateDirectory(Path.Combine(DataDir, "images", "skins", "Rot"))
        s.SkinsBearbeitenToolStripMenuItem.PerformClick()
        Dim f As Frame_EditSkins = Forms.Frame_EditSkins
        Assert.Equal({"Rot"}, f.ListBox1.Items.Cast(Of String))
        f.TextBox13.Text = "Rot"
        Using boxes As New MessageBoxes()
            ' Button25 is Neu; the duplicate name gives one message and adds no entry.
            f.Button25.PerformClick()
            Assert.Equal({"Es existiert bereits ein Skin mit diesem Namen"}, boxes.Texts)
        End Using
        Assert.Equal(1, f.ListBox1.Items.Count)
        s.Close()
    End Sub

    ''' <summary>Löschen takes the whole folder, also a file that is no part of the skin.</summary>
    <Fact>
    Public Sub SkinWithOtherFileIsDeleted()
        Dim s As Start = AcceptedStart()
        Dim ordner As String = Path.Combine(DataDir, "images", "skins", "Gelb")
        Picture(Path.Combine(ordner, "titel.jpg"), 500, 321)
        File.WriteAllText(Path.Combine(ordner, "notiz.txt"), "x")
        s.SkinsBearbeitenToolStripMenuItem.PerformClick()
        Dim f As Frame_EditSkins = Forms.Frame_EditSkins
        Using boxes As New MessageBoxes(DialogResult.Yes)
            ' Button28 asks for confirmation, answered Yes, then reports the deletion; both texts
            ' are collected in that order.
            f.Button28.PerformClick()
            Assert.Equal({"Möchten Sie diesen Skin wirklich unwiderruflich löschen?", "Skin wurde gelöscht"}, boxes.Texts)
        End Using
        Assert.False(Directory.Exists(ordner))
        ' Gelb was the only skin, so the list ends empty.
        Assert.Equal(0, f.ListBox1.Items.Count)
        s.Close()
    End Sub

    <Fact>
    Public Sub NonNumericPositionChangesNothing()
        Dim s As Start = AcceptedStart()
        Dim f As Frame_EditSkins = NewSkin(s, "Grau")
        ' TextBox1 gets a non-number for Button1's X and TextBox11 is left empty for Button5's Y,
        ' so Button9 and Button22 each refuse with one message.
        f.TextBox1.Text = "abc"
        f.TextBox2.Text = "50"
        f.TextBox12.Text = "60"
        f.TextBox11.Text = ""
        Using boxes As New MessageBoxes()
            f.Button9.PerformClick()
            f.Button22.PerformClick()
            Assert.Equal({"Fehler beim Übernehmen der Position", "Fehler beim Übernehmen der Position"}, boxes.Texts)
        End Using
        ' Both buttons keep their default positions, 237, 24 and 95, 300.
        Assert.Equal(New Point(237, 24), f.Button1.Location)
        Assert.Equal(New Point(95, 300), f.Button5.Location)
        Using boxes As New MessageBoxes()
            f.Button29.PerformClick()
        End Using
        ' The saved pos.ini equals the shipped defaultpos.ini line for line, so no refused value
        ' reached the file.
        Assert.Equal(File.ReadAllLines(Path.Combine(DataDir, "images", "system", "defaultpos.ini")),
                     File.ReadAllLines(Path.Combine(DataDir, "images", "skins", "Grau", "pos.ini")))
        s.Close()
    End Sub

    ''' <summary>Opens Skins bearbeiten and makes a skin with Neu.</summary>
    Private Function NewSkin(ByVal s As Start, ByVal name As String) As Frame_EditSkins
        s.SkinsBearbeitenToolStripMenuItem.PerformClick()
        ' The default form instance is used throughout, the same one the menu click showed.
        Forms.Frame_EditSkins.TextBox13.Text = name
        Using boxes As New MessageBoxes()
            ' Any message box Neu raises is answered, so a modal box cannot block the test.
            Forms.Frame_EditSkins.Button25.PerformClick()
        End Using
        Return Forms.Frame_EditSkins
    End Function

    ''' <summary>Writes a plain JPEG of the given size and returns its path.</summary>
    Private Function Picture(ByVal datei As String, ByVal breite As Integer, ByVal hoehe As Integer) As String
        ' The folder is made first so a picture can go into a skin folder that does not yet exist.
        Directory.CreateDirectory(Path.GetDirectoryName(datei))
        ' A new Bitmap is blank; only its size matters, since the tests compare image sizes read
        ' back from the file.
        Using bmp As New Bitmap(breite, hoehe)
            bmp.Save(datei, Imaging.ImageFormat.Jpeg)
        End Using
        Return datei
    End Function
End Class
