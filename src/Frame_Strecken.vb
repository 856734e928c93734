''' <summary>
''' Shows, for each race series in the Database, a tab with the race calendar of one season: date,
''' track and three driver columns with flag images, plus buttons that step through the seasons.
''' init rebuilds all tabs through initTabPages, fills every tab with loadSaison and then sizes the
''' window with selectPage. The season buttons change that series' entry in aktSaison and then run
''' selectPage and loadSaison again. The control arrays are indexed by series number first and by
''' row second, and labelClick finds a clicked label by reference in them to open the track or
''' driver detail form. initTabPages must set aktSaison and maxSaisons before loadSaison or a button
''' handler reads them.
''' </summary>
Public Class Frame_Strecken
    Private database As Database
    Private aktTab As Integer
    ''' <summary>
    ''' Per series, the index of the season being shown. initTabPages starts it at the last season,
    ''' which is the season count minus 1, so it is -1 for a series with no seasons. buttonClick
    ''' keeps it between 0 and maxSaisons.
    ''' </summary>
    Private aktSaison(0) As Integer
    ''' <summary>
    ''' Upper bound of the first dimension of the row-label and flag arrays, so they hold series
    ''' indices 0 through 50. ReDim Preserve can only grow the last dimension, so this bound stays
    ''' fixed after declaration.
    ''' </summary>
    Private maxTabs As Integer = 50
    ''' <summary>
    ''' Per series, the index of the last season (season count minus 1). buttonClick uses it as the
    ''' upper limit when stepping forward.
    ''' </summary>
    Private maxSaisons(0) As Integer
    ''' <summary>
    ''' Largest race count loadSaison has seen across all series so far. It is the current upper
    ''' bound of the second dimension of the row arrays, where index 0 is the header row and index r
    ''' is the row of race r-1.
    ''' </summary>
    Private maxListLen As Integer = 0
    Private topLabel(0) As Label
    Private raceSeriesLabel(0) As Label
    ''' <summary>
    ''' Row controls per series and row. They start with a second dimension of 0 and are grown by
    ''' loadSaison. Each reload replaces only the entries it creates, so a slot can still refer to a
    ''' control that was disposed with an earlier season.
    ''' </summary>
    Private datumLabel(maxTabs, 0) As Label
    Private streckeLabel(maxTabs, 0) As Label
    Private sieger1Label(maxTabs, 0) As Label
    Private sieger2Label(maxTabs, 0) As Label
    Private sieger3Label(maxTabs, 0) As Label
    ''' <summary>
    ''' Flag images beside the three driver columns, one box per driver cell.
    ''' </summary>
    Private land1(maxTabs, 0) As PictureBox
    Private land2(maxTabs, 0) As PictureBox
    Private land3(maxTabs, 0) As PictureBox
    ''' <summary>
    ''' One panel per series tab holds all rows of the shown season; selectPage sizes it and
    ''' loadSaison fills it.
    ''' </summary>
    Private panel(0) As Panel
    Private button_vor(0) As Button
    Private button_zurueck(0) As Button
    Private button_10vor(0) As Button
    Private button_10zurueck(0) As Button
    Private text_saison(0) As TextBox
    Private tabpages(0) As TabPage

    ''' <summary>
    ''' Rebuilds the whole form for the current contents of datab and shows tab tabNr. The order
    ''' matters: initTabPages must create the pages, panels and aktSaison entries before loadSaison
    ''' fills them. selectPage comes last because it reads that tab's panel and chosen season.
    ''' </summary>
    Public Sub init(ByVal datab As Database, ByVal tabNr As Integer)
        database = datab
        aktTab = tabNr
        ' The tabs of an earlier call are disposed. When the focus is on a tab page, Mono moves it to
        ' the TabControl as the page goes, which then reads a tab from its empty list; the
        ' TabControl takes the focus first.
        If TabControl1.Contains(Me.ActiveControl) Then TabControl1.Select()
        ' ToList takes a copy, so disposing a page, which also removes it from
        ' TabControl1.Controls, does not change the collection being walked.
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()
        initTabPages()
        Me.BringToFront()
        ' The form takes its opacity from the tools object of the database.
        Me.Opacity = database.getTools().getOpacity()
        Dim i As Integer
        ' Every series is filled here, not only the visible one, so switching tabs afterwards only
        ' resizes and needs no loading.
        For i = 0 To database.getNrOfRaceSeries() - 1
            Call loadSaison(i)
        Next
        Call selectPage(tabNr)
    End Sub

    ''' <summary>
    ''' Selects the tab and sizes the panel, the TabControl and the form to the season that
    ''' aktSaison holds for that series. A series without seasons leaves all sizes as they are. The
    ''' tab number is also the series number, because initTabPages adds one page per series in
    ''' order. tabNr has no declared type, so it arrives as Object and is converted where it is
    ''' used.
    ''' </summary>
    Private Sub selectPage(ByVal tabNr)
        ' When the index actually changes, SelectedIndexChanged fires, so TabPage_Changed runs
        ' selectPage once more for the same tab before this call goes on.
        TabControl1.SelectedIndex = tabNr
        Dim RsN As Integer = tabNr
        If database.getRaceSerie(tabNr).getNrOfSaisons <> 0 Then
            ' The width is fixed at 795. The TabControl is 15 wider and the form 35 wider than the
            ' panel.
            panel(RsN).Width = 795
            TabControl1.Width = panel(RsN).Width + 15
            Me.Width = panel(RsN).Width + 35
            ' Each race row is 20 pixels high, plus one header row. With 10 races the panel is
            ' 10*20+20 = 220, the TabControl 315 and the form 355. From 24 races on, the sizes
            ' stay at 520, 615 and 655, and the panel's AutoScroll (set in loadSaison) reaches the
            ' remaining rows.
            If database.getRaceSerie(RsN).getSaison(aktSaison(RsN)).getNrOfRaces < 24 Then
                panel(RsN).Height = database.getRaceSerie(RsN).getSaison(aktSaison(RsN)).getNrOfRaces * 20 + 20
                TabControl1.Height = database.getRaceSerie(RsN).getSaison(aktSaison(RsN)).getNrOfRaces * 20 + 115
                Me.Height = database.getRaceSerie(RsN).getSaison(aktSaison(RsN)).getNrOfRaces * 20 + 155
            Else
                panel(RsN).Height = 520
                TabControl1.Height = 615
                Me.Height = 655
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates one tab page per series, each with its season buttons, season text box, two heading
    ''' labels and an empty row panel, and puts every series on its last season. ReDim Preserve
    ''' sizes the one-dimensional arrays to the current series count. With no series the bound
    ''' becomes -1, which gives empty arrays, and the loop runs zero times.
    ''' </summary>
    Private Sub initTabPages()
        ReDim Preserve aktSaison(database.getNrOfRaceSeries() - 1)
        ReDim Preserve tabpages(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_vor(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_zurueck(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_10vor(database.getNrOfRaceSeries() - 1)
        ReDim Preserve button_10zurueck(database.getNrOfRaceSeries() - 1)
        ReDim Preserve text_saison(database.getNrOfRaceSeries() - 1)
        ReDim Preserve topLabel(database.getNrOfRaceSeries() - 1)
        ReDim Preserve panel(database.getNrOfRaceSeries() - 1)
        ReDim Preserve maxSaisons(database.getNrOfRaceSeries() - 1)
        ReDim Preserve raceSeriesLabel(database.getNrOfRaceSeries() - 1)
        TabControl1.Controls.Clear()
        Dim i As Integer
        For i = 0 To database.getNrOfRaceSeries() - 1
            ' For a series with no seasons this is -1. The button handlers skip such series, so
            ' they never use that value.
            maxSaisons(i) = database.getRaceSerie(i).getNrOfSaisons() - 1
            tabpages(i) = New TabPage
            tabpages(i).Text = database.getRaceSerie(i).getName()
            TabControl1.Controls.Add(tabpages(i))
            button_vor(i) = New Button
            With button_vor(i)
                .SetBounds(575, 15, 15, 20)
                .Text = ">"
                ' All four season buttons of every tab share buttonClick, which tells them apart
                ' by reference.
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i).Controls.Add(button_vor(i))
            button_zurueck(i) = New Button
            With button_zurueck(i)
                .SetBounds(500, 15, 15, 20)
                .Text = "<"
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i).Controls.Add(button_zurueck(i))
            button_10vor(i) = New Button
            With button_10vor(i)
                .SetBounds(548, 38, 35, 20)
                .Text = ">>"
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i).Controls.Add(button_10vor(i))
            button_10zurueck(i) = New Button
            With button_10zurueck(i)
                .SetBounds(508, 38, 35, 20)
                .Text = "<<"
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i).Controls.Add(button_10zurueck(i))
            text_saison(i) = New TextBox
            With text_saison(i)
                Dim j As Integer
                ' The box shows the year of the last season, the one aktSaison starts at. A series
                ' without seasons shows 0.
                If database.getRaceSerie(i).getNrOfSaisons <> 0 Then
                    j = database.getRaceSerie(i).getNrOfSaisons - 1
                    .Text = database.getRaceSerie(i).getSaison(j).getYear()
                Else
                    .Text = "0"
                End If
                .SetBounds(520, 15, 50, 20)
                .TextAlign = HorizontalAlignment.Center
                .ReadOnly = True
            End With
            tabpages(i).Controls.Add(text_saison(i))
            topLabel(i) = New Label
            With topLabel(i)
                .SetBounds(210, 20, 230, 30)
                ' Placeholder text. loadSaison replaces both heading labels when the series has at
                ' least one season.
                .Text = "Rennkalender " & "0"
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 16, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(topLabel(i))
            raceSeriesLabel(i) = New Label
            With raceSeriesLabel(i)
                .SetBounds(10, 20, 190, 30)
                .Text = "Formel X"
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 16, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            tabpages(i).Controls.Add(raceSeriesLabel(i))
            panel(i) = New Panel
            With panel(i)
                ' These are starting bounds only; selectPage later sets the width and height.
                .SetBounds(8, 70, 633, 280)
            End With
            tabpages(i).Controls.Add(panel(i))
            ' Starts each series on its newest season, which matches the year written into
            ' text_saison above.
            aktSaison(i) = database.getRaceSerie(i).getNrOfSaisons - 1
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the panel of series rsn for the season in aktSaison(rsn): a header row at row 0 and
    ''' one row per race below it, each 20 pixels high. A series without seasons is left as it is.
    ''' The column headings and the three driver values depend on the season's races per weekend.
    ''' labelClick maps a clicked label back through the same choice, so both must be changed
    ''' together.
    ''' </summary>
    Private Sub loadSaison(ByVal rsn As Integer)
        Dim i As Integer
        Dim row As Integer
        Dim j As Integer
        Dim land1_code As String
        Dim land2_code As String
        Dim land3_code As String
        Dim land1_temppfad As String
        Dim land2_temppfad As String
        Dim land3_temppfad As String
        If database.getRaceSerie(rsn).getNrOfSaisons <> 0 Then
            ' The row arrays are shared by all series, so their second dimension only grows, to
            ' the longest season loaded so far. For example, after seasons of 17 and 22 races the
            ' bound is 22, and index 22 is the last race's row. Only the last dimension changes,
            ' as ReDim Preserve requires.
            If maxListLen < database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getNrOfRaces Then
                maxListLen = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getNrOfRaces
                ReDim Preserve datumLabel(maxTabs, maxListLen)
                ReDim Preserve streckeLabel(maxTabs, maxListLen)
                ReDim Preserve sieger1Label(maxTabs, maxListLen)
                ReDim Preserve sieger2Label(maxTabs, maxListLen)
                ReDim Preserve sieger3Label(maxTabs, maxListLen)
                ReDim Preserve land1(maxTabs, maxListLen)
                ReDim Preserve land2(maxTabs, maxListLen)
                ReDim Preserve land3(maxTabs, maxListLen)
            End If
            panel(rsn).AutoScroll = True
            ' Clearing removes and disposes the previous season's rows from the panel before the new
            ' season is built.
            For Each c As Control In panel(rsn).Controls.Cast(Of Control)().ToList()
                c.Dispose()
            Next
            panel(rsn).Controls.Clear()
            ' The headings are set here because initTabPages only wrote placeholders.
            topLabel(rsn).Text = "Rennkalender " & database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getYear()
            raceSeriesLabel(rsn).Text = database.getRaceSerie(rsn).getName()
            datumLabel(rsn, 0) = New Label
            With datumLabel(rsn, 0)
                .Text = "Datum"
                .SetBounds(5, 0, 50, 20)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            panel(rsn).Controls.Add(datumLabel(rsn, 0))
            streckeLabel(rsn, 0) = New Label
            With streckeLabel(rsn, 0)
                .Text = "Strecke"
                .SetBounds(76, 0, 60, 20)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            panel(rsn).Controls.Add(streckeLabel(rsn, 0))
            sieger1Label(rsn, 0) = New Label
            With sieger1Label(rsn, 0)
                ' Headings are chosen for 1, 2 or 3 races per weekend; any other value leaves the
                ' heading text empty. Each heading starts 25 pixels left of its column's names,
                ' where the flag sits.
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 1 Then
                    .Text = "Schnellste Runde"
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 2 Then
                    .Text = "Pole (1. Rennen)"
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 3 Then
                    .Text = "Sieger (1. Rennen)"
                End If
                .SetBounds(253, 0, 130, 20)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            panel(rsn).Controls.Add(sieger1Label(rsn, 0))
            sieger2Label(rsn, 0) = New Label
            With sieger2Label(rsn, 0)
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 1 Then
                    .Text = "Pole"
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 2 Then
                    .Text = "Sieger (1. Rennen)"
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 3 Then
                    .Text = "Sieger (2. Rennen)"
                End If
                .SetBounds(428, 0, 130, 20)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            sieger3Label(rsn, 0) = New Label
            With sieger3Label(rsn, 0)
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 1 Then
                    .Text = "Sieger"
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 2 Then
                    .Text = "Sieger (2. Rennen)"
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 3 Then
                    .Text = "Sieger (3. Rennen)"
                End If
                .SetBounds(603, 0, 130, 20)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With
            panel(rsn).Controls.Add(sieger2Label(rsn, 0))
            panel(rsn).Controls.Add(sieger3Label(rsn, 0))
            ' The row number is the race index plus 1, so race 0 sits at y = 20, under the
            ' headings at y = 0.
            For i = 0 To database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getNrOfRaces - 1
                row = i + 1
                datumLabel(rsn, row) = New Label
                With datumLabel(rsn, row)
                    .Text = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getDate
                    .SetBounds(5, 20 * row, 70, 20)
                End With
                panel(rsn).Controls.Add(datumLabel(rsn, row))
                streckeLabel(rsn, row) = New Label
                With streckeLabel(rsn, row)
                    ' The race ID serves as the index into the series' track list, and labelClick
                    ' passes the same ID to the track detail form. The label shows the race's
                    ' country code, then the track name.
                    j = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getID
                    land1_code = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getCountry
                    .Text = land1_code & " / " & database.getRaceSerie(rsn).getTrack(j).getName
                    .ForeColor = Drawing.Color.Green
                    .SetBounds(76, 20 * row, 160, 20)
                    ' Green, clickable track label; labelClick opens the track details for it.
                    AddHandler .Click, AddressOf labelClick
                End With
                panel(rsn).Controls.Add(streckeLabel(rsn, row))
                ' -1 means there is no driver for that column. The value stays -1 when races per
                ' weekend is not 1, 2 or 3, and then no label or flag is created for that cell.
                Dim fastest1 As Integer = -1
                Dim pole1 As Integer = -1
                Dim sieger1 As Integer = -1
                ' With one race per weekend the columns are fastest lap, pole and the first entry
                ' of result 1. With two they are pole and the first entries of results 1 and 2.
                ' With three they are the first entries of results 1, 2 and 3.
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 1 Then
                    fastest1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getFastest1()
                    pole1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getPole1()
                    sieger1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getResult1()(0)
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 2 Then
                    fastest1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getPole1()
                    pole1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getResult1()(0)
                    sieger1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getResult2()(0)
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRacesPerWeekend() = 3 Then
                    fastest1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getResult1()(0)
                    pole1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getResult2()(0)
                    sieger1 = database.getRaceSerie(rsn).getSaison(aktSaison(rsn)).getRace(i).getResult3()(0)
                End If
                ' The driver index picks the name from the series' driver list, and the blue label
                ' is clickable through labelClick.
                If fastest1 <> -1 Then
                    sieger1Label(rsn, row) = New Label
                    With sieger1Label(rsn, row)
                        .Text = database.getRaceSerie(rsn).getDriver(fastest1).getName
                        .ForeColor = Drawing.Color.Blue
                        .SetBounds(283, 20 * row, 130, 20)
                        AddHandler .Click, AddressOf labelClick
                    End With
                    panel(rsn).Controls.Add(sieger1Label(rsn, row))
                    ' Flag boxes are stored by race index i, while the labels of the same row are
                    ' stored by row.
                    land1(rsn, i) = New PictureBox
                    With land1(rsn, i)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .SetBounds(258, 20 * row + 2, 20, 13)
                        land1_code = database.getRaceSerie(rsn).getDriver(fastest1).getNation
                        ' The flag file is looked up under the tools path as images\<nation>.jpg.
                        ' If it is missing, images\default.jpg is used, and if that is missing too
                        ' the box stays empty. Load reads the file at once.
                        land1_temppfad = database.getTools().pfad & "images\" & land1_code & ".jpg"
                        If System.IO.File.Exists(land1_temppfad) Then
                            .ImageLocation = land1_temppfad
                            .Load()
                        Else
                            land1_temppfad = database.getTools().pfad & "images\" & "default.jpg"
                            If System.IO.File.Exists(land1_temppfad) Then
                                .ImageLocation = land1_temppfad
                                .Load()
                            End If
                        End If
                    End With
                    panel(rsn).Controls.Add(land1(rsn, i))
                End If
                ' Same pattern as the first column: names at x 458, flags at x 433.
                If pole1 <> -1 Then
                    sieger2Label(rsn, row) = New Label
                    With sieger2Label(rsn, row)
                        .Text = database.getRaceSerie(rsn).getDriver(pole1).getName
                        .ForeColor = Drawing.Color.Blue
                        .SetBounds(458, 20 * row, 130, 20)
                        AddHandler .Click, AddressOf labelClick
                    End With
                    panel(rsn).Controls.Add(sieger2Label(rsn, row))
                    land2(rsn, i) = New PictureBox
                    With land2(rsn, i)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .SetBounds(433, 20 * row + 2, 20, 13)
                        land2_code = database.getRaceSerie(rsn).getDriver(pole1).getNation
                        land2_temppfad = database.getTools().pfad & "images\" & land2_code & ".jpg"
                        If System.IO.File.Exists(land2_temppfad) Then
                            .ImageLocation = land2_temppfad
                            .Load()
                        Else
                            land2_temppfad = database.getTools().pfad & "images\" & "default.jpg"
                            If System.IO.File.Exists(land2_temppfad) Then
                                .ImageLocation = land2_temppfad
                                .Load()
                            End If
                        End If
                    End With
                    panel(rsn).Controls.Add(land2(rsn, i))
                End If
                ' Same pattern as the first column: names at x 633, flags at x 608.
                If sieger1 <> -1 Then
                    sieger3Label(rsn, row) = New Label
                    With sieger3Label(rsn, row)
                        .Text = database.getRaceSerie(rsn).getDriver(sieger1).getName
                        .ForeColor = Drawing.Color.Blue
                        .SetBounds(633, 20 * row, 130, 20)
                        AddHandler .Click, AddressOf labelClick
                    End With
                    panel(rsn).Controls.Add(sieger3Label(rsn, row))
                    land3(rsn, i) = New PictureBox
                    With land3(rsn, i)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .SetBounds(608, 20 * row + 2, 20, 13)
                        land3_code = database.getRaceSerie(rsn).getDriver(sieger1).getNation
                        land3_temppfad = database.getTools().pfad & "images\" & land3_code & ".jpg"
                        If System.IO.File.Exists(land3_temppfad) Then
                            .ImageLocation = land3_temppfad
                            .Load()
                        Else
                            land3_temppfad = database.getTools().pfad & "images\" & "default.jpg"
                            If System.IO.File.Exists(land3_temppfad) Then
                                .ImageLocation = land3_temppfad
                                .Load()
                            End If
                        End If
                    End With
                    panel(rsn).Controls.Add(land3(rsn, i))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the series the clicked button belongs to by comparing it with each series' four
    ''' buttons. It then moves aktSaison by 1 or 10, clamps it to the range 0 to maxSaisons, and
    ''' resizes and reloads that series. A button at its limit, the first or last season, changes
    ''' nothing.
    ''' </summary>
    Private Sub buttonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myButton As Button = sender
        Dim i As Integer
        For i = 0 To database.getNrOfRaceSeries() - 1
            If database.getRaceSerie(i).getNrOfSaisons <> 0 Then
                If button_zurueck(i) Is myButton Then
                    If aktSaison(i) <> 0 Then
                        aktSaison(i) = aktSaison(i) - 1
                        ' A step of 10 can pass the end. Going back from season 3 gives -7, which
                        ' is clamped to 0.
                        If aktSaison(i) < 0 Then
                            aktSaison(i) = 0
                        End If
                        ' selectPage runs before loadSaison so the sizes already follow the new
                        ' season's race count. It uses the selected tab, which is the visible page
                        ' holding the clicked button.
                        Call selectPage(TabControl1.SelectedIndex)
                        Call loadSaison(i)
                    End If
                End If
                If button_10zurueck(i) Is myButton Then
                    If aktSaison(i) <> 0 Then
                        aktSaison(i) = aktSaison(i) - 10
                        If aktSaison(i) < 0 Then
                            aktSaison(i) = 0
                        End If
                        Call selectPage(TabControl1.SelectedIndex)
                        Call loadSaison(i)
                    End If
                End If
                If button_vor(i) Is myButton Then
                    If aktSaison(i) <> maxSaisons(i) Then
                        aktSaison(i) = aktSaison(i) + 1
                        If aktSaison(i) > maxSaisons(i) Then
                            aktSaison(i) = maxSaisons(i)
                        End If
                        Call selectPage(TabControl1.SelectedIndex)
                        Call loadSaison(i)
                    End If
                End If
                If button_10vor(i) Is myButton Then
                    If aktSaison(i) <> maxSaisons(i) Then
                        aktSaison(i) = aktSaison(i) + 10
                        ' Going forward from season 8 with maxSaisons 12 gives 18, which is
                        ' clamped to 12.
                        If aktSaison(i) > maxSaisons(i) Then
                            aktSaison(i) = maxSaisons(i)
                        End If
                        Call selectPage(TabControl1.SelectedIndex)
                        Call loadSaison(i)
                    End If
                End If
                ' This runs for every series with seasons on each click, so every year box is
                ' refreshed, not only the clicked series' box.
                text_saison(i).Text = database.getRaceSerie(i).getSaison(aktSaison(i)).getYear()
            End If
        Next
    End Sub

    ' Diese Methode wird aufgerufen, wenn in einem Label geklickt wurde.
    Private Sub labelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Finds the clicked label by reference among the track and driver label arrays of every
        ' series and opens the matching detail form. Row j stands for race j-1, and j = 0 is the
        ' header row, whose labels have no click handler. The driver index is chosen again from
        ' races per weekend, using the same mapping loadSaison used for that column.
        Dim myLabel As Label = sender
        Dim i As Integer
        Dim j As Integer
        For i = 0 To database.getNrOfRaceSeries() - 1
            If database.getRaceSerie(i).getNrOfSaisons() <> 0 Then
                ' j runs up to the race count, which is the last row. Exit For only ends this
                ' inner loop; the outer loop still checks the other series, which do not hold the
                ' clicked label.
                For j = 0 To database.getRaceSerie(i).getSaison(aktSaison(i)).getNrOfRaces()
                    If streckeLabel(i, j) Is myLabel Then
                        ' The race ID is the same value loadSaison used as the track index, and i
                        ' tells the detail form which series it belongs to.
                        Frame_Streckendetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getID(), i)
                        Frame_Streckendetails.Show()
                        Exit For
                    End If
                    If sieger1Label(i, j) Is myLabel Then
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 1 Then
                            ' init is called only for a races-per-weekend value of 1, 2 or 3. Show
                            ' still runs for other values, with whatever state the driver form
                            ' already has.
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getFastest1(), i)
                        End If
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 2 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getPole1(), i)
                        End If
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 3 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getResult1()(0), i)
                        End If
                        Frame_Fahrerdetails.Show()
                        Exit For
                    End If
                    If sieger2Label(i, j) Is myLabel Then
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 1 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getPole1(), i)
                        End If
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 2 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getResult1()(0), i)
                        End If
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 3 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getResult2()(0), i)
                        End If

                        Frame_Fahrerdetails.Show()
                        Exit For
                    End If
                    If sieger3Label(i, j) Is myLabel Then
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 1 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getResult1()(0), i)
                        End If
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 2 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getResult2()(0), i)
                        End If
                        If database.getRaceSerie(i).getSaison(aktSaison(i)).getRacesPerWeekend() = 3 Then
                            Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getSaison(aktSaison(i)).getRace(j - 1).getResult3()(0), i)
                        End If
                        Frame_Fahrerdetails.Show()
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 while TabControl1 has no pages, such as during the clearing in init.
    ''' Only a real tab leads to resizing.
    ''' </summary>
    Private Sub TabPage_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex >= 0 Then
            selectPage(TabControl1.SelectedIndex)
        End If
    End Sub


End Class
