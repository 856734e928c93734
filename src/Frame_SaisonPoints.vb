''' <summary>
''' Shows the driver and team standings of one season per race series, each series on its own tab,
''' with buttons to step between seasons. init clears any earlier tabs and calls loadFrame, which
''' sizes the per-series arrays to the number of series, builds each tab's controls and draws the
''' newest season of each series through show_Saison. show_Saison swaps a tab's panels for fresh
''' rows of labels kept in two-dimensional arrays indexed by series and row. backvorklick moves a
''' tab's season index within its bounds and redraws it, while liste_Click finds which row label was
''' clicked and opens the matching driver or team detail form. All state sits in parallel arrays
''' indexed by series number, which only loadFrame sizes, so init has to run before the handlers can
''' fire.
''' </summary>
Public Class Frame_SaisonPoints
    Dim database As Database
    ''' <summary>
    ''' Holds one page per race series; its index equals the series index, because loadFrame resets
    ''' nrOfTabpages to 0 and raises it once per series.
    ''' </summary>
    Dim Tabpages(0) As TabPage                               ' 1. - letzter Tabpage
    Dim nrOfTabpages As Integer = 0                          ' anzahl an Tabpages
    Dim maxTabs As Integer = 50                              ' max. Anzahl an Tabpages

    ''' <summary>
    ''' Per series, the last valid row index of the shown season's driver list (count minus one, so
    ''' -1 when a season has no active drivers); the team counterpart below works the same way.
    ''' </summary>
    Dim f_listenlaenge(0) As Integer                         ' Fahrerliste
    Dim t_listenlaenge(0) As Integer                         ' Teamliste
    ''' <summary>
    ''' The first dimension is the series index and is fixed at 0..maxTabs, so a series index above
    ''' maxTabs would not fit. The second dimension is the row and is resized in show_Saison.
    ''' </summary>
    Dim fahrer_liste(maxTabs, 0) As Label
    Dim team_liste(maxTabs, 0) As Label
    Dim flaggen_liste(maxTabs, 0) As PictureBox
    Dim nr_liste(maxTabs, 0) As Label
    Dim punkte_liste(maxTabs, 0) As Label

    ''' <summary>
    ''' Index of the season currently shown per series. It starts at the newest season and is kept
    ''' between 0 and maxSaisons by backvorklick.
    ''' </summary>
    Dim aktSaison(0) As Integer
    Dim maxSaisons(0) As Integer

    Dim team2_liste(maxTabs, 0) As Label                                  ' Teamliste
    Dim nr2_liste(maxTabs, 0) As Label
    Dim punkte2_liste(maxTabs, 0) As Label
    Dim img1(0) As PictureBox
    Dim img2(0) As PictureBox
    Dim pane_fahrer(0) As Panel
    Dim pane_team(0) As Panel
    Dim group_fahrer(0) As GroupBox
    Dim group_team(0) As GroupBox
    Dim label_Saison(0) As Label
    Dim button_vor(0) As Button
    Dim button_zurueck(0) As Button
    Dim button_10vor(0) As Button
    Dim button_10zurueck(0) As Button
    Dim text_saison(0) As TextBox
    ''' <summary>
    ''' Series whose tab is selected after loadFrame has built all pages.
    ''' </summary>
    Dim aktRennSerie As Integer = 0

    Public Sub init(ByVal dataB As Database, ByVal aktRS As Integer)
        database = dataB
        Me.Opacity = database.getTools().getOpacity()
        Me.BringToFront()
        ' Clears and disposes the tabs of an earlier init so that calling it again rebuilds the
        ' pages instead of adding duplicates. When the focus is on a tab page, Mono moves it to the
        ' TabControl as the page goes, which then reads a tab from its empty list; the TabControl
        ' takes the focus first.
        If TabControl1.Contains(Me.ActiveControl) Then TabControl1.Select()
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()
        ' Must be set before loadFrame, which compares it with each series index to pick the
        ' selected tab.
        aktRennSerie = aktRS                                 ' Tabpage, welche geöffnet wird
        loadFrame()
    End Sub

    Private Sub Frame_SaisonPoints_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Platzhalter - Methode existiert in der init-Methode -> viele Aufrufe von init -> Swap -> Absturz
    End Sub

    ''' <summary>
    ''' Runs only from init, after the TabControl has been emptied. It builds every page from
    ''' scratch from the database's current series and seasons.
    ''' </summary>
    Private Sub loadFrame()
        ' ReDim Preserve keeps the values of a previous init when the series count is unchanged,
        ' but every entry is rebuilt below anyway.
        ReDim Preserve f_listenlaenge(database.getNrOfRaceSeries() - 1)
        ReDim Preserve t_listenlaenge(database.getNrOfRaceSeries() - 1)
        ReDim Preserve aktSaison(database.getNrOfRaceSeries() - 1)
        ReDim Preserve maxSaisons(database.getNrOfRaceSeries() - 1)

        ReDim Preserve pane_fahrer(database.getNrOfRaceSeries() - 1)
        ReDim Preserve pane_team(database.getNrOfRaceSeries() - 1)

        ReDim Preserve Tabpages(database.getNrOfRaceSeries() - 1)
        ReDim Preserve label_Saison(database.getNrOfRaceSeries() - 1)
        ReDim Preserve group_fahrer(database.getNrOfRaceSeries() - 1)
        ReDim Preserve group_team(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_vor(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_zurueck(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_10vor(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_10zurueck(database.getNrOfRaceSeries() - 1)
        ReDim Preserve text_saison(database.getNrOfRaceSeries() - 1)
        ReDim Preserve img1(database.getNrOfRaceSeries() - 1)
        ReDim Preserve img2(database.getNrOfRaceSeries() - 1)

        ' Reset so the page counter matches the loop index again; biggest_f, biggest_t and both
        ' click handlers loop over 0..nrOfTabpages-1.
        nrOfTabpages = 0
        ' Tabpages für aktuelle Serien

        For i As Integer = 0 To database.getNrOfRaceSeries() - 1
            Dim page As New TabPage
            Tabpages(nrOfTabpages) = page
            TabControl1.TabPages.Add(Tabpages(nrOfTabpages))

            ' The newest season is the last index. With 12 seasons, both aktSaison and maxSaisons
            ' become 11. A series with no seasons gets -1 here, and the later getNrOfSaisons
            ' checks keep that value from being used as an index.
            aktSaison(i) = database.getRaceSerie(i).getNrOfSaisons() - 1
            maxSaisons(i) = aktSaison(i)
            Tabpages(i).Text = database.getRaceSerie(i).getName()
            label_Saison(i) = New Label
            group_fahrer(i) = New GroupBox
            group_team(i) = New GroupBox
            button_vor(i) = New Button
            button_zurueck(i) = New Button
            button_10vor(i) = New Button
            button_10zurueck(i) = New Button
            text_saison(i) = New TextBox
            img1(i) = New PictureBox
            img2(i) = New PictureBox

            Tabpages(i).Controls.Add(label_Saison(i))
            Tabpages(i).Controls.Add(group_fahrer(i))
            Tabpages(i).Controls.Add(group_team(i))
            Tabpages(i).Controls.Add(button_vor(i))
            Tabpages(i).Controls.Add(button_zurueck(i))
            Tabpages(i).Controls.Add(button_10vor(i))
            Tabpages(i).Controls.Add(button_10zurueck(i))
            Tabpages(i).Controls.Add(text_saison(i))
            Tabpages(i).Controls.Add(img1(i))
            Tabpages(i).Controls.Add(img2(i))


            With img1(i)
                .SetBounds(390, 15, 64, 83)
                .SizeMode = PictureBoxSizeMode.StretchImage
                .ImageLocation = database.getTools().pfad() + "images\system\champion.jpg"
                .Load()
            End With

            With img2(i)
                .SetBounds(415, 350, 135, 89)
                .SizeMode = PictureBoxSizeMode.StretchImage
                .ImageLocation = database.getTools().pfad() + "images\system\cars.jpg"
                .Load()
            End With

            With group_fahrer(i)
                .Text = "Fahrerwertung:"
                .SetBounds(10, 10, 360, 440)
            End With

            With group_team(i)
                .Text = "Teamwertung:"
                .SetBounds(390, 110, 180, 228)
            End With


            With label_Saison(i)
                .Text = "Saison:"
                .SetBounds(504, 25, 70, 17)
            End With

            With text_saison(i)
                ' Without seasons there is no year to show, so the box reads "0" and show_Saison
                ' is not called for this tab.
                If database.getRaceSerie(i).getNrOfSaisons() <> 0 Then
                    .Text = database.getRaceSerie(i).getSaison(aktSaison(i)).getYear()
                Else
                    .Text = "0"
                End If
                .SetBounds(500, 42, 50, 20)
                .TextAlign = HorizontalAlignment.Center
                .ReadOnly = True
            End With

            With button_zurueck(i)
                .SetBounds(480, 42, 15, 20)
                .Text = "<"
                ' All four buttons of every tab share one handler, which tells them apart by
                ' reference, not by text.
                AddHandler .Click, AddressOf backvorklick
            End With

            With button_10zurueck(i)
                .SetBounds(490, 65, 30, 20)
                .Text = "<<"
                AddHandler .Click, AddressOf backvorklick
            End With

            With button_vor(i)
                .SetBounds(555, 42, 15, 20)
                .Text = ">"
                AddHandler .Click, AddressOf backvorklick
            End With

            With button_10vor(i)
                .SetBounds(530, 65, 30, 20)
                .Text = ">>"
                AddHandler .Click, AddressOf backvorklick
            End With
            If database.getRaceSerie(i).getNrOfSaisons() <> 0 Then
                show_Saison(i, aktSaison(i))
            End If

            ' SelectedIndex is set while the loop is still running, so the chosen page exists
            ' already, but later pages do not yet.
            If aktRennSerie = i Then
                TabControl1.SelectedIndex = i
            End If

            ' Raised after show_Saison, so during the first build biggest_f and biggest_t only
            ' compare against the tabs built before this one.
            nrOfTabpages = nrOfTabpages + 1
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the driver and team rows of tab rsn for season index saison. The caller must make
    ''' sure the series has at least one season and that saison is in range.
    ''' </summary>
    Private Sub show_Saison(ByVal rsn As Integer, ByVal saison As Integer)
        ' Drops and disposes the previous season's panel together with all its row labels before
        ' the new rows are built.
        group_fahrer(rsn).Controls.Remove(pane_fahrer(rsn))
        If pane_fahrer(rsn) IsNot Nothing Then pane_fahrer(rsn).Dispose()
        group_team(rsn).Controls.Remove(pane_team(rsn))
        If pane_team(rsn) IsNot Nothing Then pane_team(rsn).Dispose()

        ' New panels each time, so leftover rows from a longer earlier season never stay visible.
        pane_fahrer(rsn) = New Panel
        With pane_fahrer(rsn)
            .SetBounds(5, 15, 350, 410)
        End With

        pane_team(rsn) = New Panel
        With pane_team(rsn)
            .SetBounds(5, 15, 170, 210)
        End With

        group_fahrer(rsn).Controls.Add(pane_fahrer(rsn))
        group_team(rsn).Controls.Add(pane_team(rsn))

        f_listenlaenge(rsn) = 0
        ' Row indices run 0..Length-1. For example, 20 active drivers give 19 here, which is the
        ' upper bound of the row loop below.
        f_listenlaenge(rsn) = database.getRaceSerie(rsn).getSaison(saison).getActiveDrivers().Length() - 1
        t_listenlaenge(rsn) = 0
        t_listenlaenge(rsn) = database.getRaceSerie(rsn).getSaison(saison).getActiveTeams().Length() - 1

        ' Resizes the row dimension only when no other checked tab needs more rows than this one.
        ' ReDim Preserve may change just the last dimension, which is why rows are the second
        ' index. For example, if tab 0 holds 19 and this tab needs 24, the arrays grow to rows
        ' 0..24.
        If biggest_f(f_listenlaenge(rsn)) = True Then
            ReDim Preserve fahrer_liste(maxTabs, f_listenlaenge(rsn))
            ReDim Preserve team_liste(maxTabs, f_listenlaenge(rsn))
            ReDim Preserve nr_liste(maxTabs, f_listenlaenge(rsn))
            ReDim Preserve punkte_liste(maxTabs, f_listenlaenge(rsn))
            ReDim Preserve flaggen_liste(maxTabs, f_listenlaenge(rsn))
        End If

        ' Guards the row loop; when the season has no drivers, the bound is -1 and nothing is
        ' built.
        If database.getRaceSerie(rsn).getSaison(saison).getNrOfDrivers() <> 0 Then
            For i = 0 To f_listenlaenge(rsn)
                'anlegen der Labels
                fahrer_liste(rsn, i) = New Label
                team_liste(rsn, i) = New Label
                nr_liste(rsn, i) = New Label
                punkte_liste(rsn, i) = New Label
                flaggen_liste(rsn, i) = New PictureBox
                Dim team_nr As Integer

                With team_liste(rsn, i)
                    ' Rows are 20 pixels apart from a 10-pixel top margin, so row 3 sits at y =
                    ' 70. All labels in a row share that y and differ only in x.
                    .SetBounds(200, 20 * i + 10, 80, 20)
                    team_nr = database.getRaceSerie(rsn).getSaison(saison).getActiveDrivers()(i).getTeamID()
                    .Text = database.getRaceSerie(rsn).getTeam(team_nr).getName()
                    .ForeColor = Color.Red
                    AddHandler .Click, AddressOf liste_Click
                End With

                With nr_liste(rsn, i)
                    .SetBounds(0, 20 * i + 10, 25, 20)
                    Dim count As Integer = i + 1
                    .Text = count & ")"
                    .TextAlign = ContentAlignment.TopCenter
                End With

                With punkte_liste(rsn, i)
                    .SetBounds(290, 20 * i + 10, 40, 20)
                    Dim punkte As Double
                    punkte = database.getRaceSerie(rsn).getSaison(saison).getActiveDrivers()(i).getPoints()
                    ' The Double points value is turned into text by an implicit conversion.
                    .Text = punkte
                End With

                With flaggen_liste(rsn, i)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .SetBounds(30, 20 * i + 10, 20, 13)
                    Dim fahrer_ID As Integer
                    Dim nation As String
                    Dim filePath As String
                    fahrer_ID = database.getRaceSerie(rsn).getSaison(saison).getActiveDrivers()(i).getDriverID()
                    nation = database.getRaceSerie(rsn).getDriver(fahrer_ID).getNation()
                    ' The flag file name is the driver's nation text plus ".jpg" under the images
                    ' folder of the tools path.
                    filePath = database.getTools().pfad() + "images\" + nation & ".jpg"
                    If System.IO.File.Exists(filePath) = True Then
                        .ImageLocation = filePath
                        .Load()
                    Else
                        ' Falls back to a default flag. If that file is missing too, the row is
                        ' left without an image and no error is raised.
                        filePath = database.getTools().pfad() + "images\default.jpg"
                        If System.IO.File.Exists(filePath) = True Then
                            .ImageLocation = filePath
                            .Load()
                        End If
                    End If
                End With

                With fahrer_liste(rsn, i)
                    .SetBounds(55, 20 * i + 10, 130, 20)
                    Dim fahrer_nr As Integer
                    fahrer_nr = database.getRaceSerie(rsn).getSaison(saison).getActiveDrivers()(i).getDriverID()
                    .Text = database.getRaceSerie(rsn).getDriver(fahrer_nr).getName()
                    AddHandler .Click, AddressOf liste_Click
                    .ForeColor = Color.Blue
                End With

                'hinzufügen zu panel
                pane_fahrer(rsn).Controls.Add(team_liste(rsn, i))
                pane_fahrer(rsn).Controls.Add(flaggen_liste(rsn, i))
                pane_fahrer(rsn).Controls.Add(punkte_liste(rsn, i))
                pane_fahrer(rsn).Controls.Add(nr_liste(rsn, i))
                pane_fahrer(rsn).Controls.Add(fahrer_liste(rsn, i))
                ' AutoScroll lets the fixed-height panel scroll when the rows run past its
                ' 410-pixel height.
                pane_fahrer(rsn).AutoScroll = True
            Next
        End If

        ' Same sizing rule as for the driver arrays, applied to the team arrays with the team row
        ' count.
        If biggest_t(t_listenlaenge(rsn)) = True Then
            ReDim Preserve team2_liste(maxTabs, t_listenlaenge(rsn))
            ReDim Preserve nr2_liste(maxTabs, t_listenlaenge(rsn))
            ReDim Preserve punkte2_liste(maxTabs, t_listenlaenge(rsn))
        End If

        ' The team rank shown is the row position plus one, so the order comes from getActiveTeams
        ' as it is returned.
        If database.getRaceSerie(rsn).getSaison(saison).getNrOfTeams() <> 0 Then
            For i = 0 To t_listenlaenge(rsn)
                team2_liste(rsn, i) = New Label
                nr2_liste(rsn, i) = New Label
                punkte2_liste(rsn, i) = New Label

                With team2_liste(rsn, i)
                    .SetBounds(25, 20 * i + 10, 80, 20)
                    Dim team_nr As Integer
                    team_nr = database.getRaceSerie(rsn).getSaison(saison).getActiveTeams()(i).getTeamID()
                    .Text = database.getRaceSerie(rsn).getTeam(team_nr).getName()
                    .ForeColor = Color.Red
                    AddHandler .Click, AddressOf liste_Click
                End With

                With nr2_liste(rsn, i)
                    .SetBounds(0, 20 * i + 10, 25, 20)
                    Dim count As Integer = i + 1
                    .Text = count & ")"
                    .TextAlign = ContentAlignment.TopCenter
                End With

                With punkte2_liste(rsn, i)
                    .SetBounds(110, 20 * i + 10, 40, 20)
                    Dim punkte2 As Double
                    punkte2 = database.getRaceSerie(rsn).getSaison(saison).getActiveTeams()(i).getPoints()
                    .Text = punkte2
                End With

                pane_team(rsn).Controls.Add(team2_liste(rsn, i))
                pane_team(rsn).Controls.Add(punkte2_liste(rsn, i))
                pane_team(rsn).Controls.Add(nr2_liste(rsn, i))
                pane_team(rsn).AutoScroll = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True when no tab among 0..nrOfTabpages-1 has a longer driver list than v. The tab
    ''' being rebuilt already holds v, and it does not count against itself, because equal lengths
    ''' pass.
    ''' </summary>
    Private Function biggest_f(ByVal v As Integer) As Boolean
        Dim ok As Boolean = True
        For i = 0 To nrOfTabpages - 1
            If f_listenlaenge(i) > v Then
                ok = False
            End If
        Next
        biggest_f = ok
    End Function

    ''' <summary>
    ''' The team-list twin of biggest_f, checking t_listenlaenge instead.
    ''' </summary>
    Private Function biggest_t(ByVal v As Integer) As Boolean
        Dim ok As Boolean = True
        For i = 0 To nrOfTabpages - 1
            If t_listenlaenge(i) > v Then
                ok = False
            End If
        Next
        biggest_t = ok
    End Function

    ''' <summary>
    ''' Handles all four season buttons of every tab. It finds the tab whose button is the sender,
    ''' moves that tab's season index by 1 or 10, clamps it, and redraws.
    ''' </summary>
    Private Sub backvorklick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim button As Button
        button = sender

        ' Tabs without seasons are skipped, because their aktSaison is -1 and cannot index a
        ' season.
        For k = 0 To nrOfTabpages - 1
            If database.getRaceSerie(k).getNrOfSaisons() <> 0 Then
                If button_zurueck(k) Is button Then              ' welche Serie?
                    aktSaison(k) = aktSaison(k) - 1
                    ' Clamped at the oldest season. From index 4, "<<" gives -6, which becomes 0.
                    If aktSaison(k) < 0 Then
                        aktSaison(k) = 0
                    End If
                    show_Saison(k, aktSaison(k))
                End If

                If button_10zurueck(k) Is button Then
                    aktSaison(k) = aktSaison(k) - 10
                    If aktSaison(k) < 0 Then
                        aktSaison(k) = 0
                    End If
                    show_Saison(k, aktSaison(k))
                End If
                If button_vor(k) Is button Then
                    aktSaison(k) = aktSaison(k) + 1
                    ' Clamped at the newest season. With maxSaisons 11 and index 5, ">>" gives 15,
                    ' which becomes 11.
                    If aktSaison(k) > maxSaisons(k) Then
                        aktSaison(k) = maxSaisons(k)
                    End If
                    show_Saison(k, aktSaison(k))
                End If
                If button_10vor(k) Is button Then
                    aktSaison(k) = aktSaison(k) + 10
                    If aktSaison(k) > maxSaisons(k) Then
                        aktSaison(k) = maxSaisons(k)
                    End If
                    show_Saison(k, aktSaison(k))
                End If
                ' Runs for every tab that has seasons, not just the clicked one, which rewrites
                ' unchanged years with the same value.
                text_saison(k).Text = database.getRaceSerie(k).getSaison(aktSaison(k)).getYear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the detail form for a clicked driver name, team name in the driver list, or team in
    ''' the team list. It finds the label by reference across all tabs and rows.
    ''' </summary>
    Private Sub liste_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim label1 As Label      ' Team-/Fahrerlabel
        label1 = CType(sender, Label)

        ' Row j of tab k maps back to entry j of the season shown on that tab, so aktSaison must
        ' still match what show_Saison last drew.
        For k = 0 To nrOfTabpages - 1
            For j = 0 To f_listenlaenge(k)
                If fahrer_liste(k, j) Is label1 Then
                    ' Exit For leaves only the inner row loop. The team-list loop and the other
                    ' tabs are still searched, but they cannot match the same label.
                    Frame_Fahrerdetails.init(database, database.getRaceSerie(k).getSaison(aktSaison(k)).getActiveDrivers()(j).getDriverID(), k)
                    Frame_Fahrerdetails.Show()
                    Exit For                 ' case f -> no case t
                End If
                If team_liste(k, j) Is label1 Then
                    ' The team label in the driver list opens the team of that row's driver, taken
                    ' from the active drivers list rather than the team list.
                    Frame_Teamdetails.init(database, database.getRaceSerie(k).getSaison(aktSaison(k)).getActiveDrivers()(j).getTeamID(), k)
                    Frame_Teamdetails.Show()
                    Exit For
                End If
            Next
            ' The bound is the shown season's team count minus one, so it stays within the rows
            ' created for this tab.
            For j = 0 To t_listenlaenge(k)
                If team2_liste(k, j) Is label1 Then
                    Frame_Teamdetails.init(database, database.getRaceSerie(k).getSaison(aktSaison(k)).getActiveTeams()(j).getTeamID(), k)
                    Frame_Teamdetails.Show()
                    Exit For
                End If
            Next
        Next
    End Sub
End Class
