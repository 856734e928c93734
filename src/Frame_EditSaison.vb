Public Class Frame_EditSaison
    'Globale Variablen
    Private database As Database
    Private rsn As Integer = -1
    ''' <summary>
    ''' Index of the shown season in the series, -1 while the series has none.
    ''' </summary>
    Private aktSaison As Integer = -1
    ''' <summary>
    ''' The start window; its calendar lists the last season's races, so it is rebuilt after each
    ''' change.
    ''' </summary>
    Private super As Object
    ''' <summary>
    ''' Map the positions in ComboBox4, ComboBox5 and ComboBox7 to driver, team and track IDs.
    ''' </summary>
    Private drivers() As Integer
    Private teams() As Integer
    Private tracks() As Integer

    Public Sub init(ByVal data As Database, ByVal r As Integer, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
        super = s

        'Combobox initialisieren
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ComboBox1.Items.Add(database.getRaceSerie(i).getName())
        Next
        For i As Integer = 0 To database.getNrOfNations - 1
            ComboBox6.Items.Add(database.getNation(i))
        Next
        ' Setting SelectedIndex raises ComboBox1_SelectedIndexChanged, which loads the series.
        ComboBox1.SelectedIndex = r
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex <> -1 Then
            changeRSN(ComboBox1.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Fills the driver, team and track boxes of the series and selects its last season.
    ''' </summary>
    Private Sub changeRSN(ByVal r As Integer)
        rsn = r
        ReDim drivers(database.getRaceSerie(rsn).getNrOfDrivers - 1)
        ReDim teams(database.getRaceSerie(rsn).getNrOfTeams - 1)
        ReDim tracks(database.getRaceSerie(rsn).getNrOfTracks - 1)
        ComboBox4.Items.Clear()
        ComboBox5.Items.Clear()
        ComboBox7.Items.Clear()
        For i As Integer = 0 To database.getRaceSerie(rsn).getNrOfDrivers - 1
            drivers(i) = database.getRaceSerie(rsn).getDriverAt(i).getID
            ComboBox4.Items.Add(database.getRaceSerie(rsn).getDriverAt(i).getName)
        Next
        For i As Integer = 0 To database.getRaceSerie(rsn).getNrOfTeams - 1
            teams(i) = database.getRaceSerie(rsn).getTeamAt(i).getID
            ComboBox5.Items.Add(database.getRaceSerie(rsn).getTeamAt(i).getName)
        Next
        For i As Integer = 0 To database.getRaceSerie(rsn).getNrOfTracks - 1
            tracks(i) = database.getRaceSerie(rsn).getTrackAt(i).getID
            ComboBox7.Items.Add(database.getRaceSerie(rsn).getTrackAt(i).getName)
        Next

        ComboBox2.Items.Clear()
        For i As Integer = 0 To database.getRaceSerie(rsn).getNrOfSaisons - 1
            ComboBox2.Items.Add(database.getRaceSerie(rsn).getSaison(i).getYear)
        Next
        ' Setting SelectedIndex raises ComboBox2_SelectedIndexChanged, which loads the season.
        ComboBox2.SelectedIndex = ComboBox2.Items.Count - 1
        If ComboBox2.SelectedIndex = -1 Then
            loadSaison(-1)
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex <> -1 Then
            loadSaison(ComboBox2.SelectedIndex)
        End If
    End Sub

    Private Sub loadSaison(ByVal snr As Integer)
        aktSaison = snr
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        TextBox1.Text = ""
        ' Without a season there is nothing to edit.
        GroupBox1.Enabled = (snr <> -1)
        GroupBox2.Enabled = (snr <> -1)
        ComboBox3.Enabled = (snr <> -1)
        Button7.Enabled = (snr <> -1)
        If snr = -1 Then
            ComboBox3.SelectedIndex = -1
            Exit Sub
        End If

        Dim saison As Saison = database.getRaceSerie(rsn).getSaison(snr)
        ' Values outside 1..3 leave the box empty.
        If saison.getRacesPerWeekend >= 1 And saison.getRacesPerWeekend <= 3 Then
            ComboBox3.SelectedIndex = saison.getRacesPerWeekend - 1
        Else
            ComboBox3.SelectedIndex = -1
        End If

        ' List position i is position i in getActiveDrivers and getRace, which delete_driver,
        ' changeTeamAt, changeRaceAt and deleteRace take.
        Dim did, tid As Integer
        For i As Integer = 0 To saison.getNrOfDrivers - 1
            did = saison.getActiveDrivers(i).getDriverID
            tid = saison.getActiveDrivers(i).getTeamID
            ListBox1.Items.Add(database.getRaceSerie(rsn).getDriver(did).getName & " (" & database.getRaceSerie(rsn).getTeam(tid).getName & ")")
        Next
        For i As Integer = 0 To saison.getNrOfRaces - 1
            With saison.getRace(i)
                ListBox2.Items.Add(.getDate & "  " & .getCountry & " (" & database.getRaceSerie(rsn).getTrack(.getID).getName & ")")
            End With
        Next
    End Sub

    ''' <summary>
    ''' Saves the data and rebuilds the start window, then shows the season again.
    ''' </summary>
    Private Sub saveAndReload()
        database.flush()
        super.initStartframe()
        loadSaison(aktSaison)
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Only a choice that differs from the season's value is saved, so loading the season
        ' writes nothing.
        If aktSaison <> -1 And ComboBox3.SelectedIndex <> -1 Then
            If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend <> ComboBox3.SelectedIndex + 1 Then
                database.getRaceSerie(rsn).getSaison(aktSaison).setRacesPerWeekend(ComboBox3.SelectedIndex + 1)
                saveAndReload()
            End If
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'Fahrer wurde ausgewählt -> Fahrer und Team anzeigen
        If ListBox1.SelectedIndex <> -1 Then
            With database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(ListBox1.SelectedIndex)
                ComboBox4.SelectedIndex = Array.IndexOf(drivers, .getDriverID)
                ComboBox5.SelectedIndex = Array.IndexOf(teams, .getTeamID)
            End With
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Fahrer hinzufügen
        If ComboBox4.SelectedIndex = -1 Or ComboBox5.SelectedIndex = -1 Then
            MsgBox("Bitte einen Fahrer und ein Team auswählen.")
        Else
            Dim tid As Integer = teams(ComboBox5.SelectedIndex)
            database.getRaceSerie(rsn).getSaison(aktSaison).addActiveDriver(drivers(ComboBox4.SelectedIndex), tid, 0)
            ' Frame_EditRaceResult books each driver's points on his team in the season's teams.
            If database.getRaceSerie(rsn).getSaison(aktSaison).isActiveTeamAt(tid) = -1 Then
                database.getRaceSerie(rsn).getSaison(aktSaison).addActiveTeam(tid, 0)
            End If
            saveAndReload()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Team des Fahrers ändern
        If ListBox1.SelectedIndex = -1 Or ComboBox5.SelectedIndex = -1 Then
            MsgBox("Bitte einen Fahrer der Saison und ein Team auswählen.")
        Else
            database.getRaceSerie(rsn).getSaison(aktSaison).changeTeamAt(ListBox1.SelectedIndex, teams(ComboBox5.SelectedIndex))
            saveAndReload()
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Fahrer entfernen
        If ListBox1.SelectedIndex = -1 Then
            MsgBox("Bitte einen Fahrer der Saison auswählen.")
            Exit Sub
        End If
        Dim saison As Saison = database.getRaceSerie(rsn).getSaison(aktSaison)
        Dim did As Integer = saison.getActiveDrivers(ListBox1.SelectedIndex).getDriverID
        ' A driver named in a result, pole or fastest lap of this season stays.
        For i As Integer = 0 To saison.getNrOfRaces - 1
            If saison.getRace(i).containsDID(did) Then
                MsgBox("Der Fahrer kann nicht entfernt werden, da er in einem Rennergebnis dieser Saison steht.")
                Exit Sub
            End If
        Next
        saison.delete_driver(ListBox1.SelectedIndex)
        saveAndReload()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        'Rennen wurde ausgewählt -> Datum, Land und Strecke anzeigen
        If ListBox2.SelectedIndex <> -1 Then
            With database.getRaceSerie(rsn).getSaison(aktSaison).getRace(ListBox2.SelectedIndex)
                TextBox1.Text = .getDate
                ComboBox6.SelectedItem = .getCountry
                ComboBox7.SelectedIndex = Array.IndexOf(tracks, .getID)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Track.parseDatum swallows a date it cannot read, so the date is checked here as
    ''' day.month.year before a race is saved.
    ''' </summary>
    Private Function isRaceOK() As Boolean
        Dim d As Date
        If Not Date.TryParseExact(TextBox1.Text.Trim, "d.M.yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
            MsgBox("Ungültiges Datum. Bitte das Datum als Tag.Monat.Jahr eingeben, z.B. 06.04.2025.")
            Return False
        End If
        If ComboBox6.SelectedIndex = -1 Or ComboBox7.SelectedIndex = -1 Then
            MsgBox("Bitte ein Land und eine Strecke auswählen.")
            Return False
        End If
        Return True
    End Function

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Rennen hinzufügen
        If isRaceOK() Then
            database.getRaceSerie(rsn).getSaison(aktSaison).addRace(TextBox1.Text.Trim, ComboBox6.SelectedItem, tracks(ComboBox7.SelectedIndex))
            saveAndReload()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'Rennen ändern
        If ListBox2.SelectedIndex = -1 Then
            MsgBox("Bitte ein Rennen auswählen.")
        ElseIf isRaceOK() Then
            ' The races are sorted by date again, so the list is reloaded.
            database.getRaceSerie(rsn).getSaison(aktSaison).changeRaceAt(ListBox2.SelectedIndex, TextBox1.Text.Trim, ComboBox6.SelectedItem, tracks(ComboBox7.SelectedIndex))
            saveAndReload()
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'Rennen löschen
        If ListBox2.SelectedIndex = -1 Then
            MsgBox("Bitte ein Rennen auswählen.")
        Else
            Dim ret As MsgBoxResult
            ret = MsgBox("Soll dieses Rennen wirklich gelöscht werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
            If ret = MsgBoxResult.Yes Then
                database.getRaceSerie(rsn).getSaison(aktSaison).deleteRace(ListBox2.SelectedIndex)
                saveAndReload()
            End If
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'Saison löschen
        Dim ret As MsgBoxResult
        ret = MsgBox("Soll die Saison " & ComboBox2.SelectedItem & " wirklich gelöscht werden? Ein Meister dieses Jahres wird ebenfalls gelöscht.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
        If ret = MsgBoxResult.Yes Then
            ' deleteSaison also removes the champion of that year and his title.
            database.getRaceSerie(rsn).deleteSaison(aktSaison)
            database.flush()
            super.initStartframe()
            ' The later seasons moved down one place, so the series is loaded again.
            changeRSN(rsn)
        End If
    End Sub
End Class
