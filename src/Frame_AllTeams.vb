''' <summary>
''' Shows one tab per race series, each listing that series' teams twenty to a page with position,
''' wins and points, plus arrow buttons for paging, a name search and a clear button. init removes
''' any old tabs and calls loadAllTabs, which builds each tab's controls and fills the display table
''' with the series' team IDs. It then has loadPanel create the label grid, which refreshPanel fills
''' for the current page. All per-series arrays are indexed by series number: display and
''' displayLength say which team IDs are listed and in what order, and racePage says which page is
''' shown. The click handlers find their series by matching the sender against these arrays or
''' through aktRSN, which the tab change handler keeps equal to the selected tab, and clicking a
''' team name opens Frame_Teamdetails for that team.
''' </summary>
Public Class Frame_AllTeams
    Private database As Database

    ''' <summary>
    ''' Fixes the first dimension of display and the label arrays. ReDim Preserve can change only
    ''' the last dimension, so those arrays keep maxTabs + 1 series rows while their column count
    ''' grows.
    ''' </summary>
    Private maxTabs As Integer = 50
    Private tabpages(0) As TabPage
    Private panel(0) As Panel
    Private searchLabel(0) As Label
    Private searchBox(0) As TextBox
    Private searchButton(0) As Button
    Private searchClear(0) As Button
    Private topImage(0) As PictureBox
    ''' <summary>
    ''' Zero-based page number per series; page p shows entries p * 20 to p * 20 + 19 of that
    ''' series' display row.
    ''' </summary>
    Private racePage(0) As Integer
    Private pfback(0) As Button
    Private pfvor(0) As Button

    ''' <summary>
    ''' display(series, n) holds team IDs in the order shown. Only the first displayLength(series)
    ''' entries of a row count, and entries past that may be left over from an earlier search.
    ''' </summary>
    Private display(maxTabs, 0) As Integer
    Private displayLength(0) As Integer

    ''' <summary>
    ''' Series of the selected tab, kept by the tab change handler; searchTeam works on this series.
    ''' </summary>
    Private aktRSN As Integer = 0

    ''' <summary>
    ''' Column 0 holds the header labels and columns 1 to 20 hold the entry rows of the page.
    ''' </summary>
    Private Lpos(maxTabs, 0) As Label
    Private Lname(maxTabs, 0) As Label
    Private Lsiege(maxTabs, 0) As Label
    Private Lpunkte(maxTabs, 0) As Label

    Public Sub init(ByVal datab As Database, ByVal rsn As Integer)
        database = datab
        aktRSN = rsn

        ' Cleared first so calling init again rebuilds the tabs instead of adding a second set.
        ' The old pages are never added again. A focus on a tab page goes to the TabControl
        ' first, as in Frame_AllDrivers.init, or Mono's TabControl reads a tab from its empty list.
        If TabControl1.Contains(ActiveControl) Then TabControl1.Select()
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()
        Me.Opacity = database.getTools.getOpacity
        Me.BringToFront()
        loadAllTabs(rsn)
    End Sub

    ''' <summary>
    ''' Builds the tabs and opens the one of series startRSN. Adding the first tab selects it, and
    ''' the tab change handler then sets aktRSN to 0, so the series is passed on here.
    ''' </summary>
    Private Sub loadAllTabs(ByVal startRSN As Integer)

        ' Each per-series array gets one slot per series. Without Preserve, the references to the
        ' controls of an earlier build are dropped.
        ReDim tabpages(database.getNrOfRaceSeries - 1)
        ReDim panel(database.getNrOfRaceSeries - 1)
        ReDim searchLabel(database.getNrOfRaceSeries - 1)
        ReDim searchBox(database.getNrOfRaceSeries - 1)
        ReDim searchButton(database.getNrOfRaceSeries - 1)
        ReDim searchClear(database.getNrOfRaceSeries - 1)
        ReDim topImage(database.getNrOfRaceSeries - 1)
        ReDim pfback(database.getNrOfRaceSeries - 1)
        ReDim pfvor(database.getNrOfRaceSeries - 1)
        ReDim racePage(database.getNrOfRaceSeries - 1)
        ReDim displayLength(database.getNrOfRaceSeries - 1)

        Dim max As Integer = 0

        For i1 As Integer = 0 To database.getNrOfRaceSeries - 1
            tabpages(i1) = New TabPage
            tabpages(i1).Text = database.getRaceSerie(i1).getName
            TabControl1.Controls.Add(tabpages(i1))

            racePage(i1) = 0

            panel(i1) = New Panel
            With panel(i1)
                .SetBounds(4, 105, 260, 420)
            End With
            tabpages(i1).Controls.Add(panel(i1))

            pfback(i1) = New Button
            With pfback(i1)
                .SetBounds(5, 20, 75, 23)
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i1).Controls.Add(pfback(i1))

            pfvor(i1) = New Button
            With pfvor(i1)
                .SetBounds(170, 20, 75, 23)
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i1).Controls.Add(pfvor(i1))

            searchLabel(i1) = New Label
            With searchLabel(i1)
                .SetBounds(170, 60, 80, 15)
                .Text = "Team suchen:"
            End With
            tabpages(i1).Controls.Add(searchLabel(i1))

            searchBox(i1) = New TextBox
            With searchBox(i1)
                .SetBounds(170, 75, 135, 20)
            End With
            tabpages(i1).Controls.Add(searchBox(i1))

            searchButton(i1) = New Button
            With searchButton(i1)
                .SetBounds(250, 50, 55, 23)
                .Text = "Suchen"
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i1).Controls.Add(searchButton(i1))

            searchClear(i1) = New Button
            With searchClear(i1)
                .SetBounds(15, 65, 65, 23)
                .Text = "Clear"
                AddHandler .Click, AddressOf buttonClick
            End With
            tabpages(i1).Controls.Add(searchClear(i1))


            topImage(i1) = New PictureBox
            With topImage(i1)
                .SetBounds(85, 10, 80, 85)
                .ImageLocation = database.getTools.pfad() + "images\system\allTeams.jpg"
                .Load()
            End With
            tabpages(i1).Controls.Add(topImage(i1))

            ' Only series with teams get a filled label grid and arrow images; a series without
            ' teams keeps an empty panel and imageless arrows.
            If database.getRaceSerie(i1).getNrOfTeams <> 0 Then

                ' The table only widens. With one series of 12 teams and then one of 30, max goes
                ' from 12 to 30, and display becomes (maxTabs, 30) while keeping the first series'
                ' IDs.
                displayLength(i1) = database.getRaceSerie(i1).getNrOfTeams
                If displayLength(i1) > max Then
                    max = displayLength(i1)
                    ReDim Preserve display(maxTabs, max)
                End If

                ' The starting order is the series' getTeamAt order, and the position column
                ' numbers the teams in that order.
                For i2 As Integer = 0 To database.getRaceSerie(i1).getNrOfTeams - 1
                    display(i1, i2) = database.getRaceSerie(i1).getTeamAt(i2).getID()
                Next

                loadPanel(i1)
                repaintPf(i1)
            End If
        Next

        ' Setting the index raises the tab change handler, which sets aktRSN to startRSN. When
        ' startRSN is 0 the first tab is already selected and aktRSN is already 0.
        TabControl1.SelectedIndex = startRSN
    End Sub

    Private Sub loadPanel(ByVal rsn As Integer)
        ' A search calls this again for a filled panel, so the old labels are disposed before the
        ' grid is rebuilt.
        For Each c As Control In panel(rsn).Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        panel(rsn).Controls.Clear()
        ' Preserve keeps the labels of the other series; 20 as the upper bound gives the header
        ' column 0 plus rows 1 to 20.
        ReDim Preserve Lpos(maxTabs, 20)
        ReDim Preserve Lname(maxTabs, 20)
        ReDim Preserve Lsiege(maxTabs, 20)
        ReDim Preserve Lpunkte(maxTabs, 20)

        Lpos(rsn, 0) = New Label
        With Lpos(rsn, 0)
            .SetBounds(12, 5, 30, 13)
            .Text = "Pos"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lpos(rsn, 0))

        Lname(rsn, 0) = New Label
        With Lname(rsn, 0)
            .SetBounds(42, 5, 40, 13)
            .Text = "Team"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lname(rsn, 0))

        Lsiege(rsn, 0) = New Label
        With Lsiege(rsn, 0)
            .SetBounds(147, 5, 41, 13)
            .Text = "Siege"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lsiege(rsn, 0))

        Lpunkte(rsn, 0) = New Label
        With Lpunkte(rsn, 0)
            .SetBounds(213, 5, 47, 13)
            .Text = "Punkte"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        panel(rsn).Controls.Add(Lpunkte(rsn, 0))

        Dim in2 As Integer
        ' Row n sits at y = 5 + 20 * n, so row 3 is at y = 65, below the header at y = 5.
        For i As Integer = 0 To 19
            in2 = i + 1

            'position
            Lpos(rsn, in2) = New Label
            With Lpos(rsn, in2)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(12, 5 + 20 * in2, 30, 13)
            End With
            panel(rsn).Controls.Add(Lpos(rsn, in2))

            'Name
            Lname(rsn, in2) = New Label
            With Lname(rsn, in2)
                .SetBounds(43, 5 + 20 * in2, 95, 13)
                .ForeColor = Color.Red
                ' The name colour is set only here; refreshPanel recolours only the position, wins
                ' and points columns.
                AddHandler .Click, AddressOf listClick
            End With
            panel(rsn).Controls.Add(Lname(rsn, in2))

            'Siege
            Lsiege(rsn, in2) = New Label
            With Lsiege(rsn, in2)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(148, 5 + 20 * in2, 41, 13)
            End With
            panel(rsn).Controls.Add(Lsiege(rsn, in2))

            'Punkte
            Lpunkte(rsn, in2) = New Label
            With Lpunkte(rsn, in2)
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(213, 5 + 20 * in2, 47, 13)
            End With
            panel(rsn).Controls.Add(Lpunkte(rsn, in2))
        Next

        refreshPanel(rsn)

    End Sub

    Private Sub refreshPanel(ByVal rsn As Integer)
        ' With {-1} as the default, no team is marked active unless a team ID is -1.
        Dim activeTeam() As Integer = {-1}
        If database.getRaceSerie(rsn).getNrOfSaisons > 0 Then
            ' Active teams are taken from the latest season, and only when its year is the current
            ' year or later.
            If database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons - 1).getYear >= DateTime.Today.Year Then
                ReDim activeTeam(database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons - 1).getNrOfTeams - 1)
                For i As Integer = 0 To database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons - 1).getNrOfTeams - 1
                    activeTeam(i) = database.getRaceSerie(rsn).getSaison(database.getRaceSerie(rsn).getNrOfSaisons - 1).getActiveTeams()(i).getTeamID
                Next
            End If
        End If

        For i As Integer = 0 To 19
            Dim i2 As Integer = i + 1
            ' Row i shows entry racePage * 20 + i. On page 1, row 4 shows entry 24 and its
            ' position text reads "25)".
            If (racePage(rsn) * 20 + i) < displayLength(rsn) Then
                If containsIntList(activeTeam, display(rsn, i + 20 * racePage(rsn))) Then
                    Lpos(rsn, i2).ForeColor = database.getTools.activeColor
                    Lsiege(rsn, i2).ForeColor = database.getTools.activeColor
                    Lpunkte(rsn, i2).ForeColor = database.getTools.activeColor
                Else
                    Lpos(rsn, i2).ForeColor = Drawing.Color.Black
                    Lsiege(rsn, i2).ForeColor = Drawing.Color.Black
                    Lpunkte(rsn, i2).ForeColor = Drawing.Color.Black
                End If
                Lpos(rsn, i2).Text = i2 + 20 * racePage(rsn) & ")"
                Lname(rsn, i2).Text = database.getRaceSerie(rsn).getTeam(display(rsn, i + 20 * racePage(rsn))).getName
                Lsiege(rsn, i2).Text = database.getRaceSerie(rsn).getTeam(display(rsn, i + 20 * racePage(rsn))).getWins
                Lpunkte(rsn, i2).Text = database.getRaceSerie(rsn).getTeam(display(rsn, i + 20 * racePage(rsn))).getPoints
            Else
                Lpos(rsn, i2).Text = ""
                Lname(rsn, i2).Text = ""
                Lsiege(rsn, i2).Text = ""
                Lpunkte(rsn, i2).Text = ""
            End If
        Next
    End Sub

    Private Function containsIntList(ByVal liste() As Integer, ByVal id As Integer) As Boolean
        Dim answer As Boolean = False

        ' Scans the whole list without stopping at the first match; the result is the same either
        ' way.
        For i As Integer = 0 To liste.Length - 1
            If liste(i) = id Then answer = True
        Next

        Return answer
    End Function

    Private Function containsList(ByVal liste() As String, ByVal word As String) As Boolean
        Dim answer As Boolean = False
        For i As Integer = 0 To liste.Length - 1
            ' String.Compare with two arguments is case-sensitive and uses the current culture, so
            ' "Team" and "team" do not match.
            If String.Compare(liste(i), word) = 0 Then
                answer = True
            End If
        Next
        Return answer
    End Function

    Private Sub Frame_AllTeams_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub buttonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each button is identified by reference against the per-series arrays, not by its text.
        Dim Button As Button = sender
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ' Only series with at least one season react to their buttons.
            If database.getRaceSerie(i).getNrOfSaisons <> 0 Then
                If pfback(i) Is Button Then

                    racePage(i) -= 1

                    ' A step back from page 0 leaves racePage at -1, which is reset to 0 without
                    ' repainting the list.
                    If racePage(i) >= 0 Then
                        refreshPanel(i)
                    Else
                        racePage(i) = 0
                    End If

                    repaintPf(i)
                End If
                If pfvor(i) Is Button Then
                    racePage(i) += 1
                    ' The step forward is undone when the new page would start past the end. With
                    ' 45 entries, page 2 starts at 40 < 45 and is shown, while page 3 would start
                    ' at 60 and is rejected.
                    If racePage(i) * 20 < displayLength(i) Then
                        refreshPanel(i)
                    Else
                        racePage(i) -= 1
                    End If

                    repaintPf(i)
                End If
                'search
                If searchButton(i) Is Button Then
                    ' searchTeam works on aktRSN rather than i, so it filters the series of the
                    ' selected tab.
                    searchTeam(searchBox(i).Text)
                End If
                If searchClear(i) Is Button Then
                    searchBox(i).Text = ""
                    ' An empty search text matches every name, so the full list returns in
                    ' getTeamAt order.
                    searchTeam("")
                End If
            End If
        Next
    End Sub

    Private Sub searchTeam(ByVal searchtext As String)
        ' The display row is rewritten in place. The matches cannot outnumber the series' teams,
        ' so they fit in the width set in loadAllTabs.
        displayLength(aktRSN) = 0
        For i As Integer = 0 To database.getRaceSerie(aktRSN).getNrOfTeams - 1
            ' The match is a case-insensitive substring test, so "ari" finds a name containing
            ' "Ferrari".
            If database.getRaceSerie(aktRSN).getTeamAt(i).getName.ToLower.Contains(searchtext.ToLower) Then
                display(aktRSN, displayLength(aktRSN)) = database.getRaceSerie(aktRSN).getTeamAt(i).getID
                displayLength(aktRSN) += 1
            End If
        Next

        racePage(aktRSN) = 0
        ' loadPanel rebuilds the grid, then calls refreshPanel, which shows page 0 of the filtered
        ' list.
        loadPanel(aktRSN)
        repaintPf(aktRSN)
    End Sub

    Private Sub listClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Label As Label = sender
        For rsn As Integer = 0 To database.getNrOfRaceSeries - 1
            ' Checks every series and row until the clicked name label is found; label columns 1
            ' to 20 are the entry rows.
            For row As Integer = 1 To 20
                ' Rows past displayLength are empty and open nothing.
                If Lname(rsn, row) Is Label And racePage(rsn) * 20 + row - 1 < displayLength(rsn) Then
                    ' Shown before init. The team ID is taken from display at the row's place.
                    Frame_Teamdetails.Show()
                    Dim ID As Integer = display(rsn, row - 1 + 20 * racePage(rsn))
                    Frame_Teamdetails.init(database, ID, rsn)
                End If
            Next
        Next
    End Sub

    Private Sub TabPage_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' SelectedIndex is -1 while no tab is selected, for example while init clears the tabs,
        ' and the guard keeps aktRSN from taking that value.
        If TabControl1.SelectedIndex >= 0 Then aktRSN = TabControl1.SelectedIndex
    End Sub

    Private Sub repaintPf(ByVal rsn As Integer)
        Dim pfad As String = database.getTools.pfad() + "images\system\"
        ' The arrow images are loaded anew on each call; the old ones are used nowhere else.
        If pfback(rsn).Image IsNot Nothing Then pfback(rsn).Image.Dispose()
        If pfvor(rsn).Image IsNot Nothing Then pfvor(rsn).Image.Dispose()

        ' On page 0 the back arrow gets its "2" image, because there is no earlier page.
        If racePage(rsn) = 0 Then
            pfback(rsn).Image = Image.FromFile(pfad & "pflinks2.gif")
        Else
            pfback(rsn).Image = Image.FromFile(pfad & "pflinks.gif")
        End If

        ' The "2" images mark an arrow with nowhere to go. With 45 entries on page 2, 60 > 45 dims
        ' the forward arrow, and so does 40 = 40 with 40 entries on page 1.
        If ((racePage(rsn) * 20) + 20) >= displayLength(rsn) Then
            pfvor(rsn).Image = Image.FromFile(pfad & "pfrechts2.gif")
        Else
            pfvor(rsn).Image = Image.FromFile(pfad & "pfrechts.gif")
        End If
    End Sub

End Class
