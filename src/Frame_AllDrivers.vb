''' <summary>
''' Shows one tab per race series in the database, listing that series' drivers twenty per page with
''' their stats and flags, and highlighting drivers of a current season. init clears the old tabs
''' and calls loadAllTabs. loadAllTabs fills each series' row of display with driver IDs and sums
''' per-nation totals into allNations; loadPanel then builds the label grid, and refreshPanel fills
''' it for the page in racePage. The name search and the nation filter rewrite display and
''' displayLength for the selected tab (aktRSN) and rebuild the grid, while the arrow buttons move
''' racePage and repaintPf sets the arrow images. Clicking a name opens driver details, and the
''' nation button passes the totals to another form.
''' </summary>
Public Class Frame_AllDrivers

    Private database As Database
    ''' <summary>
    ''' Fixes the first dimension of every two-dimensional array at 51 rows (0 to 50), because ReDim
    ''' Preserve can resize only the last dimension; series numbers must stay within that range.
    ''' </summary>
    Private maxTabs As Integer = 50
    ''' <summary>
    ''' This array and the other one-dimensional control arrays hold one entry per series and are
    ''' resized by loadAllTabs.
    ''' </summary>
    Private tabpages(0) As TabPage
    Private panel(0) As Panel

    Private laenderButton(0) As Button
    Private laenderListe(0) As ComboBox

    Private searchLabel(0) As Label
    Private searchBox(0) As TextBox
    Private searchButton(0) As Button
    Private searchClear(0) As Button

    Private topImage(0) As PictureBox
    ''' <summary>
    ''' Zero-based page per series; page p shows entries p*20 to p*20+19 of that series' display
    ''' row.
    ''' </summary>
    Private racePage(0) As Integer

    Private pfback(0) As Button
    Private pfvor(0) As Button

    'Pos,Name,Birthday,Nation,(SiegeJahr,Poles,Schn.Runde)
    Private display(maxTabs, 0) As Integer
    ''' <summary>
    ''' Number of valid entries in each series' display row; after a filter, any entries past this
    ''' count are left over from earlier and are ignored.
    ''' </summary>
    Private displayLength(0) As Integer
    ''' <summary>
    ''' One Nation per distinct driver nationality of a series, in order of first appearance,
    ''' holding the summed fastest laps, poles, wins, titles and points.
    ''' </summary>
    Private allNations(maxTabs, 0) As Nation
    ''' <summary>
    ''' Holds the index of the last nation added, which is one less than the count: a series with
    ''' three nations stores 2.
    ''' </summary>
    Private allNationsLength(0) As Integer
    ''' <summary>
    ''' Largest nation index seen in any series; allNations' last dimension grows to it.
    ''' </summary>
    Private mostNations As Integer = 0
    ''' <summary>
    ''' Series of the selected tab; the search and nation filters act on this series.
    ''' </summary>
    Private aktRSN As Integer = 0

    ''' <summary>
    ''' Grid labels per series: slot 0 is the header row, slots 1 to 20 are the data rows; fahne
    ''' instead uses 0 to 19.
    ''' </summary>
    Private Lpos(maxTabs, 0) As Label
    Private Lname(maxTabs, 0) As Label
    Private Lgeb(maxTabs, 0) As Label
    Private Lnation(maxTabs, 0) As Label
    Private Lbild(maxTabs, 0) As PictureBox
    Private Lschn(maxTabs, 0) As Label
    Private Lpoles(maxTabs, 0) As Label
    Private Lsiege(maxTabs, 0) As Label
    Private Lwm(maxTabs, 0) As Label
    Private Lpunkte(maxTabs, 0) As Label
    Private fahne(maxTabs, 0) As PictureBox


    Public Sub init(ByVal datab As Database, ByVal rsn As Integer)
        database = datab
        aktRSN = rsn
        ' Every call rebuilds all tabs from the database, so repeated init calls do not stack
        ' tabs.
        ' When the focus is on a tab page, Mono moves it to the TabControl as the page goes, which
        ' then reads a tab from its empty list; so the TabControl itself takes the focus first.
        If TabControl1.Contains(ActiveControl) Then TabControl1.Select()
        ' The old pages are never added again.
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()
        ' Opacity comes from the shared tools object, so it is applied again on every init.
        Me.Opacity = database.getTools().getOpacity()
        Me.BringToFront()
        loadAllTabs(rsn)
    End Sub

    ''' <summary>
    ''' Builds the tabs and opens the one of series startRSN. Adding the first tab selects it, and
    ''' the tab change handler then sets aktRSN to 0, so the series is passed on here.
    ''' </summary>
    Private Sub loadAllTabs(ByVal startRSN As Integer)

        ' Every array is resized to the series count, so all old references are dropped and
        ' loadAllTabs creates every control anew.
        ReDim tabpages(database.getNrOfRaceSeries() - 1)
        ReDim panel(database.getNrOfRaceSeries() - 1)
        ReDim laenderButton(database.getNrOfRaceSeries() - 1)
        ReDim laenderListe(database.getNrOfRaceSeries() - 1)
        ReDim searchLabel(database.getNrOfRaceSeries() - 1)
        ReDim searchBox(database.getNrOfRaceSeries() - 1)
        ReDim searchButton(database.getNrOfRaceSeries() - 1)
        ReDim searchClear(database.getNrOfRaceSeries() - 1)
        ReDim topImage(database.getNrOfRaceSeries() - 1)
        ReDim pfback(database.getNrOfRaceSeries() - 1)
        ReDim pfvor(database.getNrOfRaceSeries() - 1)
        ReDim racePage(database.getNrOfRaceSeries() - 1)
        ReDim displayLength(database.getNrOfRaceSeries() - 1)
        ReDim allNationsLength(database.getNrOfRaceSeries - 1)

        ' Largest driver count seen so far; display grows only when a series exceeds it, and ReDim
        ' Preserve keeps the rows already filled. Because the bound equals the count, one spare
        ' slot remains.
        Dim maxDriver As Integer = 0
        For rsn As Integer = 0 To database.getNrOfRaceSeries() - 1

            tabpages(rsn) = New TabPage
            tabpages(rsn).Text = database.getRaceSerie(rsn).getName

            TabControl1.Controls.Add(tabpages(rsn))

            ' Each rebuilt tab starts on its first page.
            racePage(rsn) = 0

            panel(rsn) = New Panel
            panel(rsn).SetBounds(4, 115, 679, 420)
            tabpages(rsn).Controls.Add(panel(rsn))

            ' The arrow buttons get no text; repaintPf gives them images, and it runs only for
            ' series that have drivers.
            pfback(rsn) = New Button
            pfback(rsn).SetBounds(164, 21, 75, 23)
            AddHandler pfback(rsn).Click, AddressOf buttonClick
            tabpages(rsn).Controls.Add(pfback(rsn))

            pfvor(rsn) = New Button
            pfvor(rsn).SetBounds(415, 21, 75, 23)
            AddHandler pfvor(rsn).Click, AddressOf buttonClick
            tabpages(rsn).Controls.Add(pfvor(rsn))

            'buttons 
            laenderButton(rsn) = New Button
            laenderButton(rsn).SetBounds(121, 52, 118, 23)
            laenderButton(rsn).Text = "Länderwertung"
            AddHandler laenderButton(rsn).Click, AddressOf buttonClick
            tabpages(rsn).Controls.Add(laenderButton(rsn))

            laenderListe(rsn) = New ComboBox
            laenderListe(rsn).SetBounds(84, 78, 155, 21)
            laenderListe(rsn).DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler laenderListe(rsn).SelectedIndexChanged, AddressOf indexChanged
            tabpages(rsn).Controls.Add(laenderListe(rsn))

            searchLabel(rsn) = New Label
            searchLabel(rsn).SetBounds(412, 63, 85, 15)
            searchLabel(rsn).Text = "Fahrer suchen:"
            tabpages(rsn).Controls.Add(searchLabel(rsn))

            searchBox(rsn) = New TextBox
            searchBox(rsn).SetBounds(413, 78, 132, 20)
            tabpages(rsn).Controls.Add(searchBox(rsn))

            searchButton(rsn) = New Button
            searchButton(rsn).SetBounds(551, 76, 66, 23)
            searchButton(rsn).Text = "Suchen"
            AddHandler searchButton(rsn).Click, AddressOf buttonClick
            tabpages(rsn).Controls.Add(searchButton(rsn))

            searchClear(rsn) = New Button
            searchClear(rsn).SetBounds(499, 56, 45, 20)
            searchClear(rsn).Text = "Clear"
            AddHandler searchClear(rsn).Click, AddressOf buttonClick
            tabpages(rsn).Controls.Add(searchClear(rsn))

            topImage(rsn) = New PictureBox
            topImage(rsn).SetBounds(248, 9, 156, 92)
            ' The header image is read from a path under the tools' base folder; Load reads it at
            ' once instead of in the background.
            topImage(rsn).ImageLocation = database.getTools().pfad() & "images\system\allDrivers.jpg"
            topImage(rsn).Load()
            tabpages(rsn).Controls.Add(topImage(rsn))


            ' A series without drivers keeps the controls above but gets no grid, no combo entries
            ' and no arrow images.
            If database.getRaceSerie(rsn).getNrOfDrivers() > 0 Then

                displayLength(rsn) = database.getRaceSerie(rsn).getNrOfDrivers()
                If displayLength(rsn) > maxDriver Then
                    maxDriver = displayLength(rsn)
                    ReDim Preserve display(maxTabs, maxDriver)
                End If

                ' Distinct nationalities in first-seen order, kept parallel to allNations(rsn, ·);
                ' it starts with one empty slot, which the first nation fills.
                Dim nation(0) As String
                Dim nationLaenge As Integer = 0

                For i = 0 To database.getRaceSerie(rsn).getNrOfDrivers() - 1
                    ' display starts out as every driver of the series, in series order.
                    display(rsn, i) = database.getRaceSerie(rsn).getDriverAt(i).getID()
                    Dim fahrerNation As String = database.getRaceSerie(rsn).getDriverAt(i).getNation()
                    'nationen
                    If Not containsList(nation, fahrerNation) Then

                        ' Grows nation to nationLaenge + 1 slots; for the first nation it keeps
                        ' the single existing slot.
                        ReDim Preserve nation(nationLaenge)


                        ' For example, with nations A, B, A: A takes index 0 (mostNations stays
                        ' 0), B takes index 1 and grows allNations to bound 1, and the second A is
                        ' summed into index 0.
                        If mostNations <= nationLaenge Then
                            mostNations = nationLaenge
                            ReDim Preserve allNations(maxTabs, mostNations)
                        End If

                        allNationsLength(rsn) = nationLaenge
                        nation(nationLaenge) = fahrerNation
                        allNations(rsn, nationLaenge) = New Nation
                        allNations(rsn, nationLaenge).setNation(fahrerNation)
                        ' The first driver of a nation seeds that Nation's totals.
                        allNations(rsn, nationLaenge).addEntry(database.getRaceSerie(rsn).getDriverAt(i).getFRounds, database.getRaceSerie(rsn).getDriverAt(i).getPoles, database.getRaceSerie(rsn).getDriverAt(i).getWins, database.getRaceSerie(rsn).getDriverAt(i).getChampionTitel, database.getRaceSerie(rsn).getDriverAt(i).getPoints)
                        nationLaenge += 1
                    Else
                        Dim pos As Integer = -1
                        ' Finds the existing Nation by exact name; if no name matches, pos stays
                        ' -1 and the driver's stats are not added.
                        For y As Integer = 0 To nationLaenge - 1
                            If String.Compare(allNations(rsn, y).getName(), fahrerNation) = 0 Then
                                pos = y
                            End If
                        Next
                        If pos <> -1 Then
                            allNations(rsn, pos).addEntry(database.getRaceSerie(rsn).getDriverAt(i).getFRounds, database.getRaceSerie(rsn).getDriverAt(i).getPoles, database.getRaceSerie(rsn).getDriverAt(i).getWins, database.getRaceSerie(rsn).getDriverAt(i).getChampionTitel, database.getRaceSerie(rsn).getDriverAt(i).getPoints)
                        End If

                    End If
                Next

                ' The blank first entry stands for every nation: choosing it makes
                ' searchNation("") list all drivers.
                laenderListe(rsn).Items.Add("")
                For i = 0 To nation.Length - 1
                    laenderListe(rsn).Items.Add(nation(i))
                Next

                ' loadPanel runs before repaintPf because repaintPf reads racePage and
                ' displayLength, which are both set above.
                loadPanel(rsn)
                repaintPf(rsn)
            End If
        Next
        TabControl1.SelectedIndex = startRSN
    End Sub

    Private Sub loadPanel(ByVal rsn As Integer)


        ' The old grid is disposed before it is rebuilt; searchDriver and searchNation also call
        ' loadPanel, so each filter replaces these controls.
        For Each c As Control In panel(rsn).Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        panel(rsn).Controls.Clear()
        ' ReDim Preserve keeps the labels of the other series; 21 slots per series give one header
        ' row and 20 data rows.
        ReDim Preserve Lpos(maxTabs, 20)
        ReDim Preserve Lname(maxTabs, 20)
        ReDim Preserve Lgeb(maxTabs, 20)
        ReDim Preserve Lnation(maxTabs, 20)
        ReDim Preserve Lbild(maxTabs, 20)
        ReDim Preserve Lschn(maxTabs, 20)
        ReDim Preserve Lpoles(maxTabs, 20)
        ReDim Preserve Lsiege(maxTabs, 20)
        ReDim Preserve Lwm(maxTabs, 20)
        ReDim Preserve Lpunkte(maxTabs, 20)
        ReDim Preserve fahne(maxTabs, 20)


        ' Header row in bold. Its x positions match the data columns below, except Schn.Rund.,
        ' which is wider than its column.
        Lpos(rsn, 0) = New Label
        With Lpos(rsn, 0)
            .SetBounds(12, 5, 30, 13)
            .Text = "Pos"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lpos(rsn, 0))

        Lname(rsn, 0) = New Label
        With Lname(rsn, 0)
            .SetBounds(43, 5, 40, 13)
            .Text = "Name"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lname(rsn, 0))

        Lgeb(rsn, 0) = New Label
        With Lgeb(rsn, 0)
            .SetBounds(184, 5, 70, 13)
            .Text = "Geb-Datum"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lgeb(rsn, 0))

        Lnation(rsn, 0) = New Label
        With Lnation(rsn, 0)
            .SetBounds(261, 5, 74, 13)
            .Text = "Nationalität"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lnation(rsn, 0))

        Lwm(rsn, 0) = New Label
        With Lwm(rsn, 0)
            .SetBounds(386, 5, 31, 13)
            .Text = "WM"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lwm(rsn, 0))

        Lsiege(rsn, 0) = New Label
        With Lsiege(rsn, 0)
            .SetBounds(426, 5, 41, 13)
            .Text = "Siege"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lsiege(rsn, 0))

        Lpoles(rsn, 0) = New Label
        With Lpoles(rsn, 0)
            .SetBounds(477, 5, 40, 13)
            .Text = "Poles"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lpoles(rsn, 0))


        Lschn(rsn, 0) = New Label
        With Lschn(rsn, 0)
            .SetBounds(527, 5, 80, 13)
            .Text = "Schn.Rund."
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lschn(rsn, 0))

        Lpunkte(rsn, 0) = New Label
        With Lpunkte(rsn, 0)
            .SetBounds(608, 5, 47, 13)
            .Text = "Punkte"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lpunkte(rsn, 0))


        ' Rows z = 1 to 20 are placed at y = 5 + 20*z: row 1 at 25 and row 20 at 405, inside the
        ' 420-pixel panel.
        For i As Integer = 0 To 19
            Dim z As Integer = i + 1
            Lpos(rsn, z) = New Label
            With Lpos(rsn, z)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(12, 5 + (20 * z), 30, 13)

            End With
            panel(rsn).Controls.Add(Lpos(rsn, z))

            Lname(rsn, z) = New Label
            With Lname(rsn, z)
                .SetBounds(43, 5 + (20 * z), 130, 13)
                .ForeColor = Color.Blue
                ' Name labels are blue and clickable; listClick finds the series and row by
                ' comparing label references.
                AddHandler Lname(rsn, z).Click, AddressOf listClick

            End With
            panel(rsn).Controls.Add(Lname(rsn, z))

            Lgeb(rsn, z) = New Label
            With Lgeb(rsn, z)
                .SetBounds(184, 5 + (20 * z), 70, 13)
            End With
            panel(rsn).Controls.Add(Lgeb(rsn, z))

            ' Flags are indexed by i (0 to 19), not z, and refreshPanel reads them the same way.
            fahne(rsn, i) = New PictureBox
            With fahne(rsn, i)
                .SetBounds(261, 5 + (20 * z), 20, 13)
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
            panel(rsn).Controls.Add(fahne(rsn, i))

            Lnation(rsn, z) = New Label
            With Lnation(rsn, z)
                .SetBounds(285, 5 + (20 * z), 100, 13)
            End With
            panel(rsn).Controls.Add(Lnation(rsn, z))

            Lwm(rsn, z) = New Label
            With Lwm(rsn, z)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(386, 5 + (20 * z), 31, 13)
            End With
            panel(rsn).Controls.Add(Lwm(rsn, z))


            Lsiege(rsn, z) = New Label
            With Lsiege(rsn, z)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(426, 5 + (20 * z), 41, 13)
            End With
            panel(rsn).Controls.Add(Lsiege(rsn, z))


            Lpoles(rsn, z) = New Label
            With Lpoles(rsn, z)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(477, 5 + (20 * z), 40, 13)
            End With
            panel(rsn).Controls.Add(Lpoles(rsn, z))


            Lschn(rsn, z) = New Label
            With Lschn(rsn, z)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(542, 5 + (20 * z), 40, 13)
            End With
            panel(rsn).Controls.Add(Lschn(rsn, z))

            Lpunkte(rsn, z) = New Label
            With Lpunkte(rsn, z)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(607, 5 + (20 * z), 47, 13)
            End With
            panel(rsn).Controls.Add(Lpunkte(rsn, z))

        Next
        ' The new grid is filled at once for the current page.
        refreshPanel(rsn)
    End Sub

    Private Sub refreshPanel(ByVal rsn As Integer)

        ' Holds the driver IDs of the latest season when that season is current; the single -1
        ' gives containsIntList something to scan when there is none.
        Dim currentDriver() As Integer = {-1}

        Dim year As Integer = DateTime.Now.Year

        If database.getRaceSerie(rsn).getNrOfSaisons() > 0 Then
            ' Only the last season counts, and only if its year is this year or later; its active
            ' drivers are highlighted in activeColor.
            If database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons() - 1).getYear >= year Then
                ReDim currentDriver(database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons() - 1).getNrOfDrivers() - 1)
                For i As Integer = 0 To database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons() - 1).getNrOfDrivers() - 1
                    currentDriver(i) = database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons() - 1).getActiveDrivers()(i).getDriverID()
                Next
            End If
        End If

        For i As Integer = 0 To 19
            Dim z As Integer = i + 1
            ' Row i shows display entry racePage*20 + i. With 45 drivers on page 2, rows 0 to 4
            ' show entries 40 to 44 and rows 5 to 19 are cleared.
            If (racePage(rsn) * 20) + i < displayLength(rsn) Then
                ' Name labels are not recoloured here and stay blue.
                If containsIntList(currentDriver, display(rsn, i + (20 * racePage(rsn)))) Then
                    Lpos(rsn, z).ForeColor = database.getTools().activeColor
                    Lpoles(rsn, z).ForeColor = database.getTools().activeColor
                    Lgeb(rsn, z).ForeColor = database.getTools().activeColor
                    Lnation(rsn, z).ForeColor = database.getTools().activeColor
                    Lschn(rsn, z).ForeColor = database.getTools().activeColor
                    Lsiege(rsn, z).ForeColor = database.getTools().activeColor
                    Lwm(rsn, z).ForeColor = database.getTools().activeColor
                    Lpunkte(rsn, z).ForeColor = database.getTools().activeColor
                Else
                    Lpos(rsn, z).ForeColor = Color.Black
                    Lpoles(rsn, z).ForeColor = Color.Black
                    Lgeb(rsn, z).ForeColor = Color.Black
                    Lnation(rsn, z).ForeColor = Color.Black
                    Lschn(rsn, z).ForeColor = Color.Black
                    Lsiege(rsn, z).ForeColor = Color.Black
                    Lwm(rsn, z).ForeColor = Color.Black
                    Lpunkte(rsn, z).ForeColor = Color.Black
                End If
                Dim nation As String = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getNation()
                ' The flag file is named after the nationality text under images; if it is
                ' missing, default.jpg is used.
                Dim fahnenpfad As String = database.getTools().pfad() + "images\" + nation + ".jpg"

                fahne(rsn, i).Visible = True
                ' If neither file exists, the flag stays visible and keeps whatever image it had
                ' before.
                If System.IO.File.Exists(fahnenpfad) Then
                    fahne(rsn, i).ImageLocation = fahnenpfad
                    fahne(rsn, i).Load()
                Else
                    fahnenpfad = database.getTools().pfad() + "images\" + "default.jpg"
                    If System.IO.File.Exists(fahnenpfad) Then
                        fahne(rsn, i).ImageLocation = fahnenpfad
                        fahne(rsn, i).Load()
                    End If
                End If

                ' The position is the rank within the filtered list, not within the series: page
                ' 1, row z = 3 shows "23)".
                Lpos(rsn, z).Text = z + (20 * racePage(rsn)) & ")"
                Lname(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getName()
                Lgeb(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getBirthday()
                Lnation(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getNation()
                Lschn(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getFRounds
                Lpoles(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getPoles
                Lsiege(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getWins
                Lwm(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getChampionTitel
                Lpunkte(rsn, z).Text = database.getRaceSerie(rsn).getDriver(display(rsn, i + (20 * racePage(rsn)))).getPoints()
            Else
                ' Rows past the end of the list are blanked and their flags hidden, so a short
                ' last page shows no stale rows.
                fahne(rsn, i).Visible = False
                Lpos(rsn, z).Text = ""
                Lname(rsn, z).Text = ""
                Lgeb(rsn, z).Text = ""
                Lnation(rsn, z).Text = ""
                Lschn(rsn, z).Text = ""
                Lpoles(rsn, z).Text = ""
                Lsiege(rsn, z).Text = ""
                Lwm(rsn, z).Text = ""
                Lpunkte(rsn, z).Text = ""
            End If

        Next

    End Sub

    ''' <summary>
    ''' Scans the whole list without stopping early and returns True if any element equals id.
    ''' </summary>
    Private Function containsIntList(ByVal liste() As Integer, ByVal id As Integer) As Boolean

        Dim res As Boolean = False

        For i As Integer = 0 To liste.Length - 1
            If liste(i) = id Then
                res = True
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' String.Compare here is case-sensitive, so "Italy" and "italy" count as two nations; empty
    ''' slots never match a non-null word.
    ''' </summary>
    Private Function containsList(ByVal liste() As String, ByVal word As String) As Boolean
        Dim res As Boolean = False

        For i As Integer = 0 To liste.Length - 1
            If String.Compare(liste(i), word) = 0 Then
                res = True
            End If
        Next

        Return res
    End Function

    Private Sub Frame_AllDrivers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Every series' buttons share this handler; the series is found by comparing the sender's
    ''' reference, and only series with at least one season react.
    ''' </summary>
    Private Sub buttonClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s As Button = CType(sender, Button)


        For rsn As Integer = 0 To database.getNrOfRaceSeries() - 1
            If database.getRaceSerie(rsn).getNrOfSaisons() <> 0 Then
                If pfback(rsn) Is s Then
                    ' Going back from page 0 gives -1, which is reset to 0 without a refresh.
                    racePage(rsn) -= 1
                    If racePage(rsn) >= 0 Then
                        refreshPanel(rsn)
                    Else
                        racePage(rsn) = 0
                    End If

                    repaintPf(rsn)
                End If

                If pfvor(rsn) Is s Then
                    ' Going forward is undone when the new page would start past the list: with 45
                    ' drivers, page 2 starts at 40 and is shown, but page 3 would start at 60, so
                    ' racePage goes back to 2.
                    racePage(rsn) += 1
                    If (racePage(rsn) * 20) < displayLength(rsn) Then
                        refreshPanel(rsn)
                    Else
                        racePage(rsn) -= 1
                    End If
                    repaintPf(rsn)
                End If

                If searchButton(rsn) Is s Then
                    ' searchDriver works on aktRSN, which TabPage_Changed keeps equal to the
                    ' selected tab whose button was clicked.
                    searchDriver(searchBox(rsn).Text())
                End If

                If searchClear(rsn) Is s Then
                    ' Moving the combo box back to index 0 raises SelectedIndexChanged, which
                    ' calls searchNation with an empty string. The event fires only if another
                    ' nation was selected, so searchNation restores the full list here as well.
                    laenderListe(rsn).SelectedIndex = 0
                    searchBox(rsn).Text = ""
                    searchNation("")
                End If

                If laenderButton(rsn) Is s Then
                    ' The form is shown first and then given the nation totals of every series,
                    ' with rsn choosing which ones to display.
                    Frame_Laenderwertung.Show()
                    Frame_Laenderwertung.init(database, allNations, allNationsLength, rsn)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Keeps drivers whose name contains the text, ignoring case; an empty text matches every
    ''' driver. The series' display row is overwritten from index 0 in series order.
    ''' </summary>
    Private Sub searchDriver(ByVal searchtext As String)
        displayLength(aktRSN) = 0
        For i As Integer = 0 To database.getRaceSerie(aktRSN).getNrOfDrivers() - 1
            If database.getRaceSerie(aktRSN).getDriverAt(i).getName.ToLower.Contains(searchtext.ToLower) Then
                display(aktRSN, displayLength(aktRSN)) = database.getRaceSerie(aktRSN).getDriverAt(i).getID
                displayLength(aktRSN) += 1
            End If
        Next
        ' The page resets because the old page could lie past the shorter list; loadPanel then
        ' rebuilds the grid and repaintPf updates the arrows.
        racePage(aktRSN) = 0
        loadPanel(aktRSN)
        repaintPf(aktRSN)
    End Sub

    ''' <summary>
    ''' Keeps drivers whose nation matches exactly and with the same case, or all drivers when the
    ''' text is empty; the search box is cleared so it does not suggest that a name filter is still
    ''' active.
    ''' </summary>
    Private Sub searchNation(ByVal searchtext As String)
        displayLength(aktRSN) = 0
        searchBox(aktRSN).Text = ""
        For i As Integer = 0 To database.getRaceSerie(aktRSN).getNrOfDrivers() - 1
            If String.Compare(database.getRaceSerie(aktRSN).getDriverAt(i).getNation, searchtext) = 0 Or searchtext = "" Then
                display(aktRSN, displayLength(aktRSN)) = database.getRaceSerie(aktRSN).getDriverAt(i).getID
                displayLength(aktRSN) += 1
            End If
        Next
        racePage(aktRSN) = 0
        loadPanel(aktRSN)
        repaintPf(aktRSN)
    End Sub

    Private Sub listClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lab As Label = CType(sender, Label)

        For rsn As Integer = 0 To database.getNrOfRaceSeries() - 1
            ' Data rows are 1 to 20; row i maps to display entry i - 1 + 20*racePage.
            For i As Integer = 1 To 20
                ' Rows past displayLength are empty and open nothing.
                If Lname(rsn, i) Is lab And (racePage(rsn) * 20) + i - 1 < displayLength(rsn) Then
                    Frame_Fahrerdetails.Show()
                    ' The driver ID is taken from display at the row's place, so drivers of the
                    ' same name are told apart.
                    Dim driverID As Integer = display(rsn, i - 1 + (20 * racePage(rsn)))
                    Frame_Fahrerdetails.init(database, driverID, rsn)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The selected entry is passed on as a string, and entry 0 ("") restores the full list; only
    ''' series with at least one season react.
    ''' </summary>
    Private Sub indexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim combobox As ComboBox = CType(sender, ComboBox)
        For rsn As Integer = 0 To database.getNrOfRaceSeries() - 1
            If database.getRaceSerie(rsn).getNrOfSaisons <> 0 Then
                If laenderListe(rsn) Is combobox Then
                    searchNation(laenderListe(rsn).SelectedItem)
                End If
            End If
        Next
    End Sub

    Private Sub TabPage_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' SelectedIndex is -1 when no tab is selected, for example while the tabs are being
        ' cleared; the check keeps aktRSN unchanged then.
        If TabControl1.SelectedIndex >= 0 Then
            aktRSN = TabControl1.SelectedIndex
        End If
    End Sub

    Private Sub repaintPf(ByVal rsn As Integer)
        Dim pfad As String = database.getTools().pfad() & "images\system\"
        ' The arrow images are loaded anew on each call; the old ones are used nowhere else.
        If pfback(rsn).Image IsNot Nothing Then pfback(rsn).Image.Dispose()
        If pfvor(rsn).Image IsNot Nothing Then pfvor(rsn).Image.Dispose()

        ' The back arrow uses its greyed image on the first page.
        If racePage(rsn) = 0 Then
            pfback(rsn).Image = System.Drawing.Image.FromFile(pfad & "pflinks2.gif")
        Else
            pfback(rsn).Image = System.Drawing.Image.FromFile(pfad & "pflinks.gif")
        End If

        ' The forward arrow is greyed when the current page reaches the end, e.g. 45 drivers on
        ' page 2: 60 > 45, or 40 drivers on page 1: 40 = 40.
        If (racePage(rsn) * 20) + 20 >= displayLength(rsn) Then
            pfvor(rsn).Image = System.Drawing.Image.FromFile(pfad & "pfrechts2.gif")
        Else
            pfvor(rsn).Image = System.Drawing.Image.FromFile(pfad & "pfrechts.gif")
        End If

    End Sub

End Class
