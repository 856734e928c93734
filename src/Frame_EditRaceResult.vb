''' <summary>
''' Lets the user enter or correct the results of one race weekend, which has up to three races.
''' Each race has a finishing order, a pole driver and a fastest-lap driver, all picked by name from
''' the season's active drivers. init stores the database and the series, season and race indexes,
''' then loadRaceResults builds one panel of combo boxes per race, preselects the stored result and
''' hides the tabs the season does not use. On save, isOK1 to isOK3 check each race in turn, and
''' only if all pass do saveRace1 to saveRace3 run. Each saveRace first subtracts the stored
''' result's points through deletePoints and then adds points for the new selection to the season
''' and series tallies of drivers and teams. Afterwards the standings are re-sorted, a finished
''' season gets its champion loaded and the database is flushed.
''' </summary>
Public Class Frame_EditRaceResult
    Private db As Database
    ''' <summary>
    ''' rsn indexes the race series in db, aktSaison the season inside it and aktRaceNr the race
    ''' inside that season. init sets all three, and every lookup in the form goes through them.
    ''' </summary>
    Private rsn, aktSaison, aktRaceNr As Integer
    ''' <summary>
    ''' Position labels for races one to three. The single-element arrays are replaced in loadRace1
    ''' to loadRace3 with one label per active driver.
    ''' </summary>
    Private nr1(0), nr2(0), nr3(0) As Label
    ''' <summary>
    ''' Finishing-order combo boxes, one per position and sized like the label arrays.
    ''' searchDriverID1 to searchDriverID3 read their selections by position index.
    ''' </summary>
    Private list1(0), list2(0), list3(0) As ComboBox
    ''' <summary>
    ''' Scratch list that validation fills with the active-driver index chosen at each position. A
    ''' -2 marks an untouched slot, so it never equals a real index (0 or more) or the empty marker
    ''' -1. Only isOK1 sizes the array, so isOK2 and isOK3 depend on isOK1 running first.
    ''' </summary>
    Private aktDList() As Integer 'speichert die aktuellen Fahrer-IDs

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes without saving. All writes to db happen in the save handler, so nothing changes
        ' here.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Must run before the form is used. The fields it sets are read by every other method, and the
    ''' race combo boxes only exist once loadRaceResults has run. The opacity comes from the tools
    ''' object held by db.
    ''' </summary>
    Public Sub init(ByVal d As Database, ByVal rsNr As Integer, ByVal saisonNr As Integer, ByVal raceNr As Integer)
        db = d
        Me.Opacity = db.getTools().getOpacity()
        rsn = rsNr
        aktSaison = saisonNr
        aktRaceNr = raceNr

        loadRaceResults()
    End Sub

    'lädt sämtliche zu einem gefundenen Rennen gehörenden Informationen
    Private Sub loadRaceResults()

        ' Shows the race's country and track in the header, fills all three race tabs whatever the
        ' number of races per weekend, and afterwards removes the tabs the weekend does not need.
        Dim countryName As String
        Dim rsID As Integer
        ' The value from getID() is used as the key for getTrack on the next lines.
        rsID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getID()
        Dim trackName As String
        trackName = db.getRaceSerie(rsn).getTrack(rsID).getName()
        countryName = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getCountry()
        LabelRS.Text = countryName & " (" & trackName & ")"
        LabelRS.ForeColor = Color.Green 'Farbe setzen

        ' All three panels are always built. For an unused race the combo boxes stay empty, which
        ' later passes validation and is saved as an empty result.
        loadRace1()
        loadRace2()
        loadRace3()

        If (db.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 1) Then 'falls nur ein Rennen pro Wochenende vorhanden
            ' After the first RemoveAt(1) the original third tab shifts to index 1, so the second
            ' call removes it. With one race per weekend only TabPage1 remains.
            TabControl1.Controls.RemoveAt(1)
            TabControl1.Controls.RemoveAt(1)
            TabPage1.Text = "Rennergebnis"
        End If

        If (db.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 2) Then
            ' With two races only the third tab, still at index 2, is removed.
            TabControl1.Controls.RemoveAt(2)
            TabPage1.Text = "1. Rennen"
        End If

        If (db.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 3) Then
            TabPage1.Text = "1. Rennen"
        End If

    End Sub

    Private Sub loadRace1()
        Dim j, id, listNr As Integer

        ' The arrays get one slot per active driver; with 20 drivers that is indexes 0 to 19.
        ' ReDim without Preserve drops the placeholder elements.
        ReDim nr1(db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1)
        ReDim list1(db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1)
        ' The leading empty item lets the user clear the pole choice. An empty selection matches
        ' no driver name, so searchDriverIdAtP1 returns -1 for it.
        ComboBox1.Items.Add("") 'Pole
        For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
            ComboBox1.Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
        Next

        ' Stored pole and fastest values are driver IDs, with -1 meaning none. The combo is
        ' preselected by the driver's name, which must equal one of the items added above for the
        ' selection to take.
        listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getPole1()
        If listNr <> -1 Then
            ComboBox1.SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
        End If

        With ComboBox1
            ' Suggests names from the list items, so a driver can be typed instead of picked.
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With

        ComboBox2.Items.Add("")
        For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
            ComboBox2.Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
        Next

        listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getFastest1()
        If listNr <> -1 Then
            ComboBox2.SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
        End If

        With ComboBox2
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With

        ' Builds one row per finishing position. The label and combo share the vertical offset
        ' 30*idx+5, so position 3 (idx 2) sits at y = 65, with the label at x 5 and the combo at x
        ' 40.
        For idx = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            nr1(idx) = New Label()
            list1(idx) = New ComboBox() 'füllen
            ' Every position combo gets the full list of active drivers in season order. This list
            ' is what searchDriverID1 later compares against.
            For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
                id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
                list1(idx).Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
            Next

            With nr1(idx) 'Labels
                .SetBounds(5, 30 * idx + 5, 30, 20)
                .TextAlign = ContentAlignment.MiddleRight
                .Text = (idx + 1) & ")"
            End With

            ' Here the empty entry is added after the names, so it is the last item and not the
            ' first as in the pole and fastest boxes.
            list1(idx).Items.Add("")
            With list1(idx) 'Comboboxen
                .SetBounds(40, 30 * idx + 5, 190, 20)
                ' The stored result can be shorter than the driver count; an empty result holds
                ' only -1. Positions past its length stay unselected, and a stored -1 leaves the
                ' slot empty.
                If idx < db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult1().Length Then
                    listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult1()(idx)
                    If listNr <> -1 Then
                        .SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
                    End If
                End If
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
            End With

            Me.Panel1.Controls.Add(nr1(idx))
            Me.Panel1.Controls.Add(list1(idx))
        Next idx
    End Sub

    ''' <summary>
    ''' Same construction as loadRace1 for the second race, using the B combo boxes, Panel2,
    ''' getPole2, getFastest2 and getResult2.
    ''' </summary>
    Private Sub loadRace2()
        Dim j, id, listNr As Integer

        ReDim nr2(db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1)
        ReDim list2(db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1)
        ComboBoxB1.Items.Add("") 'Pole
        For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
            ComboBoxB1.Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
        Next

        listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getPole2()
        If listNr <> -1 Then
            ComboBoxB1.SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
        End If

        With ComboBoxB1
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With

        ComboBoxB2.Items.Add("")
        For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
            ComboBoxB2.Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
        Next

        listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getFastest2()
        If listNr <> -1 Then
            ComboBoxB2.SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
        End If

        With ComboBoxB2
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With

        For idx = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            nr2(idx) = New Label()
            list2(idx) = New ComboBox() 'füllen
            For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
                id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
                list2(idx).Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
            Next

            With nr2(idx) 'Labels
                .SetBounds(5, 30 * idx + 5, 30, 20)
                .TextAlign = ContentAlignment.MiddleRight
                .Text = (idx + 1) & ")"
            End With

            list2(idx).Items.Add("")
            With list2(idx) 'Comboboxen
                .SetBounds(40, 30 * idx + 5, 190, 20)
                If idx < db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult2().Length Then
                    listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult2()(idx)
                    If listNr <> -1 Then
                        .SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
                    End If
                End If
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
            End With

            Me.Panel2.Controls.Add(nr2(idx))
            Me.Panel2.Controls.Add(list2(idx))
        Next idx
    End Sub

    ''' <summary>
    ''' Same construction as loadRace1 for the third race, using the C combo boxes, Panel3,
    ''' getPole3, getFastest3 and getResult3.
    ''' </summary>
    Private Sub loadRace3()
        Dim j, id, listNr As Integer

        ReDim nr3(db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1)
        ReDim list3(db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1)
        ComboBoxC1.Items.Add("") 'Pole
        For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
            ComboBoxC1.Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
        Next

        listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getPole3()
        If listNr <> -1 Then
            ComboBoxC1.SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
        End If

        With ComboBoxC1
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With

        ComboBoxC2.Items.Add("")
        For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
            ComboBoxC2.Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
        Next

        listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getFastest3()
        If listNr <> -1 Then
            ComboBoxC2.SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
        End If

        With ComboBoxC2
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With

        For idx = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            nr3(idx) = New Label()
            list3(idx) = New ComboBox() 'füllen
            For j = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
                id = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(j).getDriverID()
                list3(idx).Items.Add(db.getRaceSerie(rsn).getDriver(id).getName())
            Next

            With nr3(idx) 'Labels
                .SetBounds(5, 30 * idx + 5, 30, 20)
                .TextAlign = ContentAlignment.MiddleRight
                .Text = (idx + 1) & ")"
            End With

            list3(idx).Items.Add("")
            With list3(idx) 'Comboboxen
                .SetBounds(40, 30 * idx + 5, 190, 20)
                If idx < db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult3().Length Then
                    listNr = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult3()(idx)
                    If listNr <> -1 Then
                        .SelectedItem = db.getRaceSerie(rsn).getDriver(listNr).getName()
                    End If
                End If
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
            End With

            Me.Panel3.Controls.Add(nr3(idx))
            Me.Panel3.Controls.Add(list3(idx))
        Next idx
    End Sub

    'Button Speichern
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The isOK functions return 0 when valid, -1 when a filled position follows an empty one,
        ' and -2 when a driver appears twice. Later races are checked only while earlier ones
        ' return 0 or more, so ret ends up holding the code of the first race that fails.
        Dim ret As Integer

        ret = isOK1()
        If ret >= 0 Then
            ret = isOK2()
            If ret >= 0 Then
                ret = isOK3()
            End If
        End If

        ' Saving runs only when all three races are valid. Each saveRace removes the previously
        ' stored points before adding the new ones, so saving the same race twice does not double
        ' the totals.
        If ret >= 0 Then
            saveRace1()
            saveRace2()
            saveRace3()
            ' Series drivers and teams are sorted using the database's sort-by-points setting. The
            ' season lists are then re-sorted so the standings reflect the new points.
            db.getRaceSerie(rsn).sortDrivers(db.getSortByPoints())
            db.getRaceSerie(rsn).sortTeams(db.getSortByPoints())
            db.getRaceSerie(rsn).getSaison(aktSaison).sortActiveDrivers()
            db.getRaceSerie(rsn).getSaison(aktSaison).sortActiveTeams()
            ' The champion is loaded only when the season reports itself finished, for example
            ' when this race completes it.
            If (db.getRaceSerie(rsn).getSaison(aktSaison).isFinished()) Then
                db.getRaceSerie(rsn).loadChampion(aktSaison)
            End If
            ' Writes all changes before the form closes. On a failed check none of the save steps
            ' above ran, so db is left untouched.
            db.flush()
            Me.Close()
        End If

        ' On success the message appears after Close has been called. For -1 or -2 the form stays
        ' open so the entry can be corrected.
        If ret = 0 Then
            MsgBox("Rennen wurde erfolgreich gespeichert.")
        End If
        If ret = -1 Then
            MsgBox("Bitte geben Sie das komplette Rennergebnis ein")
        End If
        If ret = -2 Then
            MsgBox("Es wurde mindestens ein Fahrer doppelt eingegeben.")
        End If
    End Sub

    'speichert die Ergebnissen des Rennens
    Private Sub saveRace1()
        ' Walks the finishing positions from the top until searchDriverID1 returns -1, which
        ' happens at an empty slot or at the end of the list. It builds rsList of driver IDs in
        ' finishing order and adds points per position.
        Dim i, idx, tID, tIdx, aPID, aPIdx, aFID, aFIdx As Integer
        ' Starting as {-1} means an empty result is stored as a single -1. deletePoints1 checks
        ' for exactly that to skip removal the next time.
        Dim rsList() As Integer = {-1}

        'alte Punkte entfernen
        deletePoints1()

        ' deletePoints1 has already subtracted the old result. It must run before setResult at the
        ' end, because it reads the stored values that setResult overwrites.
        i = 0
        idx = searchDriverID1(i)
        While idx <> -1
            ' ReDim Preserve grows rsList by one slot each pass and keeps earlier positions; after
            ' three drivers it holds indexes 0 to 2.
            ReDim Preserve rsList(i)
            rsList(i) = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).getDriverID()

            ' The series points table is indexed by finishing position, and positions past its end
            ' score nothing. With a table of 10, 8 and 6, fourth place adds no points but is still
            ' stored in rsList.
            If (i < db.getRaceSerie(rsn).getPoints1().Length) Then
                'add points
                db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).addPoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Saisonfahrer
                ' Points go to four tallies: the season driver, the season team (found through
                ' getTeamNrByID), the series driver and the series team. The win at i = 0 is
                ' counted inside this branch, so it needs a points table with at least one entry.
                tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).getTeamID() 'Team suchen
                tIdx = getTeamNrByID(tID)
                db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Saisonteam
                db.getRaceSerie(rsn).getDriver(rsList(i)).addPoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Fahrer
                db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Team
                If (i = 0) Then
                    db.getRaceSerie(rsn).getDriver(rsList(i)).addWon() 'Siege
                    db.getRaceSerie(rsn).getTeam(tID).addWon()
                End If
            End If

            i += 1
            idx = searchDriverID1(i)
        End While

        'pole-id direkt im Fahrer
        aPID = -1
        ' Pole is optional. An empty or unmatched selection gives index -1 and leaves aPID at -1,
        ' which is what setResult stores. Otherwise the getPointsP1 bonus goes to the same four
        ' tallies and the driver's pole count rises by one.
        aPIdx = searchDriverIdAtP1()
        If aPIdx <> -1 Then
            aPID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getDriverID()
            'add pole-points
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPointsP1()) 'Saisonteam
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).addPoints(db.getRaceSerie(rsn).getPointsP1()) 'Saisonfahrer
            db.getRaceSerie(rsn).getDriver(aPID).addPoints(db.getRaceSerie(rsn).getPointsP1()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPointsP1()) 'Team
            db.getRaceSerie(rsn).getDriver(aPID).addPole()
        End If

        'fastest-id direkt im Fahrer
        aFID = -1
        ' Fastest lap works like pole: the getPointsF1 bonus goes to the four tallies, and
        ' addFastes raises the driver's count. aFID stays -1 when nothing matches.
        aFIdx = searchDriverIdAtF1()
        If aFIdx <> -1 Then
            aFID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getDriverID()
            'add fastes-points
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPointsF1()) 'Saisonteam
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).addPoints(db.getRaceSerie(rsn).getPointsF1()) 'Saisonfahrer
            db.getRaceSerie(rsn).getDriver(aFID).addPoints(db.getRaceSerie(rsn).getPointsF1()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPointsF1()) 'Team
            db.getRaceSerie(rsn).getDriver(aFID).addFastes()
        End If

        'Rennen speichern
        db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).setResult(rsList, aPID, aFID)
    End Sub

    ''' <summary>
    ''' Same as saveRace1 for the second race. It uses deletePoints2, searchDriverID2, getPoints2,
    ''' getPointsP2 and getPointsF2, and stores through setResult2.
    ''' </summary>
    Private Sub saveRace2()
        Dim i, idx, tID, tIdx, aPID, aPIdx, aFID, aFIdx As Integer
        Dim rsList() As Integer = {-1}

        'alte Punkte entfernen
        deletePoints2()

        i = 0
        idx = searchDriverID2(i)
        While idx <> -1
            ReDim Preserve rsList(i)
            rsList(i) = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).getDriverID()

            If (i < db.getRaceSerie(rsn).getPoints2().Length) Then
                'add points
                db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).addPoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Saisonfahrer
                tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).getTeamID() 'Team suchen
                tIdx = getTeamNrByID(tID)
                db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Saisonteam
                db.getRaceSerie(rsn).getDriver(rsList(i)).addPoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Fahrer
                db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Team
                If (i = 0) Then
                    db.getRaceSerie(rsn).getDriver(rsList(i)).addWon() 'Siege
                    db.getRaceSerie(rsn).getTeam(tID).addWon()
                End If
            End If

            i += 1
            idx = searchDriverID2(i)
        End While

        'pole-id direkt im Fahrer
        aPID = -1
        aPIdx = searchDriverIdAtP2()
        If aPIdx <> -1 Then
            aPID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getDriverID()
            'add pole-points
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPointsP2()) 'Saisonteam
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).addPoints(db.getRaceSerie(rsn).getPointsP2()) 'Saisonfahrer
            db.getRaceSerie(rsn).getDriver(aPID).addPoints(db.getRaceSerie(rsn).getPointsP2()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPointsP2()) 'Team
            db.getRaceSerie(rsn).getDriver(aPID).addPole()
        End If

        'fastest-id direkt im Fahrer
        aFID = -1
        aFIdx = searchDriverIdAtF2()
        If aFIdx <> -1 Then
            aFID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getDriverID()
            'add fastes-points
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPointsF2()) 'Saisonteam
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).addPoints(db.getRaceSerie(rsn).getPointsF2()) 'Saisonfahrer
            db.getRaceSerie(rsn).getDriver(aFID).addPoints(db.getRaceSerie(rsn).getPointsF2()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPointsF2()) 'Team
            db.getRaceSerie(rsn).getDriver(aFID).addFastes()
        End If

        'Rennen speichern
        db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).setResult2(rsList, aPID, aFID)
    End Sub

    ''' <summary>
    ''' Same as saveRace1 for the third race. It uses deletePoints3, searchDriverID3, getPoints3,
    ''' getPointsP3 and getPointsF3, and stores through setResult3.
    ''' </summary>
    Private Sub saveRace3()
        Dim i, idx, tID, tIdx, aPID, aPIdx, aFID, aFIdx As Integer
        Dim rsList() As Integer = {-1}

        'alte Punkte entfernen
        deletePoints3()

        i = 0
        idx = searchDriverID3(i)
        While idx <> -1
            ReDim Preserve rsList(i)
            rsList(i) = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).getDriverID()

            If (i < db.getRaceSerie(rsn).getPoints3().Length) Then
                'add points
                db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).addPoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Saisonfahrer
                tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(idx).getTeamID() 'Team suchen
                tIdx = getTeamNrByID(tID)
                db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Saisonteam
                db.getRaceSerie(rsn).getDriver(rsList(i)).addPoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Fahrer
                db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Team
                If (i = 0) Then
                    db.getRaceSerie(rsn).getDriver(rsList(i)).addWon() 'Siege
                    db.getRaceSerie(rsn).getTeam(tID).addWon()
                End If
            End If

            i += 1
            idx = searchDriverID3(i)
        End While

        'pole-id direkt im Fahrer
        aPID = -1
        aPIdx = searchDriverIdAtP3()
        If aPIdx <> -1 Then
            aPID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getDriverID()
            'add pole-points
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPointsP3()) 'Saisonteam
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).addPoints(db.getRaceSerie(rsn).getPointsP3()) 'Saisonfahrer
            db.getRaceSerie(rsn).getDriver(aPID).addPoints(db.getRaceSerie(rsn).getPointsP3()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPointsP3()) 'Team
            db.getRaceSerie(rsn).getDriver(aPID).addPole()
        End If

        'fastest-id direkt im Fahrer
        aFID = -1
        aFIdx = searchDriverIdAtF3()
        If aFIdx <> -1 Then
            aFID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getDriverID()
            'add fastes-points
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).addPoints(db.getRaceSerie(rsn).getPointsF3()) 'Saisonteam
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).addPoints(db.getRaceSerie(rsn).getPointsF3()) 'Saisonfahrer
            db.getRaceSerie(rsn).getDriver(aFID).addPoints(db.getRaceSerie(rsn).getPointsF3()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).addPoints(db.getRaceSerie(rsn).getPointsF3()) 'Team
            db.getRaceSerie(rsn).getDriver(aFID).addFastes()
        End If

        'Rennen speichern
        db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).setResult3(rsList, aPID, aFID)
    End Sub


    'Entfernt alle Punkte eines Rennens
    'Rennposition kann nach Entfernen nicht mehr stimmen. Schnellste Runde kann unter Umständen falsch sein.
    Private Sub deletePoints1()
        ' Undoes what saveRace1 added for the result currently stored in the race. Stored driver
        ' IDs are turned back into season-list indexes through getListNrByID, and team indexes
        ' through getTeamNrByID.
        Dim aPID, aFID, aPIdx, aFIdx, id, saIdx, tID, tIdx As Integer

        ' A first entry of -1 marks a race with no stored result, so there are no position points
        ' to subtract.
        If (db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult1()(0) <> -1) Then
            For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult1().Length - 1
                id = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult1()(i)
                saIdx = getListNrByID(id)
                tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).getTeamID() 'Team suchen
                tIdx = getTeamNrByID(tID)
                'entferne Saisonfahrer
                If (i < db.getRaceSerie(rsn).getPoints1().Length) Then
                    db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).removePoints(db.getRaceSerie(rsn).getPoints1()(i))
                    db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Saisonteam
                    db.getRaceSerie(rsn).getDriver(id).removePoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Fahrer
                    db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPoints1()(i)) 'Team
                End If
                ' The winner's win is taken back from both the driver and the team.
                If (i = 0) Then
                    db.getRaceSerie(rsn).getDriver(id).removeWon() 'Siege des Fahrers
                    db.getRaceSerie(rsn).getTeam(tID).removeWon()
                End If
            Next
        End If

        'pole-id direkt im Fahrer
        aPID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getPole1()
        ' Pole and fastest are stored apart from the finishing order, so they are looked up
        ' separately. An ID of -1, or one not in the active list, gives index -1 and is skipped.
        aPIdx = getListNrByID(aPID)
        If aPIdx <> -1 Then 'wenn ID nicht in Liste ignoriere Fahrer
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).removePoints(db.getRaceSerie(rsn).getPointsP1()) 'Saisonfahrer
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPointsP1()) 'Saisonteam
            db.getRaceSerie(rsn).getDriver(aPID).removePoints(db.getRaceSerie(rsn).getPointsP1()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPointsP1()) 'Team
            db.getRaceSerie(rsn).getDriver(aPID).removePole()
        End If

        'fastes-id direkt im Fahrer
        aFID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getFastest1()
        aFIdx = getListNrByID(aFID)
        If aFIdx <> -1 Then 'wenn ID nicht in Liste ignoriere Fahrer
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getTeamID()
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).removePoints(db.getRaceSerie(rsn).getPointsF1())
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPointsF1()) 'Saisonteam
            db.getRaceSerie(rsn).getDriver(aFID).removePoints(db.getRaceSerie(rsn).getPointsF1()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPointsF1()) 'Team
            db.getRaceSerie(rsn).getDriver(aFID).removeFastes()
        End If
    End Sub

    ''' <summary>
    ''' Same as deletePoints1 for race two, reading getResult2, getPole2 and getFastest2 and using
    ''' the second set of points tables.
    ''' </summary>
    Private Sub deletePoints2()
        Dim aPID, aFID, aPIdx, aFIdx, id, saIdx, tID, tIdx As Integer

        If (db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult2()(0) <> -1) Then
            For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult2().Length - 1
                id = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult2()(i)
                saIdx = getListNrByID(db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult2()(i))
                tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).getTeamID() 'Team suchen
                tIdx = getTeamNrByID(db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).getTeamID())
                'entferne Saisonfahrer
                If (i < db.getRaceSerie(rsn).getPoints2().Length) Then
                    db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).removePoints(db.getRaceSerie(rsn).getPoints2()(i))
                    db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Saisonteam
                    db.getRaceSerie(rsn).getDriver(id).removePoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Fahrer
                    db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPoints2()(i)) 'Team
                End If
                If (i = 0) Then
                    db.getRaceSerie(rsn).getDriver(id).removeWon() 'Siege des Fahrers
                    db.getRaceSerie(rsn).getTeam(tID).removeWon()
                End If
            Next
        End If

        'pole-id direkt im Fahrer
        aPID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getPole2()
        aPIdx = getListNrByID(aPID)
        If aPIdx <> -1 Then 'wenn ID nicht in Liste ignoriere Fahrer
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).removePoints(db.getRaceSerie(rsn).getPointsP2()) 'Saisonfahrer
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPointsP2()) 'Saisonteam
            db.getRaceSerie(rsn).getDriver(aPID).removePoints(db.getRaceSerie(rsn).getPointsP2()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPointsP2()) 'Team
            db.getRaceSerie(rsn).getDriver(aPID).removePole()
        End If

        'fastes-id direkt im Fahrer
        aFID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getFastest2()
        aFIdx = getListNrByID(aFID)
        If aFIdx <> -1 Then 'wenn ID nicht in Liste ignoriere Fahrer
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getTeamID()
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).removePoints(db.getRaceSerie(rsn).getPointsF2())
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPointsF2()) 'Saisonteam
            db.getRaceSerie(rsn).getDriver(aFID).removePoints(db.getRaceSerie(rsn).getPointsF2()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPointsF2()) 'Team
            db.getRaceSerie(rsn).getDriver(aFID).removeFastes()
        End If
    End Sub

    ''' <summary>
    ''' Same as deletePoints1 for race three, reading getResult3, getPole3 and getFastest3 and using
    ''' the third set of points tables.
    ''' </summary>
    Private Sub deletePoints3()
        Dim aPID, aFID, aPIdx, aFIdx, id, saIdx, tID, tIdx As Integer

        If (db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult3()(0) <> -1) Then
            For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult3().Length - 1
                id = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult3()(i)
                saIdx = getListNrByID(db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getResult3()(i))
                tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).getTeamID() 'Team suchen
                tIdx = getTeamNrByID(db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).getTeamID())
                'entferne Saisonfahrer
                If (i < db.getRaceSerie(rsn).getPoints3().Length) Then
                    db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(saIdx).removePoints(db.getRaceSerie(rsn).getPoints3()(i))
                    db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Saisonteam
                    db.getRaceSerie(rsn).getDriver(id).removePoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Fahrer
                    db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPoints3()(i)) 'Team
                End If
                If (i = 0) Then
                    db.getRaceSerie(rsn).getDriver(id).removeWon() 'Siege des Fahrers
                    db.getRaceSerie(rsn).getTeam(tID).removeWon()
                End If
            Next
        End If

        'pole-id direkt im Fahrer
        aPID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getPole3()
        aPIdx = getListNrByID(aPID)
        If aPIdx <> -1 Then 'wenn ID nicht in Liste ignoriere Fahrer
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).getTeamID() 'Team suchen
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aPIdx).removePoints(db.getRaceSerie(rsn).getPointsP3()) 'Saisonfahrer
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPointsP3()) 'Saisonteam
            db.getRaceSerie(rsn).getDriver(aPID).removePoints(db.getRaceSerie(rsn).getPointsP3()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPointsP3()) 'Team
            db.getRaceSerie(rsn).getDriver(aPID).removePole()
        End If

        'fastes-id direkt im Fahrer
        aFID = db.getRaceSerie(rsn).getSaison(aktSaison).getRace(aktRaceNr).getFastest3()
        aFIdx = getListNrByID(aFID)
        If aFIdx <> -1 Then 'wenn ID nicht in Liste ignoriere Fahrer
            tID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).getTeamID()
            tIdx = getTeamNrByID(tID)
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(aFIdx).removePoints(db.getRaceSerie(rsn).getPointsF3())
            db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(tIdx).removePoints(db.getRaceSerie(rsn).getPointsF3()) 'Saisonteam
            db.getRaceSerie(rsn).getDriver(aFID).removePoints(db.getRaceSerie(rsn).getPointsF3()) 'Fahrer
            db.getRaceSerie(rsn).getTeam(tID).removePoints(db.getRaceSerie(rsn).getPointsF3()) 'Team
            db.getRaceSerie(rsn).getDriver(aFID).removeFastes()
        End If
    End Sub

    'gibt die Platzierung des Fahrers zurück der einkreise ID hat
    Private Function getListNrByID(ByVal id As Integer) As Integer
        ' Linear search of the season's active drivers for a driver ID. Because the loop does not
        ' stop early, it returns the last matching index, or -1 when nothing matches.
        Dim searchid As Integer = -1

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers - 1
            If (db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID() = id) Then
                searchid = i
            End If
        Next

        getListNrByID = searchid
    End Function
    'gibt das Team zurück der einen Fahrer einer Liste
    Private Function getTeamNrByID(ByVal id As Integer) As Integer
        ' Same search over the season's active teams by team ID. The index it returns feeds
        ' getActiveTeams, while callers pass the ID itself to the series-level getTeam.
        Dim searchid As Integer = -1

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getNrOfTeams - 1
            If (db.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams(i).getTeamID() = id) Then
                searchid = i
            End If
        Next

        getTeamNrByID = searchid
    End Function

    'prüft ob keiner der Fahrer doppelt vorkommt sowie alle weiteren Bedingungen
    'Liefert bei success 0
    'Liefert -1 wenn nach einem leeren Feld noch Fahrer eingetragen sind
    'Liefert -2 bei mehreren gleich gewählten Fahrern
    Private Function isOK1() As Integer
        ' Checks race one position by position. A driver already seen at an earlier position sets
        ' -2, and any filled position after the first empty one sets -1; the gap check runs last,
        ' so -1 wins when both occur. With four drivers A, B, empty, C, positions 0 and 1 are
        ' recorded, position 2 gives -1 and stops the scan, and C at position 3 sets -1.
        Dim index_OK As Integer
        Dim hit As Integer
        Dim idx As Integer
        Dim idx2 As Integer

        ' Makes the array one slot larger than the active-driver count. isOK2 and isOK3 reuse it
        ' as sized here.
        ReDim Preserve aktDList(db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length) 'Liste erstellen
        index_OK = 0
        hit = -1
        For idx = 0 To Me.aktDList.Length - 1
            aktDList(idx) = -2
        Next

        For i_list = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            idx2 = searchDriverID1(i_list)
            ' The check runs before the current slot is written, so a position never matches
            ' itself.
            If compareList(aktDList, idx2) Then
                index_OK = -2
            End If
            aktDList(i_list) = idx2
            ' The first empty position ends the duplicate scan. An all-empty race, such as an
            ' unused second race, stops at position 0 and returns 0.
            If idx2 = -1 Then
                hit = i_list
                GoTo hit_fund
            End If
        Next

hit_fund:

        If hit <> -1 Then 'alles ausgefüllt?
            ' Every position after the first gap must also be empty.
            For i_list = hit + 1 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
                idx2 = searchDriverID1(i_list)
                If idx2 <> -1 Then
                    index_OK = -1
                End If
            Next
        End If

        isOK1 = index_OK
    End Function

    ''' <summary>
    ''' Returns True if id occurs anywhere in the list. Unwritten slots hold -2, so they never
    ''' match.
    ''' </summary>
    Private Function compareList(ByVal list As Integer(), ByVal id As Integer)
        Dim hit As Boolean = False

        For i_list = 0 To list.Length - 1
            If list(i_list) = id Then
                hit = True
            End If
        Next

        compareList = hit
    End Function

    ''' <summary>
    ''' Same check as isOK1 for race two via searchDriverID2. It resets aktDList but does not resize
    ''' it.
    ''' </summary>
    Private Function isOK2() As Integer
        Dim index_OK As Integer
        Dim hit As Integer
        Dim idx As Integer
        Dim idx2 As Integer

        index_OK = 0
        hit = -1
        For idx = 0 To Me.aktDList.Length - 1
            aktDList(idx) = -2
        Next

        For i_list = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            idx2 = searchDriverID2(i_list)
            If compareList(aktDList, idx2) Then
                index_OK = -2
            End If
            aktDList(i_list) = idx2
            If idx2 = -1 Then
                hit = i_list
                GoTo hit_fund
            End If
        Next

hit_fund:

        If hit <> -1 Then
            For i_list = hit + 1 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
                idx2 = searchDriverID2(i_list)
                If idx2 <> -1 Then
                    index_OK = -1
                End If
            Next
        End If

        isOK2 = index_OK
    End Function

    ''' <summary>
    ''' Same check as isOK1 for race three via searchDriverID3, reusing aktDList as sized by isOK1.
    ''' </summary>
    Private Function isOK3() As Integer
        Dim index_OK As Integer
        Dim hit As Integer
        Dim idx As Integer
        Dim idx2 As Integer

        index_OK = 0
        hit = -1
        For idx = 0 To Me.aktDList.Length - 1
            aktDList(idx) = -2
        Next

        For i_list = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            idx2 = searchDriverID3(i_list)
            If compareList(aktDList, idx2) Then
                index_OK = -2
            End If
            aktDList(i_list) = idx2
            If idx2 = -1 Then
                hit = i_list
                GoTo hit_fund
            End If
        Next

