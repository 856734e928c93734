Public Class Frame_EditAllDrivers
    'Globale Variablen
    Private database As Database
    Private rsn As Integer
    ''' <summary>
    ''' Maps each ListBox position to a driver ID, filled in getDriverAt order, so list index i and
    ''' getDriverAt(i) refer to the same driver.
    ''' </summary>
    Private drivers() As Integer
    Private searchNr As Integer = 0
    Private newDriver As Boolean = False

    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity

        'Comboboxen initialisieren
        For i As Integer = 0 To database.getNrOfNations - 1
            ComboBox2.Items.Add(database.getNation(i))
        Next
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ComboBox1.Items.Add(database.getRaceSerie(i).getName())
        Next
        ' Setting SelectedIndex raises ComboBox1_SelectedIndexChanged, which loads the series.
        ComboBox1.SelectedIndex = r
    End Sub
    Private Sub changeRSN(ByVal r As Integer, ByVal driverID As Integer)
        rsn = r
        searchNr = 0
        TextBox1.Text = ""
        ' The editors stay disabled until a driver is selected or a new one is started.
        GroupBox1.Enabled = False
        GroupBox1.Text = ""
        PictureBox1.ImageLocation = database.getTools.pfad & "images\system\driver.jpg"
        PictureBox1.Load()
        ListBox1.Items.Clear()
        setFields("", "", "", "", "", "", "", "")

        ReDim drivers(database.getRaceSerie(rsn).getNrOfDrivers - 1)
        For i = 0 To database.getRaceSerie(rsn).getNrOfDrivers - 1
            drivers(i) = database.getRaceSerie(rsn).getDriverAt(i).getID
            ListBox1.Items.Add(database.getRaceSerie(rsn).getDriverAt(i).getName)
        Next
        ' driverID is selected only if it occurs in the reloaded list; -1 leaves nothing selected.
        ListBox1.SelectedIndex = Array.IndexOf(drivers, driverID)
    End Sub
    Private Sub setFields(ByVal vorname As String, ByVal nachname As String, ByVal birthday As String, ByVal nation As String, ByVal wins As String, ByVal poles As String, ByVal fastest As String, ByVal points As String)
        TextBox2.Text = vorname
        TextBox3.Text = nachname
        TextBox4.Text = birthday
        ' A nation that is not in the program's list leaves the box empty.
        ComboBox2.SelectedIndex = ComboBox2.Items.IndexOf(nation)
        TextBox5.Text = wins
        TextBox6.Text = poles
        TextBox7.Text = fastest
        TextBox8.Text = points
    End Sub
    Private Sub loadDriver()
        Dim d As Driver = database.getRaceSerie(rsn).getDriver(drivers(ListBox1.SelectedIndex))
        GroupBox1.Enabled = True
        GroupBox1.Text = d.getName
        Button5.Enabled = True
        showPicture()
        setFields(d.getPreName, d.getPostName, d.getBirthday, d.getNation, d.getWins, d.getPoles, d.getFRounds, d.getPoints)
    End Sub
    ''' <summary>
    ''' The picture is stored as &lt;pfad&gt;&lt;series name&gt;\images\fahrer\&lt;driver ID&gt;.jpg, where
    ''' Frame_Fahrerdetails looks for it.
    ''' </summary>
    Private Function picturePath() As String
        Return database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\fahrer\" & drivers(ListBox1.SelectedIndex) & ".jpg"
    End Function
    ''' <summary>
    ''' Shows the selected driver's picture, or the default one if he has none; only a stored
    ''' picture can be deleted.
    ''' </summary>
    Private Sub showPicture()
        Dim hasPicture As Boolean = File.Exists(picturePath())
        Button1.Enabled = hasPicture
        If hasPicture Then
            PictureBox1.ImageLocation = picturePath()
        Else
            PictureBox1.ImageLocation = database.getTools.pfad & "images\system\driver.jpg"
        End If
        PictureBox1.Load()
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'Fahrer wurde ausgewählt-> laden
        If ListBox1.SelectedIndex <> -1 Then
            ' Selecting an existing driver leaves new-driver mode, so saving changes that driver.
            newDriver = False
            loadDriver()
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        searchNextDriver()
    End Sub
    ''' <summary>
    ''' Searches cyclically from searchNr, the list position after the last hit, testing each driver
    ''' at most once per call. The match is case-insensitive, and an empty text matches every name.
    ''' </summary>
    Private Sub searchNextDriver()
        For k As Integer = 0 To ListBox1.Items.Count - 1
            Dim i As Integer = (searchNr + k) Mod ListBox1.Items.Count
            If ListBox1.Items(i).ToString.ToLower.Contains(TextBox1.Text.ToLower) Then
                searchNr = i + 1
                ListBox1.SelectedIndex = i
                Exit Sub
            End If
        Next
        MsgBox("Kein weiterer Fahrer gefunden")
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Neuer Fahrer
        ListBox1.SelectedIndex = -1
        setFields("", "", "", "", "0", "0", "0", "0")

        GroupBox1.Enabled = True
        ' Picture files are named after the driver ID, which a new driver does not have until he is
        ' saved, so both picture buttons stay off.
        Button5.Enabled = False
        Button1.Enabled = False
        PictureBox1.ImageLocation = database.getTools.pfad & "images\system\driver.jpg"
        PictureBox1.Load()

        GroupBox1.Text = "Neuer Fahrer"
        newDriver = True
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim browse As New OpenFileDialog
        browse.DefaultExt = "jpg"

        Try
            If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
                File.Copy(browse.FileName, picturePath(), True)
                showPicture()
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden des Bildes")
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'Fahrer ändern/anlegen
        Dim serie As RaceSerie = database.getRaceSerie(rsn)
        Dim vorname As String = TextBox2.Text.Trim
        Dim nachname As String = TextBox3.Text.Trim
        Dim wins, poles, fastest As Integer
        Dim points As Double
        Dim selectedDriver As Integer = -1

        'Eingaben testen
        ' Double.TryParse uses the current culture, as the data file is read and written.
        If Not (Integer.TryParse(TextBox5.Text.Trim, wins) And Integer.TryParse(TextBox6.Text.Trim, poles) _
                And Integer.TryParse(TextBox7.Text.Trim, fastest) And Double.TryParse(TextBox8.Text.Trim, points)) Then
            MsgBox("Ungültige Eingaben")
            Exit Sub
        End If

        If Not newDriver Then
            selectedDriver = drivers(ListBox1.SelectedIndex)
        End If
        If existsName(vorname, nachname, selectedDriver) Then
            MsgBox("Es existiert bereits ein Fahrer mit diesem Namen.")
            Exit Sub
        End If

        ' Note the parameter order of addDriver and changeDriver: fastest laps come before poles.
        If newDriver Then
            ' IDs may have gaps, so a new driver gets the highest ID plus one rather than the count.
            For i = 0 To serie.getNrOfDrivers - 1
                selectedDriver = Math.Max(selectedDriver, serie.getDriverAt(i).getID)
            Next
            selectedDriver = selectedDriver + 1
            serie.addDriver(selectedDriver, vorname, nachname, TextBox4.Text.Trim, ComboBox2.Text, wins, fastest, poles, points)
            MsgBox("Fahrer erfolgreich hinzugefügt")
        Else
            serie.changeDriver(selectedDriver, vorname, nachname, TextBox4.Text.Trim, ComboBox2.Text, wins, fastest, poles, points)
            MsgBox("Fahrer erfolgreich gespeichert")
        End If

        ' Sorting can change the list order, so the reload reselects the saved driver by its ID.
        serie.sortDrivers()
        database.flush()
        changeRSN(rsn, selectedDriver)
    End Sub
    ''' <summary>
    ''' Whether a driver other than the one with ownID has this first and last name, compared
    ''' case-insensitively as the track editor compares track names.
    ''' </summary>
    Private Function existsName(ByVal vorname As String, ByVal nachname As String, ByVal ownID As Integer) As Boolean
        For i = 0 To database.getRaceSerie(rsn).getNrOfDrivers - 1
            Dim d As Driver = database.getRaceSerie(rsn).getDriverAt(i)
            If d.getID <> ownID AndAlso String.Compare(d.getPreName, vorname, True) = 0 AndAlso String.Compare(d.getPostName, nachname, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        changeRSN(ComboBox1.SelectedIndex, -1)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ret As MsgBoxResult
        ret = MsgBox("Soll dieses Bild wirklich gelöscht werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
        If ret = MsgBoxResult.Yes And File.Exists(picturePath()) Then
            File.Delete(picturePath())
        End If
        showPicture()
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            searchNextDriver()
            ' Handled suppresses the Return key so it only starts the search.
            e.Handled = True
        End If
    End Sub
End Class
