Public Class Frame_EditAllTeams
    'Globale Variablen
    Private database As Database
    Private rsn As Integer
    ''' <summary>
    ''' Maps each ListBox position to a team ID, filled in getTeamAt order, so list index i and
    ''' getTeamAt(i) refer to the same team.
    ''' </summary>
    Private teams() As Integer
    Private searchNr As Integer = 0
    Private newTeam As Boolean = False

    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity

        'Combobox initialisieren
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ComboBox1.Items.Add(database.getRaceSerie(i).getName())
        Next
        ' Setting SelectedIndex raises ComboBox1_SelectedIndexChanged, which loads the series.
        ComboBox1.SelectedIndex = r
    End Sub
    Private Sub changeRSN(ByVal r As Integer, ByVal teamID As Integer)
        rsn = r
        searchNr = 0
        TextBox1.Text = ""
        ' The editors stay disabled until a team is selected or a new one is started.
        GroupBox1.Enabled = False
        GroupBox1.Text = ""
        PictureBox1.ImageLocation = database.getTools.pfad & "images\system\team.jpg"
        PictureBox1.Load()
        ListBox1.Items.Clear()
        setFields("", "", "")

        ReDim teams(database.getRaceSerie(rsn).getNrOfTeams - 1)
        For i = 0 To database.getRaceSerie(rsn).getNrOfTeams - 1
            teams(i) = database.getRaceSerie(rsn).getTeamAt(i).getID
            ListBox1.Items.Add(database.getRaceSerie(rsn).getTeamAt(i).getName)
        Next
        ' teamID is selected only if it occurs in the reloaded list; -1 leaves nothing selected.
        ListBox1.SelectedIndex = Array.IndexOf(teams, teamID)
    End Sub
    Private Sub setFields(ByVal name As String, ByVal wins As String, ByVal points As String)
        TextBox2.Text = name
        TextBox3.Text = wins
        TextBox4.Text = points
    End Sub
    Private Sub loadTeam()
        Dim t As Team = database.getRaceSerie(rsn).getTeam(teams(ListBox1.SelectedIndex))
        GroupBox1.Enabled = True
        GroupBox1.Text = t.getName
        Button5.Enabled = True
        showPicture()
        setFields(t.getName, t.getWins, t.getPoints)
    End Sub
    ''' <summary>
    ''' The picture is stored as &lt;pfad&gt;&lt;series name&gt;\images\teams\&lt;team ID&gt;.jpg, where
    ''' Frame_Teamdetails looks for it.
    ''' </summary>
    Private Function picturePath() As String
        Return database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\teams\" & teams(ListBox1.SelectedIndex) & ".jpg"
    End Function
    ''' <summary>
    ''' Shows the selected team's picture, or the default one if it has none; only a stored
    ''' picture can be deleted.
    ''' </summary>
    Private Sub showPicture()
        Dim hasPicture As Boolean = File.Exists(picturePath())
        Button1.Enabled = hasPicture
        If hasPicture Then
            PictureBox1.ImageLocation = picturePath()
        Else
            PictureBox1.ImageLocation = database.getTools.pfad & "images\system\team.jpg"
        End If
        PictureBox1.Load()
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'Team wurde ausgewählt-> laden
        If ListBox1.SelectedIndex <> -1 Then
            ' Selecting an existing team leaves new-team mode, so saving changes that team.
            newTeam = False
            loadTeam()
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        searchNextTeam()
    End Sub
    ''' <summary>
    ''' Searches cyclically from searchNr, the list position after the last hit, testing each team
    ''' at most once per call. The match is case-insensitive, and an empty text matches every name.
    ''' </summary>
    Private Sub searchNextTeam()
        For k As Integer = 0 To ListBox1.Items.Count - 1
            Dim i As Integer = (searchNr + k) Mod ListBox1.Items.Count
            If ListBox1.Items(i).ToString.ToLower.Contains(TextBox1.Text.ToLower) Then
                searchNr = i + 1
                ListBox1.SelectedIndex = i
                Exit Sub
            End If
        Next
        MsgBox("Kein weiteres Team gefunden")
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Neues Team
        ListBox1.SelectedIndex = -1
        setFields("", "0", "0")

        GroupBox1.Enabled = True
        ' Picture files are named after the team ID, which a new team does not have until it is
        ' saved, so both picture buttons stay off.
        Button5.Enabled = False
        Button1.Enabled = False
        PictureBox1.ImageLocation = database.getTools.pfad & "images\system\team.jpg"
        PictureBox1.Load()

        GroupBox1.Text = "Neues Team"
        newTeam = True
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
        'Team ändern/anlegen
        Dim serie As RaceSerie = database.getRaceSerie(rsn)
        Dim name As String = TextBox2.Text.Trim
        Dim wins As Integer
        Dim points As Double
        Dim selectedTeam As Integer = -1

        'Eingaben testen
        ' Double.TryParse uses the current culture, as the data file is read and written.
        If Not (Integer.TryParse(TextBox3.Text.Trim, wins) And Double.TryParse(TextBox4.Text.Trim, points)) Then
            MsgBox("Ungültige Eingaben")
            Exit Sub
        End If

        If Not newTeam Then
            selectedTeam = teams(ListBox1.SelectedIndex)
        End If
        If existsName(name, selectedTeam) Then
            MsgBox("Es existiert bereits ein Team mit diesem Namen.")
            Exit Sub
        End If

        If newTeam Then
            ' IDs may have gaps, so a new team gets the highest ID plus one rather than the count.
            For i = 0 To serie.getNrOfTeams - 1
                selectedTeam = Math.Max(selectedTeam, serie.getTeamAt(i).getID)
            Next
            selectedTeam = selectedTeam + 1
            serie.addTeam(selectedTeam, name, wins, points)
            MsgBox("Team erfolgreich hinzugefügt")
        Else
            serie.changeTeam(selectedTeam, name, wins, points)
            MsgBox("Team erfolgreich gespeichert")
        End If

        ' Sorting can change the list order, so the reload reselects the saved team by its ID.
        serie.sortTeams()
        database.flush()
        changeRSN(rsn, selectedTeam)
    End Sub
    ''' <summary>
    ''' Whether a team other than the one with ownID has this name, compared case-insensitively as
    ''' the track editor compares track names.
    ''' </summary>
    Private Function existsName(ByVal name As String, ByVal ownID As Integer) As Boolean
        For i = 0 To database.getRaceSerie(rsn).getNrOfTeams - 1
            Dim t As Team = database.getRaceSerie(rsn).getTeamAt(i)
            If t.getID <> ownID AndAlso String.Compare(t.getName, name, True) = 0 Then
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
            searchNextTeam()
            ' Handled suppresses the Return key so it only starts the search.
            e.Handled = True
        End If
    End Sub
End Class
