''' <summary>
''' Shows a ranking of nations for each race series in a tabbed window. init is the only entry
''' point. It takes an array of Nation indexed by series and position, plus the highest filled
''' position for each series. It then rebuilds one tab with a scrolling panel per series, and for
''' each series with drivers it sorts that series' row of the array in place before building its
''' label rows. database.getSortByPoints picks the order: points alone, or titles with wins, poles,
''' SRounds and points as successive tie-breaks. All series share the label and flag arrays, which
''' are indexed by series number first.
''' </summary>
Public Class Frame_Laenderwertung

    Private database As Database
    ''' <summary>
    ''' Indexed (series, position). Only the reference is kept, so the sorts below reorder the
    ''' caller's array as well.
    ''' </summary>
    Private allNations(,) As Nation
    ''' <summary>
    ''' For each series, the highest position index in allNations that holds a nation. Every loop
    ''' here runs up to and including it, so a value of 4 means five nations, at positions 0 to 4.
    ''' </summary>
    Private allNationsLength() As Integer
    Private aktRSN As Integer
    ''' <summary>
    ''' This is the fixed first bound of every control array below, so series numbers above 50
    ''' cannot be stored in them.
    ''' </summary>
    Private maxTabs As Integer = 50

    ''' <summary>
    ''' Row 0 holds the column header label and rows 1 onward hold the data rows. loadPanel regrows
    ''' the second bound.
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

    ''' <summary>
    ''' Unlike the label arrays, flags have no header row, so the nation at position i is stored at
    ''' fahne(series, i).
    ''' </summary>
    Private fahne(maxTabs, 0) As PictureBox
    Private panel(0) As Panel
    Private tabpages(0) As TabPage

    ''' <summary>
    ''' r is the tab selected after building and must be a valid series index. Calling init again
    ''' replaces all tabs and panels.
    ''' </summary>
    Public Sub init(ByVal datab As Database, ByVal aN(,) As Nation, ByVal nC() As Integer, ByVal r As Integer)

        database = datab
        allNations = aN
        allNationsLength = nC
        aktRSN = r

        ' The old pages are never added again.
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            ' The loop walks a ToList snapshot because disposing a page removes it from
            ' TabControl1.Controls, and the live collection would change mid-loop.
            c.Dispose()
        Next
        TabControl1.Controls.Clear()

        ReDim panel(database.getNrOfRaceSeries - 1)
        ReDim tabpages(database.getNrOfRaceSeries - 1)

        For rs As Integer = 0 To database.getNrOfRaceSeries - 1
            panel(rs) = New Panel
            ' The panel starts at y 25 so that the header labels, which loadPanel puts directly on
            ' the tab page at y 5, stay fixed above the scrolling rows.
            panel(rs).SetBounds(0, 25, TabControl1.Width - 20, TabControl1.Height - 60)
            panel(rs).AutoScroll = True

            tabpages(rs) = New TabPage
            tabpages(rs).Text = database.getRaceSerie(rs).getName
            TabControl1.Controls.Add(tabpages(rs))
            tabpages(rs).Controls.Add(panel(rs))

            ' A series with no drivers gets an empty tab, with no sort, no headers and no rows.
            If database.getRaceSerie(rs).getNrOfDrivers > 0 Then
                sortAllNations(rs)
                loadPanel(rs)
            End If
        Next

        ' This is set only after all pages have been added, so the index refers to an existing
        ' page.
        TabControl1.SelectedIndex = aktRSN

        Me.Opacity = database.getTools.getOpacity
        Me.BringToFront() 'Fenster in den Vordergrund

    End Sub

    'Sortiert die Nationen
    Private Sub sortAllNations(ByVal rs As Integer)
        ' The same database flag applies to every series, so all tabs use one ordering rule.
        If database.getSortByPoints Then
            sortAllNationsByPoints(rs)
        Else
            sortAllNationsByWins(rs)
        End If
    End Sub

    'Sortiert die Nationen
    Private Sub sortAllNationsByPoints(ByVal rs As Integer)
        Dim fertig As Boolean = False
        Dim temp As Nation
        Dim b As Integer

        ' This is a bubble sort, descending by points. Each pass compares neighbours from position
        ' 0 up to the last filled position and swaps when the later one has more points. Passes
        ' repeat until one makes no swap. Only strictly smaller values swap, so nations with equal
        ' points keep their relative order.
        While fertig = False
            fertig = True
            'Sortiere nach Punkten
            For b = 0 To allNationsLength(rs) - 1
                If allNations(rs, b).getPoints < allNations(rs, b + 1).getPoints Then
                    temp = allNations(rs, b)
                    allNations(rs, b) = allNations(rs, b + 1)
                    allNations(rs, b + 1) = temp
                    fertig = False
                End If
            Next b
        End While
    End Sub 'sortAllNations vorbei

    'Sortiert die Nationen
    Private Sub sortAllNationsByWins(ByVal rs As Integer)
        Dim fertig As Boolean = False
        Dim temp As Nation
        Dim temp1 As Nation
        Dim temp2 As Nation
        Dim temp3 As Nation
        Dim temp4 As Nation
        Dim b As Integer

        ' This uses the same repeat-until-no-swap bubble sort as sortAllNationsByPoints, but with
        ' a chained key: titles, then wins, poles, SRounds and points, each descending.
        While fertig = False
            fertig = True

            'Sortiere nach Titeln
            For b = 0 To allNationsLength(rs) - 1
                ' Each lower key is checked only when all higher keys are equal, using the values
                ' left after any swap above. A swap on titles leaves the titles unequal, so the
                ' nested checks do nothing for that pair. Example: A has 1 title and 3 wins, B has
                ' 1 title and 5 wins; the titles tie and 3 < 5, so they swap and B ranks first.
                If allNations(rs, b).getChamps < allNations(rs, b + 1).getChamps Then
                    temp = allNations(rs, b)
                    allNations(rs, b) = allNations(rs, b + 1)
                    allNations(rs, b + 1) = temp
                    fertig = False
                End If
                'Sortiere nach Siegen
                If allNations(rs, b).getChamps = allNations(rs, b + 1).getChamps Then
                    If allNations(rs, b).getWins < allNations(rs, b + 1).getWins Then
                        temp1 = allNations(rs, b)
                        allNations(rs, b) = allNations(rs, b + 1)
                        allNations(rs, b + 1) = temp1
                        fertig = False
                    End If
                    'Sortiere nach Poles
                    If allNations(rs, b).getWins = allNations(rs, b + 1).getWins Then
                        If allNations(rs, b).getPoles < allNations(rs, b + 1).getPoles Then
                            temp2 = allNations(rs, b)
                            allNations(rs, b) = allNations(rs, b + 1)
                            allNations(rs, b + 1) = temp2
                            fertig = False
                        End If
                        'Sortiere nach Rundenzeit
                        If allNations(rs, b).getPoles = allNations(rs, b + 1).getPoles Then
                            ' Higher SRounds values rank first, the same direction as every other
                            ' key.
                            If allNations(rs, b).getSRounds < allNations(rs, b + 1).getSRounds Then
                                temp3 = allNations(rs, b)
                                allNations(rs, b) = allNations(rs, b + 1)
                                allNations(rs, b + 1) = temp3
                                fertig = False
                            End If
                            'Sortiere nach Punkten
                            If allNations(rs, b).getSRounds = allNations(rs, b + 1).getSRounds Then
                                ' Points are the last tie-break. Nations equal on all five keys
                                ' keep their order.
                                If allNations(rs, b).getPoints < allNations(rs, b + 1).getPoints Then
                                    temp4 = allNations(rs, b)
                                    allNations(rs, b) = allNations(rs, b + 1)
                                    allNations(rs, b + 1) = temp4
                                    fertig = False
                                End If
                            End If
                        End If
                    End If
                End If
            Next b
        End While
    End Sub

    ''' <summary>
    ''' Builds one series' tab: a fixed header row on the tab page and one scrolling row per nation
    ''' in the panel, in the order the sort left in allNations.
    ''' </summary>
    Private Sub loadPanel(ByVal rsn As Integer)

        panel(rsn).Controls.Clear()

        Dim index As Integer
        Dim i As Integer
        ' ReDim Preserve may only change the last dimension, so the series dimension stays at
        ' maxTabs. The row count becomes this series' last position index plus one extra slot for
        ' header row 0. Every series shares these arrays, so the size follows whichever series was
        ' loaded last.
        ReDim Preserve Lpos(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lname(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lgeb(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lnation(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lbild(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lschn(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lpoles(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lsiege(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lwm(maxTabs, allNationsLength(rsn) + 1)
        ReDim Preserve Lpunkte(maxTabs, allNationsLength(rsn) + 1)

        ReDim Preserve fahne(maxTabs, allNationsLength(rsn) + 1)

        ' Header labels go into row 0 and onto the tab page rather than the panel, so they do not
        ' scroll with the rows.
        Lpos(rsn, 0) = New Label
        With Lpos(rsn, 0)
            .SetBounds(12, 5, 30, 13)
            .Text = "Pos"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lpos(rsn, 0))

        Lnation(rsn, 0) = New Label
        With Lnation(rsn, 0)
            .SetBounds(45, 5, 74, 13)
            .Text = "Nationalität"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lnation(rsn, 0))

        Lwm(rsn, 0) = New Label
        With Lwm(rsn, 0)
            .SetBounds(165, 5, 31, 13)
            .Text = "WM"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lwm(rsn, 0))

        Lsiege(rsn, 0) = New Label
        With Lsiege(rsn, 0)
            .SetBounds(201, 5, 41, 13)
            .Text = "Siege"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lsiege(rsn, 0))


        Lpoles(rsn, 0) = New Label
        With Lpoles(rsn, 0)
            .SetBounds(247, 5, 40, 13)
            .Text = "Poles"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lpoles(rsn, 0))


        Lschn(rsn, 0) = New Label
        With Lschn(rsn, 0)
            .SetBounds(292, 5, 80, 13)
            .Text = "Schn.Rund."
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lschn(rsn, 0))


        Lpunkte(rsn, 0) = New Label
        With Lpunkte(rsn, 0)
            .SetBounds(372, 5, 47, 13)
            .Text = "Punkte"
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End With
        tabpages(rsn).Controls.Add(Lpunkte(rsn, 0))

        ' index is i + 1 because row 0 of each label array is the header. Rows are 20 pixels apart
        ' from the panel top, so the third nation, i = 2, is drawn at y 40 with the text "3)".
        For i = 0 To allNationsLength(rsn)
            index = i + 1
            Lpos(rsn, index) = New Label
            With Lpos(rsn, index)
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = index & ")"
                .SetBounds(12, 20 * i, 30, 13)
            End With
            panel(rsn).Controls.Add(Lpos(rsn, index))

            fahne(rsn, i) = New PictureBox
            With fahne(rsn, i)
                .SetBounds(45, 20 * i, 20, 13)
                .SizeMode = PictureBoxSizeMode.StretchImage
                ' The flag file is looked up by nation name under the images folder of the program
                ' path. If it is missing, default.jpg is used, and if that is also missing the box
                ' stays empty.
                Dim ort As String = database.getTools.pfad & "images\" & allNations(rsn, i).getName & ".jpg" 'Ort der Grafik zuweisen
                'Abfrage: Grafik vorhanden?
                If System.IO.File.Exists(ort) Then
                    .ImageLocation = ort
                    .Load()
                Else
                    ort = database.getTools.pfad & "images\default.jpg"
                    If System.IO.File.Exists(ort) Then
                        .ImageLocation = ort
                        .Load()
                    End If
                End If
            End With
            panel(rsn).Controls.Add(fahne(rsn, i))

            Lnation(rsn, index) = New Label
            With Lnation(rsn, index)
                .Text = allNations(rsn, i).getName
                .SetBounds(70, 20 * i, 100, 13)
            End With
            panel(rsn).Controls.Add(Lnation(rsn, index))


            Lwm(rsn, index) = New Label
            With Lwm(rsn, index)
                .Text = allNations(rsn, i).getChamps
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(165, 20 * i, 31, 13)
            End With
            panel(rsn).Controls.Add(Lwm(rsn, index))

            Lsiege(rsn, index) = New Label
            With Lsiege(rsn, index)
                .Text = allNations(rsn, i).getWins
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(201, 20 * i, 41, 13)
            End With
            panel(rsn).Controls.Add(Lsiege(rsn, index))

            Lpoles(rsn, index) = New Label
            With Lpoles(rsn, index)
                .Text = allNations(rsn, i).getPoles
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(247, 20 * i, 40, 13)
            End With
            panel(rsn).Controls.Add(Lpoles(rsn, index))

            Lschn(rsn, index) = New Label
            With Lschn(rsn, index)
                .Text = allNations(rsn, i).getSRounds
                .TextAlign = ContentAlignment.MiddleCenter
                ' The values sit at x 307, inside the wider header column, which spans 292 to 372.
                .SetBounds(307, 20 * i, 40, 13)
            End With
            panel(rsn).Controls.Add(Lschn(rsn, index))

            Lpunkte(rsn, index) = New Label
            With Lpunkte(rsn, index)
                .Text = allNations(rsn, i).getPoints
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(372, 20 * i, 47, 13)
            End With
            panel(rsn).Controls.Add(Lpunkte(rsn, index))

        Next i
    End Sub

End Class