hit_fund:

        If hit <> -1 Then
            For i_list = hit + 1 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
                idx2 = searchDriverID3(i_list)
                If idx2 <> -1 Then
                    index_OK = -1
                End If
            Next
        End If

        isOK3 = index_OK
    End Function

    ''' <summary>
    ''' Returns the index of the active driver whose name equals ComboBox1's selection, or -1. The
    ''' loop stops at the first match, so if two drivers share a name the earlier one is chosen.
    ''' </summary>
    Private Function searchDriverIdAtP1() As Integer
        Dim searchid As Integer = -1
        Dim liID As Integer

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            liID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
            If String.Compare(ComboBox1.SelectedItem, db.getRaceSerie(rsn).getDriver(liID).getName()) = 0 Then
                searchid = i
                Exit For
            End If
        Next

        searchDriverIdAtP1 = searchid
    End Function

    ''' <summary>
    ''' Same name lookup for the fastest-lap selection of race one in ComboBox2.
    ''' </summary>
    Private Function searchDriverIdAtF1() As Integer
        Dim searchid As Integer = -1
        Dim liID As Integer

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            liID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
            If String.Compare(ComboBox2.SelectedItem, db.getRaceSerie(rsn).getDriver(liID).getName()) = 0 Then
                searchid = i
                Exit For
            End If
        Next

        searchDriverIdAtF1 = searchid
    End Function
    'durchsuche nach id an pos 1
    Private Function searchDriverID1(ByVal pos As Integer) As Integer
        ' Turns the selection at finishing position pos of race one into an active-driver index. A
        ' pos past the list end returns -1, which ends the loops in saveRace1 and isOK1. This
        ' keeps list1(pos) in range as long as the active-driver count equals the count used to
        ' build list1.
        Dim idx As Integer = -1
        If pos > db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1 Then
            idx = -1
        Else
            For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
                Dim fid As Integer
                fid = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                If String.Compare(list1(pos).SelectedItem, db.getRaceSerie(rsn).getDriver(fid).getName()) = 0 Then
                    idx = i
                    Exit For
                End If
            Next
        End If

        searchDriverID1 = idx
    End Function

    ''' <summary>
    ''' Pole lookup for race two, reading ComboBoxB1.
    ''' </summary>
    Private Function searchDriverIdAtP2() As Integer
        Dim searchid As Integer = -1
        Dim liID As Integer

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            liID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
            If String.Compare(ComboBoxB1.SelectedItem, db.getRaceSerie(rsn).getDriver(liID).getName()) = 0 Then
                searchid = i
                Exit For
            End If
        Next

        searchDriverIdAtP2 = searchid
    End Function

    ''' <summary>
    ''' Fastest-lap lookup for race two, reading ComboBoxB2.
    ''' </summary>
    Private Function searchDriverIdAtF2() As Integer
        Dim searchid As Integer = -1
        Dim liID As Integer

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            liID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
            If String.Compare(ComboBoxB2.SelectedItem, db.getRaceSerie(rsn).getDriver(liID).getName()) = 0 Then
                searchid = i
                Exit For
            End If
        Next

        searchDriverIdAtF2 = searchid
    End Function
    'durchsuche nach id an pos 2
    Private Function searchDriverID2(ByVal pos As Integer) As Integer
        ' Position lookup for race two over list2, with the same end-of-list rule as
        ' searchDriverID1.
        Dim idx As Integer = -1
        If pos > db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1 Then
            idx = -1
        Else
            For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
                Dim fid As Integer
                fid = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                If String.Compare(list2(pos).SelectedItem, db.getRaceSerie(rsn).getDriver(fid).getName()) = 0 Then
                    idx = i
                    Exit For
                End If
            Next
        End If

        searchDriverID2 = idx
    End Function

    ''' <summary>
    ''' Pole lookup for race three, reading ComboBoxC1.
    ''' </summary>
    Private Function searchDriverIdAtP3() As Integer
        Dim searchid As Integer = -1
        Dim liID As Integer

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            liID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
            If String.Compare(ComboBoxC1.SelectedItem, db.getRaceSerie(rsn).getDriver(liID).getName()) = 0 Then
                searchid = i
                Exit For
            End If
        Next

        searchDriverIdAtP3 = searchid
    End Function

    ''' <summary>
    ''' Fastest-lap lookup for race three, reading ComboBoxC2.
    ''' </summary>
    Private Function searchDriverIdAtF3() As Integer
        Dim searchid As Integer = -1
        Dim liID As Integer

        For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
            liID = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
            If String.Compare(ComboBoxC2.SelectedItem, db.getRaceSerie(rsn).getDriver(liID).getName()) = 0 Then
                searchid = i
                Exit For
            End If
        Next

        searchDriverIdAtF3 = searchid
    End Function
    'durchsuche nach id an pos 3
    Private Function searchDriverID3(ByVal pos As Integer) As Integer
        ' Position lookup for race three over list3, with the same end-of-list rule as
        ' searchDriverID1.
        Dim idx As Integer = -1
        If pos > db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1 Then
            idx = -1
        Else
            For i = 0 To db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers().Length - 1
                Dim fid As Integer
                fid = db.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                If String.Compare(list3(pos).SelectedItem, db.getRaceSerie(rsn).getDriver(fid).getName()) = 0 Then
                    idx = i
                    Exit For
                End If
            Next
        End If

        searchDriverID3 = idx
    End Function
End Class
