''' <summary>
''' Shows the race results of every race series in its own tab, one season and one race at a time.
''' Each tab holds the result lists, the pole and fastest-lap entries for each race of the weekend,
''' the season's race list, and pictures for the track and the nations. init stores the database and
''' rebuilds all tabs through loadFrame, which creates each series' controls and calls show_Saison;
''' that fills the page through show_Race (results, arrows, array growth) and load_RaceList (race
''' list). State lives in parallel arrays indexed by series number, and the two-dimensional label
''' arrays are shared by all series, with their second bound grown only through biggest so that no
''' series' labels fall out of range. All buttons go to backvorklick and all clickable labels to
''' liste_Click; both find the series and the action by comparing the sender with the stored
''' controls, then redraw the page or open the season, driver or track form.
''' </summary>
Public Class Frame_Results

    ''' <summary>
    ''' Source of all series, seasons, races, drivers and tracks, and of the tools object that
    ''' supplies the opacity and the base path (pfad) for every image path built here.
    ''' </summary>
    Private database As Database
    ''' <summary>
    ''' One tab page per series in TabControl1; its index equals the series number, because
    ''' loadFrame stores each page at nrOfTabpages, which equals rsn in every pass.
    ''' </summary>
    Private Tabpages(0) As TabPage
    ''' <summary>
    ''' Number of series tabs completed so far; biggest, backvorklick and liste_Click look only at
    ''' series below it.
    ''' </summary>
    Private nrOfTabpages As Integer = 0
    ''' <summary>
    ''' Upper bound of the first index of the two-dimensional control arrays, which is the series
    ''' number; with a bound of 50 they hold series 0 to 50, so 51 series in all.
    ''' </summary>
    Private maxTabs As Integer = 50
    ''' <summary>
    ''' Per series, the inner tab control with one result tab per race of the weekend; show_Race
    ''' decides which of TabResult1 to TabResult3 it holds.
    ''' </summary>
    Private TabResults(0) As TabControl
    Private TabResult1(0) As TabPage
    Private TabResult2(0) As TabPage
    Private TabResult3(0) As TabPage
    ''' <summary>
    ''' Length of each series' current result arrays for the first, second and third race; show_Race
    ''' sets them, and liste_Click loops up to them inclusive.
    ''' </summary>
    Private f1_listenlaenge(0) As Integer
    Private f2_listenlaenge(0) As Integer
    Private f3_listenlaenge(0) As Integer
    Private s_listenlaenge(0) As Integer
    ''' <summary>
    ''' Name labels of the result lists, indexed (series, position). Only the second bound changes:
    ''' show_Race grows it with ReDim Preserve, which in Visual Basic can change only the last
    ''' dimension, so the series dimension stays fixed at maxTabs.
    ''' </summary>
    Private f1_liste(maxTabs, 0) As Label
    Private f2_liste(maxTabs, 0) As Label
    Private f3_liste(maxTabs, 0) As Label
    Private s_liste(maxTabs, 0) As Label
    ''' <summary>
    ''' Flag pictures next to the result names, sized and indexed like the name labels.
    ''' </summary>
    Private flaggen_liste(maxTabs, 0) As PictureBox
    Private flaggen2_liste(maxTabs, 0) As PictureBox
    Private flaggen3_liste(maxTabs, 0) As PictureBox
    ''' <summary>
    ''' Position labels showing the index plus one and a closing bracket for each result row.
    ''' </summary>
    Private nr_liste(maxTabs, 0) As Label
    Private nr2_liste(maxTabs, 0) As Label
    Private nr3_liste(maxTabs, 0) As Label
    ''' <summary>
    ''' Pole and fastest-lap group boxes, one set per race of the weekend; each holds a name label
    ''' and a flag picture, and clearPage removes the flag while show_Race adds it back only when a
    ''' driver is set.
    ''' </summary>
    Private pole1Box(0) As GroupBox
    Private pole2Box(0) As GroupBox
    Private pole3Box(0) As GroupBox
    Private pole1Flag(0) As PictureBox
    Private pole2Flag(0) As PictureBox
    Private pole3Flag(0) As PictureBox
    Private pole1(0) As Label
    Private pole2(0) As Label
    Private pole3(0) As Label
    Private fast1Box(0) As GroupBox
    Private fast2Box(0) As GroupBox
    Private fast3Box(0) As GroupBox
    Private fast1Flag(0) As PictureBox
    Private fast2Flag(0) As PictureBox
    Private fast3Flag(0) As PictureBox
    Private fast1(0) As Label
    Private fast2(0) As Label
    Private fast3(0) As Label
    ''' <summary>
    ''' Group box of the race list; clearRaceList replaces its inner scrolling panel each time the
    ''' list is rebuilt.
    ''' </summary>
    Private racelistBox(0) As GroupBox
    ''' <summary>
    ''' Scrolling panel inside racelistBox that holds the race rows; it is replaced, not emptied, so
    ''' disposing it also disposes the old rows.
    ''' </summary>
    Private racelist(0) As Panel
    ''' <summary>
    ''' Race list labels, indexed (series, race); show_Race grows their second bound from maxRaces,
    ''' and that must happen before load_RaceList writes them.
    ''' </summary>
    Private race(maxTabs, 0) As Label
    Private race_Nr(maxTabs, 0) As Label
    Private race_Flag(maxTabs, 0) As PictureBox
    ''' <summary>
    ''' Index of the season shown per series; it starts at the newest season, and backvorklick keeps
    ''' it between 0 and maxSaisons.
    ''' </summary>
    Private aktSaison(0) As Integer
    ''' <summary>
    ''' Index of the newest season per series, the upper limit for the season step buttons.
    ''' </summary>
    Private maxSaisons(0) As Integer
    ''' <summary>
    ''' Index of the race shown within the current season; show_Saison sets it to 0, and the race
    ''' arrows and the race list move it.
    ''' </summary>
    Private aktRace(0) As Integer
    ''' <summary>
    ''' Number of races in the current season per series; the next arrow stops at maxRaces - 1, and
    ''' the race list has this many rows.
    ''' </summary>
    Private maxRaces(0) As Integer
    ''' <summary>
    ''' Scrolling panels with the result rows of the first, second and third race; clearPage
    ''' disposes them together with all their rows and puts new empty ones into the result tabs.
    ''' </summary>
    Private pane_res1(0) As Panel
    Private pane_res2(0) As Panel
    Private pane_res3(0) As Panel
    Private pane_s(0) As Panel
    ''' <summary>
    ''' Race header: the fixed caption, the race counter, the clickable country and track text, and
    ''' the country flag. clearRaceList takes the counter, the text, the flag and the track picture
    ''' off the page, and load_RaceList puts them back.
    ''' </summary>
    Private gp_von(0) As Label
    Private gp_von_nr(0) As Label
    Private gp_von2(0) As Label
    Private gp_vonImg(0) As PictureBox
    ''' <summary>
    ''' Previous and next race buttons; repaint_pfeil swaps their arrow pictures according to the
    ''' position of aktRace.
    ''' </summary>
    Private button_nextR(0) As Button
    Private button_prevR(0) As Button
    ''' <summary>
    ''' Opens the season overview form for the series and season shown.
    ''' </summary>
    Private saisonwertung(0) As Button
    ''' <summary>
    ''' Track picture, loaded from the series' own image folder by race ID, with a default picture
    ''' as fallback.
    ''' </summary>
    Private streckenbild(0) As PictureBox
    ''' <summary>
    ''' Fixed picture read from the system image folder.
    ''' </summary>
    Private framebild(0) As PictureBox
    ''' <summary>
    ''' Season step buttons that move by one (vor, zurueck) and by ten (10vor, 10zurueck); all of
    ''' them, like the race and overview buttons, go to backvorklick.
    ''' </summary>
    Private button_vor(0) As Button
    Private button_zurueck(0) As Button
    Private button_10vor(0) As Button
    Private button_10zurueck(0) As Button
    ''' <summary>
    ''' Read-only box with the year of the season shown, or 0 when the series has no seasons.
    ''' </summary>
    Private text_saison(0) As TextBox
    ''' <summary>
    ''' Series whose tab is selected when loadFrame builds it; init sets it.
    ''' </summary>
    Private aktRaceSerie As Integer = 0

    Sub New()

        ' Dieser Aufruf ist erforderlich für den Windows Form-Designer.
        InitializeComponent()
    End Sub

    Public Sub init(ByVal dataB As Database, ByVal aktRS As Integer)
        database = dataB
        ' The opacity comes from the database's tools, so the database must be stored before this
        ' line.
        Me.Opacity = database.getTools.getOpacity
        Me.BringToFront()
        ' Removes and disposes the tabs of an earlier call so init can rebuild the form. The
        ' per-series arrays keep their old values until loadFrame overwrites them, except the
        ' result lengths, which loadFrame sets back to 0. When the focus is on a tab page, Mono
        ' moves it to the TabControl as the page goes, which then reads a tab from its empty list;
        ' the TabControl takes the focus first.
        If TabControl1.Contains(Me.ActiveControl) Then TabControl1.Select()
        ' ToList works on a copy of the child list, because disposing a tab page removes it from
        ' TabControl1.Controls while the loop is still running.
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()
        ' The series to select must be set before loadFrame, which compares it with each series
        ' number as it builds the tabs.
        aktRaceSerie = aktRS
        loadFrame()
    End Sub

    Private Sub Frame_Results_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub loadFrame()

        ' The result lengths start at 0 again: biggest compares only the tabs built so far, so an old
        ' length of a series that builds no race now would stay above the resized label arrays.
        ReDim f1_listenlaenge(database.getNrOfRaceSeries - 1)
        ReDim f2_listenlaenge(database.getNrOfRaceSeries - 1)
        ReDim f3_listenlaenge(database.getNrOfRaceSeries - 1)
        ' With Preserve, the other per-series arrays keep their entries, and the loop below
        ' overwrites them for every series. The exceptions are aktSaison, maxSaisons, aktRace and
        ' maxRaces of a series without seasons, which keep what they held before.
        ReDim Preserve s_listenlaenge(database.getNrOfRaceSeries - 1)
        ReDim Preserve aktSaison(database.getNrOfRaceSeries - 1)
        ReDim Preserve maxSaisons(database.getNrOfRaceSeries - 1)
        ReDim Preserve pane_res1(database.getNrOfRaceSeries - 1)
        ReDim Preserve pane_res2(database.getNrOfRaceSeries - 1)
        ReDim Preserve pane_res3(database.getNrOfRaceSeries - 1)
        ReDim Preserve pane_s(database.getNrOfRaceSeries - 1)
        ReDim Preserve Tabpages(database.getNrOfRaceSeries - 1)
        ReDim Preserve button_prevR(database.getNrOfRaceSeries - 1)
        ReDim Preserve button_nextR(database.getNrOfRaceSeries - 1)
        ReDim Preserve saisonwertung(database.getNrOfRaceSeries - 1)
        ReDim Preserve button_vor(database.getNrOfRaceSeries - 1)
        ReDim Preserve button_zurueck(database.getNrOfRaceSeries - 1)
        ReDim Preserve button_10vor(database.getNrOfRaceSeries - 1)
        ReDim Preserve button_10zurueck(database.getNrOfRaceSeries - 1)
        ReDim Preserve text_saison(database.getNrOfRaceSeries - 1)
        ReDim Preserve TabResults(database.getNrOfRaceSeries - 1)
        ReDim Preserve TabResult1(database.getNrOfRaceSeries - 1)
        ReDim Preserve TabResult2(database.getNrOfRaceSeries - 1)
        ReDim Preserve TabResult3(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole1(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole2(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole3(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole1Box(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole2Box(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole3Box(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast1(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast2(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast3(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast1Box(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast2Box(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast3Box(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole1Flag(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole2Flag(database.getNrOfRaceSeries - 1)
        ReDim Preserve pole3Flag(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast1Flag(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast2Flag(database.getNrOfRaceSeries - 1)
        ReDim Preserve fast3Flag(database.getNrOfRaceSeries - 1)
        ReDim Preserve aktRace(database.getNrOfRaceSeries - 1)
        ReDim Preserve maxRaces(database.getNrOfRaceSeries - 1)
        ReDim Preserve racelistBox(database.getNrOfRaceSeries - 1)
        ReDim Preserve racelist(database.getNrOfRaceSeries - 1)
        ReDim Preserve gp_von(database.getNrOfRaceSeries - 1)
        ReDim Preserve gp_von_nr(database.getNrOfRaceSeries - 1)
        ReDim Preserve gp_von2(database.getNrOfRaceSeries - 1)
        ReDim Preserve gp_vonImg(database.getNrOfRaceSeries - 1)
        ReDim Preserve streckenbild(database.getNrOfRaceSeries - 1)
        ReDim Preserve framebild(database.getNrOfRaceSeries - 1)

        ' init may run again on the same form, so counting restarts here, like the result lengths
        ' above. The counter rises only after a tab is complete, and every handler loops up to it.
        nrOfTabpages = 0

        ' Builds one tab per series in database order; after this loop, the tab index, the series
        ' number and the array index are the same for every series.
        For rsn As Integer = 0 To database.getNrOfRaceSeries - 1

            Dim Tabpage1 As TabPage = New TabPage()
            ' nrOfTabpages still equals rsn here, because it rises by one only at the end of each
            ' pass.
            Tabpages(nrOfTabpages) = Tabpage1
            TabControl1.TabPages.Add(Tabpages(nrOfTabpages))
            ' The season index and its upper limit both point at the newest season, counted from
            ' 0; for example, 5 seasons give 4 for both.
            If database.getRaceSerie(rsn).getNrOfSaisons <> 0 Then
                aktSaison(rsn) = database.getRaceSerie(rsn).getNrOfSaisons - 1
                maxSaisons(rsn) = aktSaison(rsn)
            End If
            Tabpages(rsn).Text = database.getRaceSerie(rsn).getName.ToString
            gp_von(rsn) = New Label
            gp_von_nr(rsn) = New Label
            gp_von2(rsn) = New Label
            gp_vonImg(rsn) = New PictureBox
            streckenbild(rsn) = New PictureBox
            framebild(rsn) = New PictureBox

            With gp_von(rsn)
                .Text = "Großer Preis von"
                .SetBounds(160, 15, 130, 25)
                .Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            End With
            ' Holds the race counter, such as (3/17), which show_Race sets.
            With gp_von_nr(rsn)
                .SetBounds(290, 15, 60, 25)
                .Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            End With
            ' Country and track text of the race; it is green and underlined like a link, and
            ' liste_Click opens the track details for it.
            With gp_von2(rsn)
                .SetBounds(188, 42, 250, 30)
                .ForeColor = Color.Green
                .Font = New Font("Microsoft Sans Serif", 12, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
                AddHandler .Click, AddressOf liste_Click
            End With
            With gp_vonImg(rsn)
                .SetBounds(163, 46, 20, 13)
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
            ' Track picture at the top right; StretchImage fits a picture of any size into 180 by
            ' 130 pixels.
            streckenbild(rsn).SetBounds(462, 10, 180, 130)
            streckenbild(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            framebild(rsn).SetBounds(230, 382, 150, 90)
            ' The base path from the tools is joined directly with a relative folder, so it has to
            ' end with a path separator for the file to be found.
            framebild(rsn).ImageLocation = database.getTools.pfad & "images\system\results.jpg"
            framebild(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            ' Load reads the picture at once from ImageLocation instead of in the background.
            framebild(rsn).Load()
            Tabpages(rsn).Controls.Add(gp_von(rsn))
            Tabpages(rsn).Controls.Add(gp_von_nr(rsn))
            Tabpages(rsn).Controls.Add(gp_von2(rsn))
            Tabpages(rsn).Controls.Add(gp_vonImg(rsn))
            Tabpages(rsn).Controls.Add(streckenbild(rsn))
            Tabpages(rsn).Controls.Add(framebild(rsn))

            ' Every per-series control is created new in each pass, so nothing from an earlier
            ' init is reused.
            saisonwertung(rsn) = New Button
            button_nextR(rsn) = New Button
            button_prevR(rsn) = New Button
            button_vor(rsn) = New Button
            button_zurueck(rsn) = New Button
            button_10vor(rsn) = New Button
            button_10zurueck(rsn) = New Button
            text_saison(rsn) = New TextBox
            ' The inner TabControl and its three tabs are new for each series; the tabs stay
            ' outside it until show_Race adds them.
            TabResults(rsn) = New TabControl
            TabResult1(rsn) = New TabPage
            TabResult2(rsn) = New TabPage
            TabResult3(rsn) = New TabPage
            pole1Box(rsn) = New GroupBox
            pole2Box(rsn) = New GroupBox
            pole3Box(rsn) = New GroupBox
            fast1Box(rsn) = New GroupBox
            fast2Box(rsn) = New GroupBox
            fast3Box(rsn) = New GroupBox
            pole1Flag(rsn) = New PictureBox
            pole2Flag(rsn) = New PictureBox
            pole3Flag(rsn) = New PictureBox
            fast1Flag(rsn) = New PictureBox
            fast2Flag(rsn) = New PictureBox
            fast3Flag(rsn) = New PictureBox
            pole1(rsn) = New Label
            pole2(rsn) = New Label
            pole3(rsn) = New Label
            fast1(rsn) = New Label
            fast2(rsn) = New Label
            fast3(rsn) = New Label
            racelistBox(rsn) = New GroupBox
            racelist(rsn) = New Panel

            ' The pole and fastest-lap boxes belong to the result tabs, not to the series page, so
            ' they switch together with the race tab.
            TabResult1(rsn).Controls.Add(pole1Box(rsn))
            TabResult1(rsn).Controls.Add(fast1Box(rsn))
            TabResult2(rsn).Controls.Add(pole2Box(rsn))
            TabResult2(rsn).Controls.Add(fast2Box(rsn))
            TabResult3(rsn).Controls.Add(pole3Box(rsn))
            TabResult3(rsn).Controls.Add(fast3Box(rsn))

            ' Both boxes sit below the 270-pixel-high result panel, which clearPage places 5
            ' pixels from the top of each result tab, so it ends at 275.
            pole1Box(rsn).SetBounds(10, 280, 165, 40)
            pole2Box(rsn).SetBounds(10, 280, 165, 40)
            pole3Box(rsn).SetBounds(10, 280, 165, 40)
            fast1Box(rsn).SetBounds(10, 330, 165, 40)
            fast2Box(rsn).SetBounds(10, 330, 165, 40)
            fast3Box(rsn).SetBounds(10, 330, 165, 40)

            ' Flags sit left of the name labels, which start at x 30 inside their box; clearPage
            ' removes the flags, and show_Race adds each one back only when its driver index is
            ' not -1.
            pole1Flag(rsn).SetBounds(8, 18, 20, 13)
            pole2Flag(rsn).SetBounds(8, 18, 20, 13)
            pole3Flag(rsn).SetBounds(8, 18, 20, 13)
            fast1Flag(rsn).SetBounds(8, 18, 20, 13)
            fast2Flag(rsn).SetBounds(8, 18, 20, 13)
            fast3Flag(rsn).SetBounds(8, 18, 20, 13)

            pole1Box(rsn).Text = "Pole"
            pole2Box(rsn).Text = "Pole"
            pole3Box(rsn).Text = "Pole"
            fast1Box(rsn).Text = "Schnellste Runde"
            fast2Box(rsn).Text = "Schnellste Runde"
            fast3Box(rsn).Text = "Schnellste Runde"
            ' Pole and fastest-lap names are blue like the result names, and they open the driver
            ' details through liste_Click.
            With pole1(rsn)
                .SetBounds(30, 18, 130, 20)
                .ForeColor = Color.Blue
                AddHandler .Click, AddressOf liste_Click
            End With
            With pole2(rsn)
                .SetBounds(30, 18, 130, 20)
                .ForeColor = Color.Blue
                AddHandler .Click, AddressOf liste_Click
            End With
            With pole3(rsn)
                .SetBounds(30, 18, 130, 20)
                .ForeColor = Color.Blue
                AddHandler .Click, AddressOf liste_Click
            End With
            With fast1(rsn)
                .SetBounds(30, 18, 130, 20)
                .ForeColor = Color.Blue
                AddHandler .Click, AddressOf liste_Click
            End With
            With fast2(rsn)
                .SetBounds(30, 18, 130, 20)
                .ForeColor = Color.Blue
                AddHandler .Click, AddressOf liste_Click
            End With
            With fast3(rsn)
                .SetBounds(30, 18, 130, 20)
                .ForeColor = Color.Blue
                AddHandler .Click, AddressOf liste_Click
            End With

            ' Race list frame on the right, below the track picture, which covers y 10 to 140.
            racelistBox(rsn).SetBounds(420, 140, 258, 340)

            racelistBox(rsn).Text = "Strecken"

            Tabpages(rsn).Controls.Add(racelistBox(rsn))
            pole1Box(rsn).Controls.Add(pole1(rsn))
            pole2Box(rsn).Controls.Add(pole2(rsn))
            pole3Box(rsn).Controls.Add(pole3(rsn))
            fast1Box(rsn).Controls.Add(fast1(rsn))
            fast2Box(rsn).Controls.Add(fast2(rsn))
            fast3Box(rsn).Controls.Add(fast3(rsn))
            Tabpages(rsn).Controls.Add(saisonwertung(rsn))
            Tabpages(rsn).Controls.Add(button_nextR(rsn))
            Tabpages(rsn).Controls.Add(button_prevR(rsn))
            Tabpages(rsn).Controls.Add(button_vor(rsn))
            Tabpages(rsn).Controls.Add(button_zurueck(rsn))
            Tabpages(rsn).Controls.Add(button_10vor(rsn))
            Tabpages(rsn).Controls.Add(button_10zurueck(rsn))
            Tabpages(rsn).Controls.Add(text_saison(rsn))
            ' The result tabs get a 404 by 400 area starting at y 80, below the race header.
            Tabpages(rsn).Controls.Add(TabResults(rsn))
            With TabResults(rsn)
                .SetBounds(10, 80, 404, 400)
            End With
            With TabResult1(rsn)
                .Text = "1. Rennen"
            End With
            With TabResult2(rsn)
                .Text = "2. Rennen"
            End With
            With TabResult3(rsn)
                .Text = "3. Rennen"
            End With
            With text_saison(rsn)
                ' Shows the year of the newest season, the one aktSaison points at.
                If database.getRaceSerie(rsn).getNrOfSaisons <> 0 Then
                    .Text = CStr(database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getYear)
                Else
                    .Text = "0"
                End If
                .SetBounds(45, 20, 50, 20)
                .TextAlign = HorizontalAlignment.Center
                .ReadOnly = True
            End With
            ' Every button of the page shares backvorklick, which tells the buttons apart by
            ' reference, so no button needs a tag or a name.
            With saisonwertung(rsn)
                .Text = "Saisonübersicht"
                .SetBounds(350, 10, 100, 25)
                AddHandler .Click, AddressOf backvorklick
            End With
            With button_prevR(rsn)
                ' The race arrows have no text; repaint_pfeil gives them their pictures once the
                ' first race is shown.
                .SetBounds(220, 75, 70, 20)
                AddHandler .Click, AddressOf backvorklick
            End With
            With button_nextR(rsn)
                .SetBounds(310, 75, 70, 20)
                AddHandler .Click, AddressOf backvorklick
            End With
            With button_zurueck(rsn)
                ' The single-step buttons sit left and right of the year box (x 45 to 95), with
                ' the ten-step buttons below them.
                .SetBounds(25, 20, 15, 20)
                .Text = "<"
                AddHandler .Click, AddressOf backvorklick
            End With
            With button_10zurueck(rsn)
                .SetBounds(35, 45, 30, 20)
                .Text = "<<"
                AddHandler .Click, AddressOf backvorklick
            End With
            With button_vor(rsn)
                .SetBounds(100, 20, 15, 20)
                .Text = ">"
                AddHandler .Click, AddressOf backvorklick
            End With
            With button_10vor(rsn)
                .SetBounds(75, 45, 30, 20)
                .Text = ">>"
                AddHandler .Click, AddressOf backvorklick
            End With

            ' Only the tab of the series given to init is selected; if that number matches no
            ' series, the selection stays wherever adding the tabs left it.
            If rsn = aktRaceSerie Then
                TabControl1.SelectedIndex = rsn
            End If
            ' Without seasons, the page keeps its header and buttons but gets no result tabs,
            ' because only show_Race adds them to TabResults.
            If database.getRaceSerie(rsn).getNrOfSaisons <> 0 Then
                show_Saison(rsn, aktSaison(rsn))
            End If
            nrOfTabpages += 1

        Next


    End Sub

    ''' <summary>
    ''' Shows the first race of a season, or an empty page when the season has none. In the branch
    ''' with races the caller has already set aktSaison; only the empty branch stores saison itself.
    ''' </summary>
    Private Sub show_Saison(ByVal rsn As Integer, ByVal saison As Integer)
        If database.getRaceSerie(rsn).getSaison(saison).getNrOfRaces <> 0 Then
            aktRace(rsn) = 0
            maxRaces(rsn) = database.getRaceSerie(rsn).getSaison(saison).getNrOfRaces
            ' show_Race must run before load_RaceList: it grows the race label arrays to maxRaces,
            ' and load_RaceList then fills them up to index maxRaces - 1.
            show_Race(rsn, saison, 0)
            load_RaceList(rsn, saison, 0)
        Else
            ' A season without races leaves maxRaces at 0, so the race arrows and the race list do
            ' nothing, and clearRaceList takes the race header off the page.
            aktRace(rsn) = 0
            maxRaces(rsn) = database.getRaceSerie(rsn).getSaison(saison).getNrOfRaces
            aktSaison(rsn) = saison
            clearPage(rsn)
            clearRaceList(rsn)
        End If
    End Sub

    ''' <summary>
    ''' Empties the result area of a series: the old result panels are disposed together with every
    ''' row control in them, the result tabs leave TabResults, the flags leave their boxes, and
    ''' fresh empty panels go back into the result tabs. The null tests cover the first call, when
    ''' no panels exist yet.
    ''' </summary>
    Private Sub clearPage(ByVal rsn As Integer)
        TabResult1(rsn).Controls.Remove(pane_res1(rsn))
        If pane_res1(rsn) IsNot Nothing Then pane_res1(rsn).Dispose()
        TabResult2(rsn).Controls.Remove(pane_res2(rsn))
        If pane_res2(rsn) IsNot Nothing Then pane_res2(rsn).Dispose()
        TabResult3(rsn).Controls.Remove(pane_res3(rsn))
        If pane_res3(rsn) IsNot Nothing Then pane_res3(rsn).Dispose()
        ' The result tabs leave TabResults so that show_Race can add back only as many as the
        ' weekend has races.
        TabResults(rsn).Controls.Remove(TabResult1(rsn))
        TabResults(rsn).Controls.Remove(TabResult2(rsn))
        TabResults(rsn).Controls.Remove(TabResult3(rsn))
        pole1Box(rsn).Controls.Remove(pole1Flag(rsn))
        pole2Box(rsn).Controls.Remove(pole2Flag(rsn))
        pole3Box(rsn).Controls.Remove(pole3Flag(rsn))
        fast1Box(rsn).Controls.Remove(fast1Flag(rsn))
        fast2Box(rsn).Controls.Remove(fast2Flag(rsn))
        fast3Box(rsn).Controls.Remove(fast3Flag(rsn))

        ' Each panel is 390 wide and 270 high and scrolls, so long result lists stay inside their
        ' tab.
        pane_res1(rsn) = New Panel
        pane_res1(rsn).SetBounds(2, 5, 390, 270)
        pane_res1(rsn).AutoScroll = True
        pane_res2(rsn) = New Panel
        pane_res2(rsn).SetBounds(2, 5, 390, 270)
        pane_res2(rsn).AutoScroll = True
        pane_res3(rsn) = New Panel
        pane_res3(rsn).SetBounds(2, 5, 390, 270)
        pane_res3(rsn).AutoScroll = True

        ' Empty texts stand for no driver; show_Race fills only those whose index is not -1.
        pole1(rsn).Text = ""
        fast1(rsn).Text = ""
        pole2(rsn).Text = ""
        fast2(rsn).Text = ""
        pole3(rsn).Text = ""
        fast3(rsn).Text = ""

        TabResult1(rsn).Controls.Add(pane_res1(rsn))
        TabResult2(rsn).Controls.Add(pane_res2(rsn))
        TabResult3(rsn).Controls.Add(pane_res3(rsn))
    End Sub

    ''' <summary>
    ''' Fills the series page for one race: header, track and country pictures, the result tabs for
    ''' the weekend, pole and fastest lap, the result rows and finally the arrows. racenr must be a
    ''' valid race index of the season, and clearPage runs first so the rows land in new empty
    ''' panels.
    ''' </summary>
    Private Sub show_Race(ByVal rsn As Integer, ByVal saison As Integer, ByVal racenr As Integer)

        clearPage(rsn)

        Dim f1_nr As Integer, f2_nr As Integer, f3_nr As Integer, pole1_nr As Integer, pole2_nr As Integer _
        , pole3_nr As Integer, fast1_nr As Integer, fast2_nr As Integer, fast3_nr As Integer

        ' The race ID serves as the track index of the series, and the same number names the track
        ' picture file.
        Dim trackNr As Integer = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getID
        Dim trackName As String = database.getRaceSerie(rsn).getTrack(trackNr).getName
        Dim country As String = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getCountry
        gp_von2(rsn).Text = country & " / " & trackName
        ' The counter is built from the 0-based index; for example, racenr 2 in a season of 17
        ' races shows (3/17).
        gp_von_nr(rsn).Text = "(" & CStr(racenr + 1) & "/" & CStr(database.getRaceSerie(rsn).getSaison(saison).getNrOfRaces) & ")"

        Dim path As String = database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\strecken\" & _
            CStr(trackNr) & ".jpg"
        ' If neither the track picture nor the default exists, the picture box keeps the picture
        ' of the race shown before.
        If IO.File.Exists(path) Then
            streckenbild(rsn).ImageLocation = path
            streckenbild(rsn).Load()
        Else
            path = database.getTools.pfad & "images\system\defaulttrack.jpg"
            If IO.File.Exists(path) Then
                streckenbild(rsn).ImageLocation = path
                streckenbild(rsn).Load()
            End If
        End If
        ' Country flags are files named after the country text in the shared images folder, with
        ' default.jpg as the fallback.
        path = database.getTools.pfad & "images\" & country & ".jpg"
        If IO.File.Exists(path) Then
            gp_vonImg(rsn).ImageLocation = path
            gp_vonImg(rsn).Load()
        Else
            path = database.getTools.pfad & "images\default.jpg"
            If IO.File.Exists(path) Then
                gp_vonImg(rsn).ImageLocation = path
                gp_vonImg(rsn).Load()
            End If
        End If

        ' Tab 1 is always shown. A count of 1 race per weekend renames it, any other count adds
        ' tab 2, and a count of 3 also adds tab 3. The last race tab added is selected; for
        ' example, 3 races select index 2.
        TabResults(rsn).Controls.Add(TabResult1(rsn))
        If database.getRaceSerie(rsn).getSaison(saison).getRacesPerWeekend = 1 Then
            TabResult1(rsn).Text = "Rennergebnis"
            TabResults(rsn).SelectedIndex = 0
        Else
            TabResults(rsn).Controls.Add(TabResult2(rsn))
            TabResults(rsn).SelectedIndex = 1
            TabResult1(rsn).Text = "1. Rennen"
            TabResult2(rsn).Text = "2. Rennen"
            TabResult2(rsn).Controls.Add(pane_res2(rsn))
            If database.getRaceSerie(rsn).getSaison(saison).getRacesPerWeekend = 3 Then
                TabResults(rsn).Controls.Add(TabResult3(rsn))
                TabResults(rsn).SelectedIndex = 2
                TabResult3(rsn).Text = "3. Rennen"
                TabResult3(rsn).Controls.Add(pane_res3(rsn))
            End If
        End If

        ' Each result array has one slot per position; a slot of -1 has no driver and gets no row
        ' below.
        f1_listenlaenge(rsn) = 0
        f1_listenlaenge(rsn) = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult1.Length
        f2_listenlaenge(rsn) = 0
        f2_listenlaenge(rsn) = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult2.Length
        f3_listenlaenge(rsn) = 0
        f3_listenlaenge(rsn) = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult3.Length


        ' The label arrays are shared by all series, so they are resized only when this length is
        ' not below any built series' length; otherwise ReDim Preserve would cut off the labels of
        ' a series with a longer list. For example, with lengths 20 and 18, series 1 now at 22
        ' gives True and a bound of 22, while 15 gives False and the bound stays.
        If biggest(f1_listenlaenge(rsn), f1_listenlaenge) Then
            ReDim Preserve f1_liste(maxTabs, f1_listenlaenge(rsn))
            ReDim Preserve nr_liste(maxTabs, f1_listenlaenge(rsn))
            ReDim Preserve flaggen_liste(maxTabs, f1_listenlaenge(rsn))
        End If
        If biggest(f2_listenlaenge(rsn), f2_listenlaenge) Then
            ReDim Preserve f2_liste(maxTabs, f2_listenlaenge(rsn))
            ReDim Preserve nr2_liste(maxTabs, f2_listenlaenge(rsn))
            ReDim Preserve flaggen2_liste(maxTabs, f2_listenlaenge(rsn))
        End If
        If biggest(f3_listenlaenge(rsn), f3_listenlaenge) Then
            ReDim Preserve f3_liste(maxTabs, f3_listenlaenge(rsn))
            ReDim Preserve nr3_liste(maxTabs, f3_listenlaenge(rsn))
            ReDim Preserve flaggen3_liste(maxTabs, f3_listenlaenge(rsn))
        End If

        ' Same rule with the race counts, so race, race_Nr and race_Flag keep at least
        ' maxRaces(rsn) + 1 slots for this series.
        If biggest(maxRaces(rsn), maxRaces) Then
            ReDim Preserve race(maxTabs, maxRaces(rsn))
            ReDim Preserve race_Nr(maxTabs, maxRaces(rsn))
            ReDim Preserve race_Flag(maxTabs, maxRaces(rsn))
        End If

        ' -1 means the first race has no pole driver; the name stays empty and the flag stays out
        ' of its box, as clearPage left them.
        pole1_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getPole1
        If pole1_nr <> -1 Then
            ' The flag goes back into its box only when there is a driver, because clearPage took
            ' it out.
            pole1Box(rsn).Controls.Add(pole1Flag(rsn))
            pole1(rsn).Text = database.getRaceSerie(rsn).getDriver(pole1_nr).getName
            Dim pole1_nat As String = database.getRaceSerie(rsn).getDriver(pole1_nr).getNation
            Dim pole1flag_path As String = database.getTools.pfad & "images\" & pole1_nat & ".jpg"
            pole1Flag(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            ' The flag file is named after the driver's nation, and default.jpg stands in when it
            ' is missing; if that is missing too, the picture of an earlier race stays.
            If IO.File.Exists(pole1flag_path) Then
                pole1Flag(rsn).ImageLocation = pole1flag_path
                pole1Flag(rsn).Load()
            Else
                pole1flag_path = database.getTools.pfad & "images\default.jpg"
                If IO.File.Exists(pole1flag_path) Then
                    pole1Flag(rsn).ImageLocation = pole1flag_path
                    pole1Flag(rsn).Load()
                End If
            End If
        End If
        ' Same steps for the second race; they run even on a one-race weekend, although that tab
        ' is not shown then.
        pole2_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getPole2
        If pole2_nr <> -1 Then
            pole2Box(rsn).Controls.Add(pole2Flag(rsn))
            pole2(rsn).Text = database.getRaceSerie(rsn).getDriver(pole2_nr).getName
            Dim pole2_nat As String = database.getRaceSerie(rsn).getDriver(pole2_nr).getNation
            Dim pole2flag_path As String = database.getTools.pfad & "images\" & pole2_nat & ".jpg"
            pole2Flag(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            If IO.File.Exists(pole2flag_path) Then
                pole2Flag(rsn).ImageLocation = pole2flag_path
                pole2Flag(rsn).Load()
            Else
                pole2flag_path = database.getTools.pfad & "images\default.jpg"
                If IO.File.Exists(pole2flag_path) Then
                    pole2Flag(rsn).ImageLocation = pole2flag_path
                    pole2Flag(rsn).Load()
                End If
            End If
        End If
        pole3_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getPole3
        If pole3_nr <> -1 Then
            pole3Box(rsn).Controls.Add(pole3Flag(rsn))
            pole3(rsn).Text = database.getRaceSerie(rsn).getDriver(pole3_nr).getName
            Dim pole3_nat As String = database.getRaceSerie(rsn).getDriver(pole3_nr).getNation
            Dim pole3flag_path As String = database.getTools.pfad & "images\" & pole3_nat & ".jpg"
            pole3Flag(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            If IO.File.Exists(pole3flag_path) Then
                pole3Flag(rsn).ImageLocation = pole3flag_path
                pole3Flag(rsn).Load()
            Else
                pole3flag_path = database.getTools.pfad & "images\default.jpg"
                If IO.File.Exists(pole3flag_path) Then
                    pole3Flag(rsn).ImageLocation = pole3flag_path
                    pole3Flag(rsn).Load()
                End If
            End If
        End If
        ' Fastest lap of the first race, filled the same way as the pole entries.
        fast1_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getFastest1
        If fast1_nr <> -1 Then
            fast1Box(rsn).Controls.Add(fast1Flag(rsn))
            fast1(rsn).Text = database.getRaceSerie(rsn).getDriver(fast1_nr).getName
            Dim fast1_nat As String = database.getRaceSerie(rsn).getDriver(fast1_nr).getNation
            Dim fast1flag_path As String = database.getTools.pfad & "images\" & fast1_nat & ".jpg"
            fast1Flag(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            If IO.File.Exists(fast1flag_path) Then
                fast1Flag(rsn).ImageLocation = fast1flag_path
                fast1Flag(rsn).Load()
            Else
                fast1flag_path = database.getTools.pfad & "images\default.jpg"
                If IO.File.Exists(fast1flag_path) Then
                    fast1Flag(rsn).ImageLocation = fast1flag_path
                    fast1Flag(rsn).Load()
                End If
            End If

        End If
        fast2_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getFastest2
        If fast2_nr <> -1 Then
            fast2Box(rsn).Controls.Add(fast2Flag(rsn))
            fast2(rsn).Text = database.getRaceSerie(rsn).getDriver(fast2_nr).getName
            Dim fast2_nat As String = database.getRaceSerie(rsn).getDriver(fast2_nr).getNation
            Dim fast2flag_path As String = database.getTools.pfad & "images\" & fast2_nat & ".jpg"
            fast2Flag(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            If IO.File.Exists(fast2flag_path) Then
                fast2Flag(rsn).ImageLocation = fast2flag_path
                fast2Flag(rsn).Load()
            Else
                fast2flag_path = database.getTools.pfad & "images\default.jpg"
                If IO.File.Exists(fast2flag_path) Then
                    fast2Flag(rsn).ImageLocation = fast2flag_path
                    fast2Flag(rsn).Load()
                End If
            End If
        End If
        fast3_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getFastest3

        If fast3_nr <> -1 Then
            fast3Box(rsn).Controls.Add(fast3Flag(rsn))
            fast3(rsn).Text = database.getRaceSerie(rsn).getDriver(fast3_nr).getName
            Dim fast3_nat As String = database.getRaceSerie(rsn).getDriver(fast3_nr).getNation
            Dim fast3flag_path As String = database.getTools.pfad & "images\" & fast3_nat & ".jpg"
            fast3Flag(rsn).SizeMode = PictureBoxSizeMode.StretchImage
            If IO.File.Exists(fast3flag_path) Then
                fast3Flag(rsn).ImageLocation = fast3flag_path
                fast3Flag(rsn).Load()
            Else
                fast3flag_path = database.getTools.pfad & "images\default.jpg"
                If IO.File.Exists(fast3flag_path) Then
                    fast3Flag(rsn).ImageLocation = fast3flag_path
                    fast3Flag(rsn).Load()
                End If
            End If
        End If


        ' Builds the rows of the first race in two columns, with even indexes on the left and odd
        ' ones on the right. Slots with -1 are skipped but keep their place, so later positions
        ' still show their index-based number.
        For i = 0 To f1_listenlaenge(rsn) - 1

            If database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult1(i) <> -1 Then

                ' Each row gets new controls that overwrite slots of the shared arrays; the
                ' controls those slots held before were disposed together with the old panel.
                f1_liste(rsn, i) = New Label
                nr_liste(rsn, i) = New Label
                flaggen_liste(rsn, i) = New PictureBox

                With nr_liste(rsn, i)
                    ' y is 13 * i plus 10 on the left and plus 6 on the right, so each pair
                    ' advances by 26 pixels and the right entry sits 9 pixels lower; for example,
                    ' i = 0 gives 10, i = 1 gives 19, i = 2 gives 36 and i = 3 gives 45.
                    If i Mod 2 = 0 Then

                        .SetBounds(3, 13 * i + 10, 25, 20)
                    Else

                        .SetBounds(188, 13 * i + 6, 25, 20)
                    End If
                    ' The position number comes from the index; for example, index 4 shows 5).
                    f1_nr = i + 1
                    .Text = CStr(f1_nr) & ")"
                    .TextAlign = ContentAlignment.TopCenter
                End With
                With f1_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        ' Names start at x 55 on the left and at x 240 on the right, after the
                        ' number and the flag.
                        .SetBounds(55, 13 * i + 10, 130, 20)
                    Else

                        .SetBounds(240, 13 * i + 6, 130, 20)
                    End If
                    ' The result slot holds the driver index within the series, which is used for
                    ' both the name and the nation.
                    f1_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult1(i)
                    .Text = database.getRaceSerie(rsn).getDriver(f1_nr).getName
                    AddHandler .Click, AddressOf liste_Click
                    .ForeColor = Color.Blue

                End With
                With flaggen_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(30, 13 * i + 10, 20, 13)
                    Else

                        .SetBounds(215, 13 * i + 6, 20, 13)
                    End If

                    .SizeMode = PictureBoxSizeMode.StretchImage
                    f1_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult1(i)
                    Dim f1_nationality As String = database.getRaceSerie(rsn).getDriver(f1_nr).getNation
                    Dim f1_flagpath As String = database.getTools.pfad & "images\" & f1_nationality & ".jpg"
                    If IO.File.Exists(f1_flagpath) Then
                        .ImageLocation = f1_flagpath
                        .Load()
                    Else
                        f1_flagpath = database.getTools.pfad & "images\default.jpg"
                        If IO.File.Exists(f1_flagpath) Then
                            .ImageLocation = f1_flagpath
                            .Load()
                        End If
                    End If
                End With

                ' Rows go into the panel that clearPage made, so the next clearPage disposes them.
                pane_res1(rsn).BorderStyle = BorderStyle.FixedSingle
                pane_res1(rsn).Controls.Add(nr_liste(rsn, i))
                pane_res1(rsn).Controls.Add(f1_liste(rsn, i))
                pane_res1(rsn).Controls.Add(flaggen_liste(rsn, i))

            End If
        Next

        ' The second and third race rows follow the same layout and numbering, in their own panels
        ' and arrays.
        For i = 0 To f2_listenlaenge(rsn) - 1


            If database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult2(i) <> -1 Then

                f2_liste(rsn, i) = New Label
                nr2_liste(rsn, i) = New Label
                flaggen2_liste(rsn, i) = New PictureBox

                With nr2_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(3, 13 * i + 10, 25, 20)
                    Else

                        .SetBounds(188, 13 * i + 6, 25, 20)
                    End If
                    f2_nr = i + 1
                    .Text = CStr(f2_nr) & ")"
                    .TextAlign = ContentAlignment.TopCenter
                End With
                With f2_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(55, 13 * i + 10, 130, 20)
                    Else

                        .SetBounds(240, 13 * i + 6, 130, 20)
                    End If
                    f2_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult2(i)
                    .Text = database.getRaceSerie(rsn).getDriver(f2_nr).getName
                    AddHandler .Click, AddressOf liste_Click
                    .ForeColor = Color.Blue
                End With
                With flaggen2_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(30, 13 * i + 10, 20, 13)
                    Else

                        .SetBounds(215, 13 * i + 6, 20, 13)
                    End If
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    f2_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult2(i)
                    Dim f2_nationality As String = database.getRaceSerie(rsn).getDriver(f2_nr).getNation
                    Dim f2_flagpath As String = database.getTools.pfad & "images\" & f2_nationality & ".jpg"
                    If IO.File.Exists(f2_flagpath) Then
                        .ImageLocation = f2_flagpath
                        .Load()
                    Else
                        f2_flagpath = database.getTools.pfad & "images\default.jpg"
                        If IO.File.Exists(f2_flagpath) Then
                            .ImageLocation = f2_flagpath
                            .Load()
                        End If
                    End If
                End With

                ' Rows of the second race go into pane_res2 even on a one-race weekend; they are
                ' built but not shown then, because TabResult2 is not in TabResults.
                pane_res2(rsn).BorderStyle = BorderStyle.FixedSingle
                pane_res2(rsn).Controls.Add(nr2_liste(rsn, i))
                pane_res2(rsn).Controls.Add(f2_liste(rsn, i))
                pane_res2(rsn).Controls.Add(flaggen2_liste(rsn, i))

            End If
        Next

        For i = 0 To f3_listenlaenge(rsn) - 1
            If database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult3(i) <> -1 Then

                f3_liste(rsn, i) = New Label
                nr3_liste(rsn, i) = New Label
                flaggen3_liste(rsn, i) = New PictureBox

                With nr3_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(3, 13 * i + 10, 25, 20)
                    Else

                        .SetBounds(188, 13 * i + 6, 25, 20)
                    End If
                    f3_nr = i + 1
                    .Text = CStr(f3_nr) & ")"
                    .TextAlign = ContentAlignment.TopCenter
                End With
                With f3_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(55, 13 * i + 10, 130, 20)
                    Else

                        .SetBounds(240, 13 * i + 6, 130, 20)
                    End If
                    f3_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult3(i)
                    .Text = database.getRaceSerie(rsn).getDriver(f3_nr).getName
                    AddHandler .Click, AddressOf liste_Click
                    .ForeColor = Color.Blue
                End With
                With flaggen3_liste(rsn, i)
                    If i Mod 2 = 0 Then

                        .SetBounds(30, 13 * i + 10, 20, 13)
                    Else

                        .SetBounds(215, 13 * i + 6, 20, 13)
                    End If

                    .SizeMode = PictureBoxSizeMode.StretchImage
                    f3_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(racenr).getResult3(i)
                    Dim f3_nationality As String = database.getRaceSerie(rsn).getDriver(f3_nr).getNation
                    Dim f3_flagpath As String = database.getTools.pfad & "images\" & f3_nationality & ".jpg"
                    If IO.File.Exists(f3_flagpath) Then
                        .ImageLocation = f3_flagpath
                        .Load()
                    Else
                        f3_flagpath = database.getTools.pfad & "images\default.jpg"
                        If IO.File.Exists(f3_flagpath) Then
                            .ImageLocation = f3_flagpath
                            .Load()
                        End If
                    End If
                End With

                ' The third race's rows are visible only when the weekend has three races, the
                ' only case in which TabResult3 joins TabResults.
                pane_res3(rsn).BorderStyle = BorderStyle.FixedSingle
                pane_res3(rsn).Controls.Add(nr3_liste(rsn, i))
                pane_res3(rsn).Controls.Add(f3_liste(rsn, i))
                pane_res3(rsn).Controls.Add(flaggen3_liste(rsn, i))
            End If
        Next
        ' The arrows are set last, from aktRace, which every caller has already moved to racenr.
        repaint_pfeil(rsn)
    End Sub

    ''' <summary>
    ''' Gives the race arrows their pictures according to the race position: at race 0 the left
    ''' arrow gets pflinks2, at the last race (maxRaces - 1) the right arrow gets pfrechts2, and
    ''' otherwise both get the plain pictures. The race-0 test is checked first. Image.FromFile
    ''' throws an exception when a picture file is missing, since nothing checks for it here.
    ''' </summary>
    Private Sub repaint_pfeil(ByVal rsn As Integer)
        Dim path As String
        ' Each call reads the arrows from file again, so the pictures shown so far are released.
        If button_prevR(rsn).Image IsNot Nothing Then button_prevR(rsn).Image.Dispose()
        If button_nextR(rsn).Image IsNot Nothing Then button_nextR(rsn).Image.Dispose()
        If aktRace(rsn) = 0 Then
            path = database.getTools.pfad & "images\system\pflinks2.gif"
            button_prevR(rsn).Image = Image.FromFile(path)
            path = database.getTools.pfad & "images\system\pfrechts.gif"
            button_nextR(rsn).Image = Image.FromFile(path)
        Else
            path = database.getTools.pfad & "images\system\pflinks.gif"
            button_prevR(rsn).Image = Image.FromFile(path)
            If aktRace(rsn) = maxRaces(rsn) - 1 Then
                path = database.getTools.pfad & "images\system\pfrechts2.gif"
                button_nextR(rsn).Image = Image.FromFile(path)
            Else
                path = database.getTools.pfad & "images\system\pfrechts.gif"
                button_nextR(rsn).Image = Image.FromFile(path)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recolors the existing race labels, red for racenr and green for the rest, without rebuilding
    ''' the list, then sets the arrows. The labels for 0 to maxRaces - 1 must already exist from
    ''' load_RaceList for the same season.
    ''' </summary>
    Private Sub repaint_RaceList(ByVal rsn As Integer, ByVal racenr As Integer)
        For i As Integer = 0 To maxRaces(rsn) - 1
            With race(rsn, i)
                If racenr <> i Then
                    .ForeColor = Color.Green
                Else
                    .ForeColor = Color.Red
                End If
            End With
        Next
        repaint_pfeil(rsn)
    End Sub

    ''' <summary>
    ''' Disposing the old panel also disposes its race rows; the new 245 by 320 panel scrolls inside
    ''' the 258 by 340 frame. The header controls leave the page as well, so a season without races
    ''' shows no race header from before, and load_RaceList puts them back.
    ''' </summary>
    Private Sub clearRaceList(ByVal rsn As Integer)
        racelistBox(rsn).Controls.Remove(racelist(rsn))
        racelist(rsn).Dispose()
        racelist(rsn) = New Panel
        racelist(rsn).SetBounds(5, 15, 245, 320)
        racelist(rsn).AutoScroll = True
        racelistBox(rsn).Controls.Add(racelist(rsn))
        Tabpages(rsn).Controls.Remove(gp_von2(rsn))
        Tabpages(rsn).Controls.Remove(gp_von_nr(rsn))
        Tabpages(rsn).Controls.Remove(gp_vonImg(rsn))
        Tabpages(rsn).Controls.Remove(streckenbild(rsn))
    End Sub

    ''' <summary>
    ''' Rebuilds the race list of a season with one row per race (number, country flag and "country
    ''' / track" label), showing racenr in red and the rest in green. It reads maxRaces, which
    ''' show_Saison set, and writes into race arrays whose bound show_Race has already grown.
    ''' </summary>
    Private Sub load_RaceList(ByVal rsn As Integer, ByVal saison As Integer, ByVal racenr As Integer)
        Dim track_nr As Integer
        Dim track_name As String
        Dim nation As String

        clearRaceList(rsn)
        Tabpages(rsn).Controls.Add(gp_von2(rsn))
        Tabpages(rsn).Controls.Add(gp_von_nr(rsn))
        Tabpages(rsn).Controls.Add(gp_vonImg(rsn))
        Tabpages(rsn).Controls.Add(streckenbild(rsn))

        For i = 0 To maxRaces(rsn) - 1
            If maxRaces(rsn) > 0 Then
                race(rsn, i) = New Label
                race_Flag(rsn, i) = New PictureBox
                race_Nr(rsn, i) = New Label

                With race_Nr(rsn, i)
                    ' Rows are 20 pixels apart starting at y 5; for example, the fourth race (i =
                    ' 3) sits at y 65.
                    .SetBounds(0, 20 * i + 5, 25, 20)
                    Dim Rnr As Integer = i + 1
                    .Text = CStr(Rnr) & ")"
                    .TextAlign = ContentAlignment.TopCenter
                End With

                With race(rsn, i)

                    .SetBounds(55, 20 * i + 5, 170, 20)
                    ' The track name is found through the race ID, just as in the header built by
                    ' show_Race.
                    track_nr = database.getRaceSerie(rsn).getSaison(saison).getRace(i).getID
                    nation = database.getRaceSerie(rsn).getSaison(saison).getRace(i).getCountry
                    track_name = database.getRaceSerie(rsn).getTrack(track_nr).getName
                    .Text = nation & " / " & track_name
                    ' Each row is clickable; liste_Click finds the race by matching the label and
                    ' shows it.
                    AddHandler .Click, AddressOf liste_Click
                    If racenr <> i Then
                        .ForeColor = Color.Green
                    Else
                        .ForeColor = Color.Red
                    End If

                End With
                With race_Flag(rsn, i)
                    .SetBounds(30, 20 * i + 5, 20, 13)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    Dim gp_nation As String = database.getRaceSerie(rsn).getSaison(saison).getRace(i).getCountry
                    Dim gpflag_path As String = database.getTools.pfad & "images\" & gp_nation & ".jpg"
                    If IO.File.Exists(gpflag_path) Then
                        .ImageLocation = gpflag_path
                        .Load()

                    Else

                        gpflag_path = database.getTools.pfad & "images\default.jpg"
                        If IO.File.Exists(gpflag_path) Then
                            .ImageLocation = gpflag_path
                            .Load()

                        End If
                    End If
                End With

                racelist(rsn).Controls.Add(race(rsn, i))
                racelist(rsn).Controls.Add(race_Flag(rsn, i))
                racelist(rsn).Controls.Add(race_Nr(rsn, i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True when isbig is not below any entry of compare for the tabs built so far (indexes
    ''' below nrOfTabpages), meaning isbig may become the new shared bound; ties also return True.
    ''' While loadFrame builds a series, its own entry is not counted yet. Example: compare {12, 10}
    ''' with two tabs and isbig 10 from series 1 gives False, because 12 is larger.
    ''' </summary>
    Private Function biggest(ByVal isbig As Integer, ByVal compare() As Integer) As Boolean
        Dim retVal As Boolean = True
        For i As Integer = 0 To nrOfTabpages - 1
            If compare(i) > isbig Then
                retVal = False
            End If
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Handles every button of every series page. It walks the built series and checks the sender
    ''' against each stored button by reference, so a click acts only on the series that owns the
    ''' button; series without seasons are skipped.
    ''' </summary>
    Private Sub backvorklick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim btn As Button
        btn = CType(sender, Button)
        For i As Integer = 0 To nrOfTabpages - 1
            If database.getRaceSerie(i).getNrOfSaisons <> 0 Then
                If button_zurueck(i) Is btn Then
                    ' At the first season nothing happens; otherwise a step back shows that
                    ' season, starting from its first race.
                    If aktSaison(i) <> 0 Then
                        aktSaison(i) = aktSaison(i) - 1
                        If aktSaison(i) < 0 Then
                            aktSaison(i) = 0
                        End If
                        show_Saison(i, aktSaison(i))
                    End If
                End If
                If button_10zurueck(i) Is btn Then
                    If aktSaison(i) <> 0 Then
                        ' A step of ten back is cut at 0; for example, season 7 goes to -3 and
                        ' then to 0.
                        aktSaison(i) = aktSaison(i) - 10
                        If aktSaison(i) < 0 Then
                            aktSaison(i) = 0
                        End If
                        show_Saison(i, aktSaison(i))
                    End If
                End If
                If button_vor(i) Is btn Then
                    ' Steps forward stop at maxSaisons, and nothing happens when the newest season
                    ' is already shown.
                    If aktSaison(i) <> maxSaisons(i) Then
                        aktSaison(i) = aktSaison(i) + 1
                        If aktSaison(i) > maxSaisons(i) Then
                            aktSaison(i) = maxSaisons(i)
                        End If
                        show_Saison(i, aktSaison(i))
                    End If
                End If
                If button_10vor(i) Is btn Then
                    If aktSaison(i) <> maxSaisons(i) Then
                        ' For example, 10vor from season 5 with a maximum of 12 gives 15, which is
                        ' cut to 12.
                        aktSaison(i) = aktSaison(i) + 10
                        If aktSaison(i) > maxSaisons(i) Then
                            aktSaison(i) = maxSaisons(i)
                        End If
                        show_Saison(i, aktSaison(i))
                    End If
                End If
                If button_nextR(i) Is btn Then
                    ' With one race or none there is nothing to step to; otherwise the race moves
                    ' on unless it is already the last one.
                    If database.getRaceSerie(i).getSaison(aktSaison(i)).getNrOfRaces > 1 Then
                        If aktRace(i) <> maxRaces(i) - 1 Then
                            aktRace(i) = aktRace(i) + 1
                            If aktRace(i) > maxRaces(i) - 1 Then
                                aktRace(i) = maxRaces(i) - 1
                            End If
                            ' show_Race redraws the page, while the list only needs recoloring
                            ' through repaint_RaceList, because it stays the same within a season.
                            show_Race(i, aktSaison(i), aktRace(i))
                            repaint_RaceList(i, aktRace(i))
                        End If
                    End If
                End If
                If button_prevR(i) Is btn Then
                    ' At race 0 nothing happens; otherwise the previous race is shown and marked
                    ' in the list.
                    If aktRace(i) <> 0 Then
                        aktRace(i) = aktRace(i) - 1
                        If aktRace(i) < 0 Then
                            aktRace(i) = 0
                        End If
                        show_Race(i, aktSaison(i), aktRace(i))
                        repaint_RaceList(i, aktRace(i))
                    End If
                End If
                If saisonwertung(i) Is btn Then
                    ' The overview form receives the season index and the series number of this
                    ' page.
                    My.Forms.Frame_Saisonwertung.init(database, aktSaison(i), i)
                    My.Forms.Frame_Saisonwertung.Show()
                End If
                ' The year box of every series with seasons is rewritten on each click, whichever
                ' button was pressed, so it follows any season change.
                text_saison(i).Text = CStr(database.getRaceSerie(i).getSaison(aktSaison(i)).getYear)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Handles every clickable label. For each built series it compares the sender with the result
    ''' names, pole and fastest-lap names, race list entries and the track text, then acts on the
    ''' match: driver labels open the driver details with the driver index from that slot, race
    ''' labels switch the race, and the track text opens the track details.
    ''' </summary>
    Private Sub liste_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim btn As Label
        btn = CType(sender, Label)

        For j As Integer = 0 To nrOfTabpages - 1

            ' The loop runs up to the length inclusive; that index is in range because show_Race
            ' sets the second bound to the length itself. Exit For leaves only this loop, and the
            ' checks below still run.
            For i = 0 To f1_listenlaenge(j)
                If f1_liste(j, i) Is btn Then
                    ' The driver index is read again from the result array of the race shown, at
                    ' the same position as the label.
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getResult1(i), j)
                    My.Forms.Frame_Fahrerdetails.Show()
                    Exit For
                End If
            Next
            For i = 0 To f2_listenlaenge(j)
                If f2_liste(j, i) Is btn Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getResult2(i), j)
                    My.Forms.Frame_Fahrerdetails.Show()
                    Exit For
                End If
            Next

            ' Same search in the labels of the third race.
            For i = 0 To f3_listenlaenge(j)
                If f3_liste(j, i) Is btn Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getResult3(i), j)
                    My.Forms.Frame_Fahrerdetails.Show()
                    Exit For
                End If
            Next

            If pole1(j) Is btn Then
                ' The pole label stays clickable with empty text, so the -1 test keeps the details
                ' form from opening when there is no driver.
                If database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getPole1 <> -1 Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getPole1, j)
                    My.Forms.Frame_Fahrerdetails.Show()
                End If
            End If
            If pole2(j) Is btn Then
                If database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getPole2 <> -1 Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getPole2, j)
                    My.Forms.Frame_Fahrerdetails.Show()
                End If
            End If
            If pole3(j) Is btn Then
                If database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getPole3 <> -1 Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getPole3, j)
                    My.Forms.Frame_Fahrerdetails.Show()
                End If
            End If
            ' Fastest-lap labels follow the same rule as the pole labels.
            If fast1(j) Is btn Then
                If database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getFastest1 <> -1 Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getFastest1, j)
                    My.Forms.Frame_Fahrerdetails.Show()
                End If

            End If
            If fast2(j) Is btn Then
                If database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getFastest2 <> -1 Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getFastest2, j)
                    My.Forms.Frame_Fahrerdetails.Show()
                End If
            End If
            If fast3(j) Is btn Then
                If database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getFastest3 <> -1 Then
                    My.Forms.Frame_Fahrerdetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getFastest3, j)
                    My.Forms.Frame_Fahrerdetails.Show()
                End If
            End If

            For i As Integer = 0 To maxRaces(j) - 1
                If race(j, i) Is btn Then
                    ' Clicking the race already shown does nothing; otherwise that race becomes
                    ' current and the list is recolored.
                    If aktRace(j) <> i Then
                        aktRace(j) = i
                        show_Race(j, aktSaison(j), i)
                        repaint_RaceList(j, i)
                    End If
                End If
            Next
            If gp_von2(j) Is btn Then
                ' The race ID is passed as the track number, the same value show_Race uses to find
                ' the track name.
                My.Forms.Frame_Streckendetails.init(database, database.getRaceSerie(j).getSaison(aktSaison(j)).getRace(aktRace(j)).getID, j)
                My.Forms.Frame_Streckendetails.Show()
            End If
        Next

    End Sub

End Class
