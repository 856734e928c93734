''' <summary>
''' Builds a window that shows one driver's career across all race series in the database. init
''' collects season entries for the opening series by driver ID. Through checkRSN4Driver it also
''' collects entries from other series where a driver with the same name and birthday appears. Each
''' series with a match gets a slot in the parallel arrays tabHasRSN and tabHasDriverID, and each
''' matching season gets a row in driverInfos. init then picks a portrait, sorts the rows by year,
''' fills the history panel and builds the tabs. Tab order, row order and array order stay aligned,
''' so the click and tab-change handlers look data up by index.
''' </summary>
Public Class Frame_Fahrerdetails
    Private datenbank As Database
    ''' <summary>
    ''' Driver ID within series rsn. In other series the same person can have another ID, which is
    ''' kept in tabHasDriverID.
    ''' </summary>
    Private aktFahrer As Integer
    ''' <summary>
    ''' Index of the series the window was opened for.
    ''' </summary>
    Private rsn As Integer

    Private tabHasRSN(0) As Integer 'die Rennserien die ein Tab haben
    ''' <summary>
    ''' Count of used slots in tabHasRSN and tabHasDriverID. Both arrays grow one slot at a time
    ''' with ReDim Preserve, so before the first entry they hold one unused slot.
    ''' </summary>
    Private tabHasRSNSize As Integer
    ''' <summary>
    ''' Parallel to tabHasRSN: the driver's ID inside that series, used both for the driver record
    ''' and for the portrait file name.
    ''' </summary>
    Private tabHasDriverID(0) As Integer

    ''' <summary>
    ''' Filled by loadTabs. Entry i shows series tabHasRSN(i).
    ''' </summary>
    Private tabpages(0) As TabPage
    Private nrOfTabpages As Integer

    ''' <summary>
    ''' One entry per season the driver appeared in, across all matching series. driverInfoSize
    ''' counts the used slots.
    ''' </summary>
    Private driverInfos(0) As driverEntry
    Private driverInfoSize As Integer

    ''' <summary>
    ''' Per-tab controls, indexed like tabHasRSN. championsTab(i) stays Nothing when the driver
    ''' holds no title in that series.
    ''' </summary>
    Private fnameTab(0) As Label
    Private gebTab(0) As Label
    Private flagTab(0) As PictureBox
    Private nationTab(0) As Label
    Private jahreTab(0) As Label
    Private siegeTab(0) As Label
    Private punkteTab(0) As Label
    Private PolesTab(0) As Label
    Private fRoundsTab(0) As Label
    Private championsTab(0) As Label

    ''' <summary>
    ''' Per-row controls of the history panel, indexed like driverInfos after sorting. labelClick
    ''' finds a row by comparing references in teamLabel.
    ''' </summary>
    Private JahrLabel(0) As Label
    Private punkteLabel(0) As Label
    Private posLabel(0) As Label
    Private teamLabel(0) As Label
    Private RSNLabel(0) As Label

    ''' <summary>
    ''' Loads all data for driver did of series r. It may run again on the same form, because every
    ''' list and child control is reset before anything is added.
    ''' </summary>
    Public Sub init(ByVal d As Database, ByVal did As Integer, ByVal r As Integer)
        Dim j As Integer
        Dim found As Boolean
        Dim saisonNr As Integer
        Dim aktProtDriver As DriverPoints

        datenbank = d
        aktFahrer = did
        rsn = r

        ' Opacity comes from the shared tool settings.
        Opacity = datenbank.getTools.getOpacity
        BringToFront()

        ' Counts go back to zero. Each array keeps one empty slot, which the first ReDim Preserve
        ' then fills.
        tabHasRSNSize = 0
        ReDim tabHasRSN(tabHasRSNSize)
        ReDim tabHasDriverID(tabHasRSNSize)

        nrOfTabpages = 0
        ReDim tabpages(nrOfTabpages)

        driverInfoSize = 0
        ReDim driverInfos(driverInfoSize)

        ' Without these clears, a repeated init would leave the old tabs and history rows in place
        ' beside the new ones. The old ones are never added again.
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()
        For Each c As Control In Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Panel1.Controls.Clear()

        ' The window title is the driver's name as stored in the opening series.
        Me.Text = datenbank.getRaceSerie(rsn).getDriver(did).getName

        'ueberpruefen in welchen rennserien der fahrer noch stand
        For j = 0 To datenbank.getNrOfRaceSeries - 1
            ' Other series are matched by name and birthday, because the driver's ID there is not
            ' known. The opening series uses aktFahrer directly.
            If j <> rsn Then
                checkRSN4Driver(j, datenbank.getRaceSerie(rsn).getDriver(aktFahrer).getName, datenbank.getRaceSerie(rsn).getDriver(aktFahrer).getBirthday)
            Else
                ' Same season scan as in checkRSN4Driver, but matched on ID alone.
                If datenbank.getRaceSerie(rsn).getNrOfSaisons > 0 Then
                    found = False
                    For saisonNr = 0 To datenbank.getRaceSerie(rsn).getNrOfSaisons - 1
                        If datenbank.getRaceSerie(rsn).getSaison(saisonNr).getNrOfDrivers > 0 Then
                            For x = 0 To datenbank.getRaceSerie(rsn).getSaison(saisonNr).getNrOfDrivers - 1
                                ' The index x of the driver in the season's active-driver list is
                                ' stored as the final position, so the list order is taken as the
                                ' standings order.
                                aktProtDriver = datenbank.getRaceSerie(rsn).getSaison(saisonNr).getActiveDrivers()(x)

                                If aktProtDriver.getDriverID = aktFahrer Then
                                    found = True

                                    ReDim Preserve driverInfos(driverInfoSize)
                                    driverInfos(driverInfoSize) = New driverEntry
                                    driverInfos(driverInfoSize).jahr = datenbank.getRaceSerie(rsn).getSaison(saisonNr).getYear
                                    driverInfos(driverInfoSize).Team = aktProtDriver.getTeamID
                                    driverInfos(driverInfoSize).rennSerie = rsn
                                    driverInfos(driverInfoSize).Punkte = aktProtDriver.getPoints
                                    ' Example: the third entry (x = 2) is recorded as position 3.
                                    ' Position 1 later shows the history row in the champion
                                    ' colour.
                                    driverInfos(driverInfoSize).Position = x + 1
                                    driverInfoSize += 1
                                End If
                            Next
                        End If
                    Next

                    ' A series gets a tab only when at least one season entry matched. A series
                    ' where the driver never started gets no tab.
                    If found Then
                        ReDim Preserve tabHasRSN(tabHasRSNSize)
                        ReDim Preserve tabHasDriverID(tabHasRSNSize)

                        tabHasRSN(tabHasRSNSize) = rsn
                        tabHasDriverID(tabHasRSNSize) = aktFahrer
                        tabHasRSNSize += 1
                    End If
                End If
            End If
        Next

        ' found is reused here to track whether a portrait has been loaded.
        found = False
        'pruefen ob es in der ausgewaehlten  Serie ein Bild gibt
        If IO.File.Exists(datenbank.getTools.pfad() & datenbank.getRaceSerie(rsn).getName() & "\images\fahrer\" & aktFahrer & ".jpg") Then
            ' First choice is the portrait in the opening series' folder, named by driver ID.
            PictureBox1.ImageLocation = datenbank.getTools.pfad() & datenbank.getRaceSerie(rsn).getName() & "\images\fahrer\" & aktFahrer & ".jpg"
            PictureBox1.Load()
            found = True
        End If

        ' Fallback is the first tab series, in series order, whose folder has a portrait under
        ' that series' driver ID. Once found is True, later series are skipped.
        For j = 0 To tabHasRSNSize - 1
            If found = False Then
                'Pruefen ob es in ein Bild in einer anderen Serie gibt
                If IO.File.Exists(datenbank.getTools.pfad() & datenbank.getRaceSerie(tabHasRSN(j)).getName() & "\images\fahrer\" & tabHasDriverID(j) & ".jpg") Then
                    PictureBox1.ImageLocation = datenbank.getTools.pfad() & datenbank.getRaceSerie(tabHasRSN(j)).getName() & "\images\fahrer\" & tabHasDriverID(j) & ".jpg"
                    PictureBox1.Load()
                    found = True
                End If
            End If
        Next j

        'keine bilder wurden gefunden
        If found = False Then
            ' Last resort is the generic driver image.
            PictureBox1.ImageLocation = datenbank.getTools.pfad() & "images\system\driver.jpg"
            PictureBox1.Load()
        End If

        ' Sorting must come first, because loadHistory places rows by array index at y = 20 * i.
        sortHistory()
        loadHistory()

        ' Tabs are added in tabHasRSN order, so a tab's index equals its array index.
        loadTabs()

        ' Selects the tab of the opening series. This can raise SelectedIndexChanged, which may
        ' replace the portrait with that series' image.
        For i = 0 To tabHasRSNSize - 1
            If rsn = tabHasRSN(i) Then
                TabControl1.SelectedIndex = i
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates one tab per entry of tabHasRSN, showing the driver's name, birthday, nation, seasons
    ''' and totals as stored in that series.
    ''' </summary>
    Private Sub loadTabs()
        Dim aktDriver As Driver
        Dim i As Integer
        Dim imgName As String
        Dim imgFlag As String
        Dim amount As Integer
        Dim j As Integer

        ' Arrays are sized to the tab count. With zero tabs, ReDim to -1 gives empty arrays and
        ' the loop body never runs.
        ReDim fnameTab(tabHasRSNSize - 1)
        ReDim gebTab(tabHasRSNSize - 1)
        ReDim flagTab(tabHasRSNSize - 1)
        ReDim nationTab(tabHasRSNSize - 1)
        ReDim jahreTab(tabHasRSNSize - 1)
        ReDim siegeTab(tabHasRSNSize - 1)
        ReDim punkteTab(tabHasRSNSize - 1)
        ReDim PolesTab(tabHasRSNSize - 1)
        ReDim fRoundsTab(tabHasRSNSize - 1)
        ReDim tabpages(tabHasRSNSize - 1)
        ReDim championsTab(tabHasRSNSize - 1)

        For i = 0 To tabHasRSNSize - 1
            ' The series-specific ID is used here, not aktFahrer, because IDs differ between
            ' series.
            aktDriver = datenbank.getRaceSerie(tabHasRSN(i)).getDriver(tabHasDriverID(i))

            tabpages(i) = New TabPage
            tabpages(i).Text = datenbank.getRaceSerie(tabHasRSN(i)).getName()
            TabControl1.Controls.Add(tabpages(i))

            fnameTab(i) = New Label
            With fnameTab(i)
                .SetBounds(3, 7, 157, 20)
                .Text = aktDriver.getName
                .ForeColor = Color.Blue
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(fnameTab(i))

            gebTab(i) = New Label
            With gebTab(i)
                .SetBounds(160, 7, 65, 20)
                .TextAlign = ContentAlignment.MiddleRight
                .Text = aktDriver.getBirthday
            End With
            tabpages(i).Controls.Add(gebTab(i))

            flagTab(i) = New PictureBox
            With flagTab(i)
                .SizeMode = PictureBoxSizeMode.StretchImage
                .SetBounds(7, 32, 20, 13)
                ' The flag file is images\<nation>.jpg, falling back to images\default.jpg. If
                ' neither exists, the box stays empty.
                imgFlag = aktDriver.getNation
                imgName = datenbank.getTools().pfad() & "images\" & imgFlag & ".jpg"

                If IO.File.Exists(imgName) Then
                    .ImageLocation = imgName
                    .Load()
                Else
                    imgName = datenbank.getTools().pfad() & "images\default.jpg"
                    If IO.File.Exists(imgName) Then
                        .ImageLocation = imgName
                        .Load()
                    End If
                End If
            End With
            tabpages(i).Controls.Add(flagTab(i))

            nationTab(i) = New Label
            With nationTab(i)
                .SetBounds(30, 32, 90, 20)
                .Text = aktDriver.getNation
            End With
            tabpages(i).Controls.Add(nationTab(i))

            jahreTab(i) = New Label
            With jahreTab(i)
                ' The season count for this tab is the number of history rows from this series.
                ' For example, three rows read "3 Jahre". Only exactly 1 uses the singular, so 0
                ' reads "0 Jahre".
                amount = 0
                For j = 0 To driverInfoSize - 1
                    If driverInfos(j).rennSerie = tabHasRSN(i) Then
                        amount += 1
                    End If
                Next
                .SetBounds(120, 32, 105, 20)
                .TextAlign = ContentAlignment.TopRight
                If amount = 1 Then
                    .Text = amount & " Jahr " & datenbank.getRaceSerie(tabHasRSN(i)).getName
                Else
                    .Text = amount & " Jahre " & datenbank.getRaceSerie(tabHasRSN(i)).getName
                End If
            End With
            tabpages(i).Controls.Add(jahreTab(i))

            siegeTab(i) = New Label
            With siegeTab(i)
                ' With a title, the stat rows move up (y 52/73 instead of 57/83) to leave room for
                ' the champion line at y 96.
                If aktDriver.getChampionTitel > 0 Then
                    .SetBounds(5, 52, 105, 20)
                Else
                    .SetBounds(5, 57, 105, 20)
                End If

                If aktDriver.getWins() = 1 Then
                    .Text = aktDriver.getWins & " Sieg"
                Else
                    .Text = aktDriver.getWins & " Siege"
                End If

                .TextAlign = ContentAlignment.TopCenter
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(siegeTab(i))

            punkteTab(i) = New Label
            With punkteTab(i)
                If aktDriver.getChampionTitel > 0 Then
                    .SetBounds(110, 52, 125, 20)
                Else
                    .SetBounds(110, 57, 125, 20)
                End If

                ' The singular is used only for exactly 1 point. Any other value, including 0,
                ' gets the plural.
                If aktDriver.getPoints = 1 Then
                    .Text = aktDriver.getPoints & " Punkt"
                Else
                    .Text = aktDriver.getPoints & " Punkte"
                End If

                .TextAlign = ContentAlignment.TopCenter
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(punkteTab(i))

            PolesTab(i) = New Label
            With PolesTab(i)
                If aktDriver.getChampionTitel > 0 Then
                    .SetBounds(5, 73, 105, 20)
                Else
                    .SetBounds(5, 83, 105, 20)
                End If

                If aktDriver.getPoles = 1 Then
                    .Text = aktDriver.getPoles & " Pole"
                Else
                    .Text = aktDriver.getPoles & " Poles"
                End If

                .TextAlign = ContentAlignment.TopCenter
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(PolesTab(i))

            fRoundsTab(i) = New Label
            With fRoundsTab(i)
                If aktDriver.getChampionTitel > 0 Then
                    .SetBounds(110, 73, 125, 20)
                Else
                    .SetBounds(110, 83, 125, 20)
                End If

                .Text = aktDriver.getFRounds & " Schn.Rund."
                .TextAlign = ContentAlignment.TopCenter
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(fRoundsTab(i))

            ' The champion label exists only when the title count is above 0. For example, 2
            ' titles read "2x <series name> Champion".
            If aktDriver.getChampionTitel > 0 Then
                championsTab(i) = New Label
                With championsTab(i)
                    .ForeColor = datenbank.getTools().champColor
                    .SetBounds(5, 96, 222, 15)
                    .TextAlign = ContentAlignment.TopCenter
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    .Text = aktDriver.getChampionTitel() & "x " & datenbank.getRaceSerie(tabHasRSN(i)).getName & " Champion"
                End With
                tabpages(i).Controls.Add(championsTab(i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one row of labels per history entry to Panel1: year, series, team, points and position.
    ''' With no entries it returns early, and the label arrays are not resized.
    ''' </summary>
    Private Sub loadHistory()
        Dim i As Integer
        Dim t As Integer

        If driverInfoSize = 0 Then Exit Sub

        ReDim JahrLabel(driverInfoSize - 1)
        ReDim punkteLabel(driverInfoSize - 1)
        ReDim posLabel(driverInfoSize - 1)
        ReDim teamLabel(driverInfoSize - 1)
        ReDim RSNLabel(driverInfoSize - 1)

        For i = 0 To driverInfoSize - 1
            JahrLabel(i) = New Label
            With JahrLabel(i)
                ' Rows are 20 pixels apart. Each column sits at a fixed x offset: 0, 42, 120, 220
                ' and 275.
                .SetBounds(0, 20 * i, 40, 20)
                .TextAlign = ContentAlignment.TopCenter
                .Text = driverInfos(i).jahr
                ' Championship seasons (position 1) are shown in the champion colour in every
                ' column except the team.
                If driverInfos(i).Position = 1 Then
                    .ForeColor = datenbank.getTools().champColor
                Else
                    .ForeColor = Color.Black
                End If
            End With
            Panel1.Controls.Add(JahrLabel(i))

            RSNLabel(i) = New Label
            With RSNLabel(i)
                .SetBounds(42, 20 * i, 75, 20)
                .Text = datenbank.getRaceSerie(driverInfos(i).rennSerie).getName
                If driverInfos(i).Position = 1 Then
                    .ForeColor = datenbank.getTools().champColor
                Else
                    .ForeColor = Color.Black
                End If
            End With
            Panel1.Controls.Add(RSNLabel(i))

            teamLabel(i) = New Label
            With teamLabel(i)
                .SetBounds(120, 20 * i, 100, 20)
                ' The team ID is resolved in the row's own series, because team IDs belong to one
                ' series.
                t = driverInfos(i).Team
                .Text = datenbank.getRaceSerie(driverInfos(i).rennSerie).getTeam(t).getName
                .ForeColor = Color.Red
                ' Team names are red and clickable. labelClick opens the matching team details.
                AddHandler .Click, AddressOf labelClick
            End With
            Panel1.Controls.Add(teamLabel(i))

            punkteLabel(i) = New Label
            With punkteLabel(i)
                .SetBounds(220, 20 * i, 40, 20)
                .TextAlign = ContentAlignment.TopCenter
                .Text = driverInfos(i).Punkte
                If driverInfos(i).Position = 1 Then
                    .ForeColor = datenbank.getTools().champColor
                Else
                    .ForeColor = Color.Black
                End If
            End With
            Panel1.Controls.Add(punkteLabel(i))

            posLabel(i) = New Label
            With posLabel(i)
                .SetBounds(275, 20 * i, 50, 20)
                .TextAlign = ContentAlignment.TopCenter
                .Text = driverInfos(i).Position & ". Platz"
                If driverInfos(i).Position = 1 Then
                    .ForeColor = datenbank.getTools().champColor
                Else
                    .ForeColor = Color.Black
                End If
            End With
            Panel1.Controls.Add(posLabel(i))
        Next
    End Sub

    ''' <summary>
    ''' Bubble sort by year, newest first, repeated until a pass makes no swap. Only strictly
    ''' smaller years are swapped, so rows with the same year keep their insertion order: series
    ''' order, then season order. Example: 2001, 2003, 2002 becomes 2003, 2001, 2002 and then 2003,
    ''' 2002, 2001 in the first pass, and the second pass ends the loop. With zero or one entries
    ''' the first pass ends it at once.
    ''' </summary>
    Private Sub sortHistory()
        Dim i As Integer
        Dim g As driverEntry
        Dim fertige As Boolean

        fertige = False

        While fertige = False
            fertige = True
            For i = 0 To driverInfoSize - 2
                If driverInfos(i).jahr < driverInfos(i + 1).jahr Then
                    g = driverInfos(i)
                    driverInfos(i) = driverInfos(i + 1)
                    driverInfos(i + 1) = g
                    fertige = False
                End If
            Next i
        End While
    End Sub

    ''' <summary>
    ''' Adds history rows from series serie for the driver found by name fName, but only for seasons
    ''' where that driver's stored birthday equals fgebDate. Registers a tab for the series if any
    ''' row was added.
    ''' </summary>
    Private Sub checkRSN4Driver(ByVal serie As Integer, ByVal fName As String, ByVal fgebDate As String)
        Dim found As Boolean
        Dim fNr As Integer
        Dim saisonNr As Integer
        Dim aktProtDriver As DriverPoints

        found = False

        ' The name lookup gives a single candidate ID. The birthday check below keeps out a
        ' different driver with the same name.
        fNr = datenbank.getRaceSerie(serie).getDriverID(fName)

        If datenbank.getRaceSerie(serie).getNrOfSaisons > 0 Then
            For saisonNr = 0 To datenbank.getRaceSerie(serie).getNrOfSaisons - 1
                If datenbank.getRaceSerie(serie).getSaison(saisonNr).getNrOfDrivers > 0 Then
                    For x = 0 To datenbank.getRaceSerie(serie).getSaison(saisonNr).getNrOfDrivers - 1
                        aktProtDriver = datenbank.getRaceSerie(serie).getSaison(saisonNr).getActiveDrivers()(x)

                        If aktProtDriver.getDriverID = fNr Then
                            ' The birthday is compared as text. String.Compare returns 0 only when
                            ' both strings are equal under the current culture.
                            If String.Compare(datenbank.getRaceSerie(serie).getDriver(aktProtDriver.getDriverID).getBirthday, fgebDate) = 0 Then
                                found = True
                                ReDim Preserve driverInfos(driverInfoSize)
                                driverInfos(driverInfoSize) = New driverEntry
                                driverInfos(driverInfoSize).jahr = datenbank.getRaceSerie(serie).getSaison(saisonNr).getYear
                                driverInfos(driverInfoSize).Team = aktProtDriver.getTeamID
                                driverInfos(driverInfoSize).rennSerie = serie
                                driverInfos(driverInfoSize).Punkte = aktProtDriver.getPoints
                                driverInfos(driverInfoSize).Position = x + 1
                                driverInfoSize += 1
                            End If
                        End If
                    Next
                End If
            Next
        End If

        If found Then
            ReDim Preserve tabHasRSN(tabHasRSNSize)
            ReDim Preserve tabHasDriverID(tabHasRSNSize)

            tabHasRSN(tabHasRSNSize) = serie
            ' Stores fNr, the driver's ID within this series, which can differ from aktFahrer.
            tabHasDriverID(tabHasRSNSize) = fNr
            tabHasRSNSize += 1
        End If

    End Sub

    ''' <summary>
    ''' Maps the clicked team label back to its history row by reference. It then fills and shows
    ''' the team window for that row's team and series; init runs before Show, so the window has its
    ''' data when it appears.
    ''' </summary>
    Private Sub labelClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim l As Label = CType(sender, Label)
        Dim i As Integer
        Dim teamID As Integer

        For i = 0 To driverInfoSize - 1
            If teamLabel(i) Is l Then
                teamID = driverInfos(i).Team
                Frame_Teamdetails.init(datenbank, teamID, driverInfos(i).rennSerie)
                Frame_Teamdetails.Show()
                Exit For
            End If
        Next
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim img As String
        Dim index As Integer

        ' The index is -1 when no tab is selected, which is why it is checked.
        index = TabControl1.SelectedIndex

        If index >= 0 Then
            ' The tab index maps into tabHasRSN because tabs were added in that order. If this
            ' series has no portrait, the current image stays.
            img = datenbank.getTools.pfad() & datenbank.getRaceSerie(tabHasRSN(index)).getName() & "\images\fahrer\" & tabHasDriverID(index) & ".jpg"
            If IO.File.Exists(img) Then
                PictureBox1.ImageLocation = img
                PictureBox1.Load()
            End If
        End If
    End Sub
End Class
