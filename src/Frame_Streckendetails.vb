''' <summary>
''' Shows statistics for one racetrack in a tabbed window, with one tab for each race series in db
''' that has a track of the same name. init has checkOtherRSN build parallel lists of series index
''' and track ID, then lays out each tab and calls loadTrack. loadTrack has calculate_Display tally
''' that track's races into the shared winner arrays and mostEntry, then turns them into labels and
''' flag images. calculate_Display resets that shared state on every call, so each tab must be fully
''' built before the next is counted. Name labels send clicks to labelClick, and tab switches go
''' through refreshHeight to resize the form.
''' </summary>
Public Class Frame_Streckendetails

    ''' <summary>
    ''' Set only by init; every lookup in this form goes through it, so init must run before
    ''' anything else touches the form.
    ''' </summary>
    Private db As Database

    ''' <summary>
    ''' Series index and track ID passed to init; checkOtherRSN compares every other series against
    ''' the name of this track.
    ''' </summary>
    Private aktRSN As Integer
    Private aktTrack As Integer

    ''' <summary>
    ''' Parallel to tabHasRaceID: entry h holds the series index shown on tab h, and tabHasRaceID(h)
    ''' holds that series' ID for the track. Only the first tabHasRSN_Size entries are meaningful.
    ''' </summary>
    Private tabHasRSN As Integer() = New Integer(0) {}
    Private tabHasRSN_Size As Integer = 0
    Private tabHasRaceID As Integer() = New Integer(0) {}

    ''' <summary>
    ''' One element per tab, sized to tabHasRSN_Size in init and indexed by tab number like every
    ''' per-tab array below.
    ''' </summary>
    Private tabpages As TabPage() = New TabPage(0) {}

    Private groupAllWinner As GroupBox() = New GroupBox(0) {}
    Private groupMostWinner As GroupBox() = New GroupBox(0) {}
    Private groupMostPoles As GroupBox() = New GroupBox(0) {}
    Private groupMostFR As GroupBox() = New GroupBox(0) {}

    Private panelAllWinner As Panel() = New Panel(0) {}

    Private trackImage As PictureBox() = New PictureBox(0) {}

    Private lenthLabel As Label() = New Label(0) {}
    ''' <summary>
    ''' True when the tab's track has a non-zero length; chooses between the taller and the shorter
    ''' layout in init and refreshHeight.
    ''' </summary>
    Private showLength As Boolean() = New Boolean(0) {}

    ''' <summary>
    ''' allWinner and winningYear are parallel (driver ID and season year for each win) and hold
    ''' only the tab being loaded; calculate_Display rebuilds them for every tab.
    ''' </summary>
    Private allWinner As Integer() = New Integer(0) {}
    Private winningYear As Integer() = New Integer(0) {}
    Private nrOfWinners As Integer
    ''' <summary>
    ''' One entry per driver, holding the win, pole and fr tallies together, so sorting by one tally
    ''' reorders the other two as well. Also rebuilt for each tab.
    ''' </summary>
    Private mostEntry As trackDriverEntry() = New trackDriverEntry(0) {}
    Private mostEntrySize As Integer

    ''' <summary>
    ''' Upper bound of the first dimension of every label grid below, so tab numbers 0 to 50 fit (51
    ''' rows).
    ''' </summary>
    Private maxTabs As Integer = 50

    ''' <summary>
    ''' Grids indexed (tab, row). They are kept after being filled so that labelClick can find which
    ''' grid and tab a clicked label belongs to.
    ''' </summary>
    Private winnerYearLabel As Label(,)
    Private winnerFlag As PictureBox(,)
    Private winnerNameLabel As Label(,)

    Private mostFRposLabel As Label(,)
    Private mostFRxLabel As Label(,)
    Private mostFRFlag As PictureBox(,)
    Private mostFRNameLabel As Label(,)

    Private mostPolesposLabel As Label(,)
    Private mostPolesxLabel As Label(,)
    Private mostPolesFlag As PictureBox(,)
    Private mostPolesNameLabel As Label(,)

    Private mostWinposLabel As Label(,)
    Private mostWinxLabel As Label(,)
    Private mostWinFlag As PictureBox(,)
    Private mostWinNameLabel As Label(,)

    ''' <summary>
    ''' Allocates the grids before InitializeComponent. New Label(50, 200) gives rows 0..50 by slots
    ''' 0..200, so 201 winner rows per tab. The three-slot fr and pole grids and the five-slot win
    ''' grids match the loops in loadTrack.
    ''' </summary>
    Public Sub New()

        Me.winnerYearLabel = New Label((Me.maxTabs + 1) - 1, 200) {}
        Me.winnerFlag = New PictureBox((Me.maxTabs + 1) - 1, 200) {}
        Me.winnerNameLabel = New Label((Me.maxTabs + 1) - 1, 200) {}

        Me.mostFRposLabel = New Label((Me.maxTabs + 1) - 1, 2) {}
        Me.mostFRxLabel = New Label((Me.maxTabs + 1) - 1, 2) {}
        Me.mostFRFlag = New PictureBox((Me.maxTabs + 1) - 1, 2) {}
        Me.mostFRNameLabel = New Label((Me.maxTabs + 1) - 1, 2) {}

        Me.mostPolesposLabel = New Label((Me.maxTabs + 1) - 1, 2) {}
        Me.mostPolesxLabel = New Label((Me.maxTabs + 1) - 1, 2) {}
        Me.mostPolesFlag = New PictureBox((Me.maxTabs + 1) - 1, 2) {}
        Me.mostPolesNameLabel = New Label((Me.maxTabs + 1) - 1, 2) {}

        Me.mostWinposLabel = New Label((Me.maxTabs + 1) - 1, 4) {}
        Me.mostWinxLabel = New Label((Me.maxTabs + 1) - 1, 4) {}
        Me.mostWinFlag = New PictureBox((Me.maxTabs + 1) - 1, 4) {}
        Me.mostWinNameLabel = New Label((Me.maxTabs + 1) - 1, 4) {}

        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Left empty; the form has content only once init has run.
    ''' </summary>
    Private Sub Frame_Streckendetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rebuilds the whole window for series index rsn and track ID tid. It can be called again on
    ''' the same form, because it first throws away all previous tab pages and then recreates every
    ''' per-tab array.
    ''' </summary>
    Public Sub init(ByVal d As Database, ByVal tid As Integer, ByVal rsn As Integer)
        db = d

        Me.aktRSN = rsn
        Me.aktTrack = tid
        ' Opacity comes from db's tools object, so all forms using it share the same setting.
        Me.Opacity = db.getTools().getOpacity()
        Me.BringToFront()

        Me.Text = db.getRaceSerie(rsn).getTrack(tid).getName() + " GP"

        ' The pages are copied to a list first because disposing a child control takes it out of
        ' the parent's collection, which would otherwise change during the enumeration.
        For Each c As Control In Me.TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.TabControl1.Controls.Clear()

        ' checkOtherRSN must run first; it sets tabHasRSN_Size, which sizes every per-tab array
        ' that follows.
        Me.checkOtherRSN()
        Me.tabpages = New TabPage(Me.tabHasRSN_Size - 1) {}
        Me.groupAllWinner = New GroupBox(Me.tabHasRSN_Size - 1) {}
        Me.groupMostWinner = New GroupBox(Me.tabHasRSN_Size - 1) {}
        Me.groupMostPoles = New GroupBox(Me.tabHasRSN_Size - 1) {}
        Me.groupMostFR = New GroupBox(Me.tabHasRSN_Size - 1) {}
        Me.panelAllWinner = New Panel(Me.tabHasRSN_Size - 1) {}
        Me.trackImage = New PictureBox(Me.tabHasRSN_Size - 1) {}
        Me.lenthLabel = New Label(Me.tabHasRSN_Size - 1) {}
        Me.showLength = New Boolean(Me.tabHasRSN_Size - 1) {}

        Dim h As Integer
        Dim i As Integer
        For h = 0 To Me.tabHasRSN_Size - 1
            ' A length of 0 is taken to mean no length is known. Such a tab skips the length line,
            ' and its boxes sit 20 pixels higher and shorter.
            If db.getRaceSerie(Me.tabHasRSN(h)).getTrack(Me.tabHasRaceID(h)).getLength <> 0 Then
                Me.showLength(h) = True
            Else
                Me.showLength(h) = False
            End If

            Me.tabpages(h) = New TabPage
            Me.tabpages(h).Text = db.getRaceSerie(Me.tabHasRSN(h)).getName()
            ' Adding the first tab can select it, and refreshHeight then needs its length label.
            Me.lenthLabel(h) = New Label

            Me.TabControl1.Controls.Add(Me.tabpages(h))

            ' With a length, the winner box is 280 high and the boxes below begin at y 290;
            ' without one they are 260 and 270. The 20-pixel gap is the room refreshHeight uses
            ' for the length label under the image.
            Me.groupAllWinner(h) = New GroupBox
            With Me.groupAllWinner(h)
                If Me.showLength(h) Then
                    .SetBounds(5, 5, 230, 280)
                Else
                    .SetBounds(5, 5, 230, 260)
                End If

                .ForeColor = Color.Green
                ' The heading uses the track name from the series passed to init for every tab.
                ' checkOtherRSN matched the other series by that same name.
                .Text = "Alle Sieger des " + db.getRaceSerie(rsn).getTrack(tid).getName() + " GP"
            End With
            Me.tabpages(h).Controls.Add(Me.groupAllWinner(h))

            ' The scrolling panel holds every winner row at 20 pixels each, so more than about 12
            ' rows scroll inside the fixed box.
            Me.panelAllWinner(h) = New Panel
            With Me.panelAllWinner(h)
                If Me.showLength(h) Then
                    .SetBounds(5, 20, 220, 255)
                Else
                    .SetBounds(5, 20, 220, 235)
                End If
                .AutoScroll = True
            End With
            Me.groupAllWinner(h).Controls.Add(Me.panelAllWinner(h))

            Me.groupMostFR(h) = New GroupBox
            With Me.groupMostFR(h)
                If Me.showLength(h) Then
                    .SetBounds(5, 290, 230, 85)
                Else
                    .SetBounds(5, 270, 230, 85)
                End If

                .ForeColor = Color.Green
                .Text = "Meiste Schnellste Runden"
            End With
            Me.tabpages(h).Controls.Add(Me.groupMostFR(h))

            Me.trackImage(h) = New PictureBox
            With Me.trackImage(h)
                .SetBounds(265, 5, 180, 130)
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
            Me.tabpages(h).Controls.Add(Me.trackImage(h))

            Me.groupMostWinner(h) = New GroupBox
            With Me.groupMostWinner(h)
                If Me.showLength(h) Then
                    .SetBounds(240, 160, 240, 125)
                Else
                    .SetBounds(240, 140, 240, 125)
                End If

                .ForeColor = Color.Green
                .Text = "Rekordsieger"
            End With
            Me.tabpages(h).Controls.Add(Me.groupMostWinner(h))

            Me.groupMostPoles(h) = New GroupBox
            With Me.groupMostPoles(h)
                If Me.showLength(h) Then
                    .SetBounds(240, 290, 240, 85)
                Else
                    .SetBounds(240, 270, 240, 85)
                End If

                .ForeColor = Color.Green
                .Text = "Meiste Poles"
            End With
            Me.tabpages(h).Controls.Add(Me.groupMostPoles(h))

            ' Fills tab h at once. loadTrack recalculates the shared statistics arrays, so their
            ' contents belong only to tab h until the next loop pass.
            Me.loadTrack(h, Me.tabHasRSN(h))
        Next h

        ' Tabs are ordered by series index, so the current series' tab is not always first.
        ' Setting SelectedIndex to the tab already selected raises no SelectedIndexChanged event,
        ' so refreshHeight is also called directly here.
        For i = 0 To Me.tabHasRSN_Size - 1
            If Me.tabHasRSN(i) = Me.aktRSN Then
                Me.TabControl1.SelectedIndex = i
                Me.refreshHeight(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the form and TabControl heights for tab nr: 440/405 with the length line and 420/385
    ''' without it. The length label is added to that tab below the image (image y 5..135, label y
    ''' 140). A SelectedIndex of -1, when no tab is selected, is skipped by the guard.
    ''' </summary>
    Private Sub refreshHeight(ByVal nr As Integer)
        If (nr >= 0) Then
            If Me.showLength(nr) Then
                Me.Height = 440
                Me.TabControl1.Height = 405

                With Me.lenthLabel(nr)
                    .SetBounds(265, 140, 180, 20)
                    .TextAlign = ContentAlignment.MiddleCenter
                    ' The length is read again each time the tab is shown, using the tab's own
                    ' series and track ID rather than aktRSN.
                    .Text = "Rundenlänge: " + CStr(db.getRaceSerie(Me.tabHasRSN(nr)).getTrack(Me.tabHasRaceID(nr)).getLength()) + " km"
                End With
                Me.tabpages(nr).Controls.Add(Me.lenthLabel(nr))
            Else
                Me.Height = 420
                Me.TabControl1.Height = 385
                ' For a tab with no length, removing a label that was never added leaves the page
                ' as it was.
                Me.tabpages(nr).Controls.Remove(Me.lenthLabel(nr))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tab lists from scratch, walking every series index in ascending order. Example:
    ''' with series 0..2, aktRSN 1, series 0 holding the same track name as ID 4 and series 2
    ''' lacking it, the result is tabHasRSN {0, 1}, tabHasRaceID {4, aktTrack} and size 2.
    ''' </summary>
    Private Sub checkOtherRSN()
        ' The arrays start with one slot so the first ReDim Preserve to index 0 keeps length 1.
        ' Their length then equals tabHasRSN_Size after each append.
        Me.tabHasRSN = New Integer(0) {}
        Me.tabHasRaceID = New Integer(0) {}
        Me.tabHasRSN_Size = 0

        Dim i As Integer
        Dim j As Integer
        For i = 0 To db.getNrOfRaceSeries() - 1
            If (i <> Me.aktRSN) Then
                ' The track is found by name, and -1 means this series has no track with that
                ' name.
                j = db.getRaceSerie(i).getTrackID(db.getRaceSerie(Me.aktRSN).getTrack(Me.aktTrack).getName())
                If (j <> -1) Then
                    ReDim Preserve Me.tabHasRSN(Me.tabHasRSN_Size)
                    ReDim Preserve Me.tabHasRaceID(Me.tabHasRSN_Size)
                    Me.tabHasRSN(Me.tabHasRSN_Size) = i
                    Me.tabHasRaceID(Me.tabHasRSN_Size) = j
                    Me.tabHasRSN_Size += 1
                End If
            Else
                ' The current series is always added, with its own track ID, and without a name
                ' lookup.
                ReDim Preserve Me.tabHasRSN(Me.tabHasRSN_Size)
                ReDim Preserve Me.tabHasRaceID(Me.tabHasRSN_Size)
                Me.tabHasRaceID(Me.tabHasRSN_Size) = Me.aktTrack
                Me.tabHasRSN(Me.tabHasRSN_Size) = i
                Me.tabHasRSN_Size += 1
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Tallies every race held on the tab's track across all seasons of the tab's series into
    ''' mostEntry, allWinner and winningYear. It starts by resetting all of them, so only one tab's
    ''' figures are ever held at a time.
    ''' </summary>
    Private Sub calculate_Display(ByVal tabNr As Integer)
        Dim j As Integer
        Dim k As Integer
        Dim raceIDs As Integer()
        Dim fr1 As Integer
        Dim fr2 As Integer
        Dim fr3 As Integer
        Dim pl1 As Integer
        Dim pl2 As Integer
        Dim pl3 As Integer
        Dim win1 As Integer
        Dim win2 As Integer
        Dim win3 As Integer

        ' One-slot arrays with the counters at zero; the appends below grow them so that their
        ' length equals the counter once anything is added.
        Me.allWinner = New Integer(0) {}
        Me.mostEntry = New trackDriverEntry(0) {}
        Me.winningYear = New Integer(0) {}
        Me.mostEntrySize = 0
        Me.nrOfWinners = 0

        If db.getRaceSerie(Me.tabHasRSN(tabNr)).getNrOfSaisons > 0 Then

            For k = 0 To db.getRaceSerie(Me.tabHasRSN(tabNr)).getNrOfSaisons - 1
                ' A track can appear more than once in a season, so an array of race indexes comes
                ' back. A first element of -1 means the season has no race on this track.
                raceIDs = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRaceByID(Me.tabHasRaceID(tabNr))

                If raceIDs(0) <> -1 Then
                    For j = 0 To raceIDs.Length - 1
                        pl1 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getPole1
                        pl2 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getPole2
                        pl3 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getPole3
                        fr1 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getFastest1
                        fr2 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getFastest2
                        fr3 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getFastest3
                        ' Only the first element of each of the three result arrays is used as
                        ' that result's winner. Each value of -1 is skipped by the add methods and
                        ' by the winner list.
                        win1 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getResult1()(0)
                        win2 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getResult2()(0)
                        win3 = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getRace(raceIDs(j)).getResult3()(0)
                        Me.addmostPole(pl1)
                        Me.addmostPole(pl2)
                        Me.addmostPole(pl3)
                        Me.addmostFR(fr1)
                        Me.addmostFR(fr2)
                        Me.addmostFR(fr3)
                        Me.addmostWin(win1)
                        Me.addmostWin(win2)
                        Me.addmostWin(win3)
                        ' Every non-empty winner becomes its own row, stamped with the season
                        ' year. Example: in a 2005 race with win1 = 7, win2 = -1 and win3 = 7,
                        ' driver 7 gets two 2005 rows and won = 2.
                        If win1 <> -1 Then
                            ReDim Preserve Me.allWinner(Me.nrOfWinners)
                            ReDim Preserve Me.winningYear(Me.nrOfWinners)
                            Me.allWinner(Me.nrOfWinners) = win1
                            Me.winningYear(Me.nrOfWinners) = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getYear()
                            Me.nrOfWinners += 1
                        End If
                        If win2 <> -1 Then
                            ReDim Preserve Me.allWinner(Me.nrOfWinners)
                            ReDim Preserve Me.winningYear(Me.nrOfWinners)
                            Me.allWinner(Me.nrOfWinners) = win2
                            Me.winningYear(Me.nrOfWinners) = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getYear()
                            Me.nrOfWinners += 1
                        End If
                        If win3 <> -1 Then
                            ReDim Preserve Me.allWinner(Me.nrOfWinners)
                            ReDim Preserve Me.winningYear(Me.nrOfWinners)
                            Me.allWinner(Me.nrOfWinners) = win3
                            Me.winningYear(Me.nrOfWinners) = db.getRaceSerie(Me.tabHasRSN(tabNr)).getSaison(k).getYear()
                            Me.nrOfWinners += 1
                        End If
                    Next j
                End If
            Next k
        End If
    End Sub

    ''' <summary>
    ''' Counts one pole for driver did, creating the driver's shared entry on first sight. Example:
    ''' calls with 3, 5, 3 leave entries [3: pole 2, 5: pole 1]. A value of -1 is ignored.
    ''' </summary>
    Private Sub addmostPole(ByVal did As Integer)
        Dim i As Integer
        Dim j As Integer

        If did <> -1 Then
            j = -1
            If Me.mostEntrySize > 0 Then
                For i = 0 To Me.mostEntrySize - 1
                    ' Entries are created only when no match exists, so each driver ID appears
                    ' once. Whichever match the scan finds last is used.
                    If Me.mostEntry(i).driverID = did Then
                        j = i
                    End If
                Next i
            End If

            If j = -1 Then
                ReDim Preserve Me.mostEntry(Me.mostEntrySize)
                j = Me.mostEntrySize
                Me.mostEntry(j) = New trackDriverEntry
                Me.mostEntry(j).driverID = did
                Me.mostEntrySize += 1
            End If
            Me.mostEntry(j).pole += 1
        End If
    End Sub

    ''' <summary>
    ''' Same lookup-or-append as addmostPole, but it adds to won. Because entries are shared, a
    ''' driver first seen through a pole keeps the same entry here.
    ''' </summary>
    Private Sub addmostWin(ByVal did As Integer)
        Dim i As Integer
        Dim j As Integer

        If did <> -1 Then
            j = -1
            If Me.mostEntrySize > 0 Then
                For i = 0 To Me.mostEntrySize - 1
                    If Me.mostEntry(i).driverID = did Then
                        j = i
                    End If
                Next i
            End If

            If j = -1 Then
                ReDim Preserve Me.mostEntry(Me.mostEntrySize)
                j = Me.mostEntrySize
                Me.mostEntry(j) = New trackDriverEntry
                Me.mostEntry(j).driverID = did
                Me.mostEntrySize += 1
            End If
            Me.mostEntry(j).won += 1
        End If
    End Sub

    ''' <summary>
    ''' Same lookup-or-append again, this time adding to fr; the values come from getFastest1..3 in
    ''' calculate_Display.
    ''' </summary>
    Private Sub addmostFR(ByVal did As Integer)
        Dim i As Integer
        Dim j As Integer

        If did <> -1 Then
            j = -1
            If Me.mostEntrySize > 0 Then
                For i = 0 To Me.mostEntrySize - 1
                    If Me.mostEntry(i).driverID = did Then
                        j = i
                    End If
                Next i
            End If

            If j = -1 Then
                ReDim Preserve Me.mostEntry(Me.mostEntrySize)
                j = Me.mostEntrySize
                Me.mostEntry(j) = New trackDriverEntry
                Me.mostEntry(j).driverID = did
                Me.mostEntrySize += 1
            End If
            Me.mostEntry(j).fr += 1
        End If
    End Sub

    ''' <summary>
    ''' Builds the contents of tab tabNr: it recalculates the statistics, loads the track image,
    ''' then fills the winner list and the three top tables. Each table needs its own sort of
    ''' mostEntry, so the sort-then-read order of the blocks must be kept.
    ''' </summary>
    Private Sub loadTrack(ByVal tabNr As Integer, ByVal rsn As Integer)
        Dim trackPath As String
        Dim i As Integer
        Dim nation As String
        Dim pt As String
        Dim j As Integer
        Dim nation2 As String
        Dim pt2 As String
        Dim k As Integer
        Dim nation3 As String
        Dim pt3 As String
        Dim l As Integer
        Dim nation4 As String
        Dim pt4 As String

        calculate_Display(tabNr)

        ' Looks for an image named after the track ID under the series folder, then falls back to
        ' the shared default. If neither file exists, the picture stays empty.
        trackPath = db.getTools.pfad + db.getRaceSerie(rsn).getName() + "\images\strecken\" + CStr(Me.tabHasRaceID(tabNr)) + ".jpg"

        If System.IO.File.Exists(trackPath) Then
            Me.trackImage(tabNr).ImageLocation = trackPath
            Me.trackImage(tabNr).Load()
        Else
            trackPath = db.getTools.pfad + "images\system\defaulttrack.jpg"
            If System.IO.File.Exists(trackPath) Then
                Me.trackImage(tabNr).ImageLocation = trackPath
                Me.trackImage(tabNr).Load()
            End If
        End If
        Me.tabpages(tabNr).Controls.Add(Me.trackImage(tabNr))
        ' When not a single driver was counted, nothing below the image is built and the tab shows
        ' only empty boxes.
        If Me.mostEntrySize > 0 Then
            ' Sorting newest-first before the 200-row cap means that only the oldest wins are
            ' dropped when there are more than 200.
            Me.sortAllWinners()
            If Me.nrOfWinners > 200 Then
                Me.nrOfWinners = 200
            End If
            For i = 0 To Me.nrOfWinners - 1
                Me.winnerYearLabel(tabNr, i) = New Label
                With Me.winnerYearLabel(tabNr, i)
                    ' Rows are 20 pixels apart, so row 10 sits at y 200 inside the scrolling
                    ' panel.
                    .SetBounds(0, (20 * i), 35, 20)
                    .Text = Me.winningYear(i).ToString
                    .ForeColor = Color.Black
                End With
                Me.panelAllWinner(tabNr).Controls.Add(Me.winnerYearLabel(tabNr, i))

                Me.winnerFlag(tabNr, i) = New PictureBox
                With Me.winnerFlag(tabNr, i)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .SetBounds(40, (20 * i), 20, 13)
                    ' The flag file is named after the driver's nation, with default.jpg as the
                    ' fallback. If neither exists, the flag stays blank.
                    nation = db.getRaceSerie(rsn).getDriver(Me.allWinner(i)).getNation
                    pt = db.getTools.pfad + "images\" + nation + ".jpg"
                    If System.IO.File.Exists(pt) Then
                        .ImageLocation = pt
                        .Load()
                    Else
                        pt = db.getTools.pfad + "images\default.jpg"
                        If System.IO.File.Exists(pt) Then
                            .ImageLocation = pt
                            .Load()
                        End If
                    End If
                End With
                Me.panelAllWinner(tabNr).Controls.Add(Me.winnerFlag(tabNr, i))

                Me.winnerNameLabel(tabNr, i) = New Label
                With Me.winnerNameLabel(tabNr, i)
                    .SetBounds(65, (20 * i), 130, 20)
                    .Text = db.getRaceSerie(rsn).getDriver(Me.allWinner(i)).getName()
                    .ForeColor = Color.Blue
                    ' labelClick finds the clicked label by identity in the grids, which is why
                    ' every clickable label is also stored in a grid.
                    AddHandler .Click, New EventHandler(AddressOf Me.labelClick)
                End With
                Me.panelAllWinner(tabNr).Controls.Add(Me.winnerNameLabel(tabNr, i))
            Next i

            Me.sortEntryByWinners()
            For j = 0 To 4
                ' After the descending sort, the first entry with zero wins means all later ones
                ' have zero too. Example: won values {3, 1, 0} give two rows. The size check
                ' covers fewer than five drivers.
                If (j <= (Me.mostEntrySize - 1)) AndAlso (Me.mostEntry(j).won > 0) Then
                    Me.mostWinposLabel(tabNr, j) = New Label
                    With Me.mostWinposLabel(tabNr, j)
                        .SetBounds(10, (20 * j) + 20, 20, 20)
                        .Text = (j + 1).ToString + ")"
                        .ForeColor = Color.Black
                    End With
                    Me.groupMostWinner(tabNr).Controls.Add(Me.mostWinposLabel(tabNr, j))

                    Me.mostWinFlag(tabNr, j) = New PictureBox
                    With Me.mostWinFlag(tabNr, j)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .SetBounds(30, (20 * j) + 20, 20, 13)
                        nation2 = db.getRaceSerie(rsn).getDriver(Me.mostEntry(j).driverID).getNation
                        pt2 = db.getTools.pfad + "images\" + nation2 + ".jpg"
                        If System.IO.File.Exists(pt2) Then
                            .ImageLocation = pt2
                            .Load()
                        Else
                            pt2 = db.getTools.pfad + "images\default.jpg"
                            If System.IO.File.Exists(pt2) Then
                                .ImageLocation = pt2
                                .Load()
                            End If
                        End If
                    End With
                    Me.groupMostWinner(tabNr).Controls.Add(Me.mostWinFlag(tabNr, j))

                    Me.mostWinNameLabel(tabNr, j) = New Label
                    With Me.mostWinNameLabel(tabNr, j)
                        .SetBounds(55, (20 * j) + 20, 130, 20)
                        .Text = db.getRaceSerie(rsn).getDriver(Me.mostEntry(j).driverID).getName()
                        .ForeColor = Color.Blue
                        AddHandler .Click, New EventHandler(AddressOf Me.labelClick)
                    End With
                    Me.groupMostWinner(tabNr).Controls.Add(Me.mostWinNameLabel(tabNr, j))

                    Me.mostWinxLabel(tabNr, j) = New Label
                    With Me.mostWinxLabel(tabNr, j)
                        .SetBounds(185, (20 * j) + 20, 50, 20)
                        ' Picks the singular or plural form so that 1 shows as one win.
                        If Me.mostEntry(j).won = 1 Then
                            .Text = Me.mostEntry(j).won.ToString + " Sieg"
                        Else
                            .Text = Me.mostEntry(j).won.ToString + " Siege"
                        End If
                        .ForeColor = Color.Black
                    End With
                    Me.groupMostWinner(tabNr).Controls.Add(Me.mostWinxLabel(tabNr, j))
                End If
            Next j

            ' Reorders the same mostEntry by poles, so the indices used above no longer point at
            ' the win ranking.
            Me.sortEntryByPoles()

            For k = 0 To 2
                ' Drivers known only from wins or fastest laps have pole = 0 and are left out. At
                ' most three rows fit the three-slot grid.
                If (k <= (Me.mostEntrySize - 1)) AndAlso (Me.mostEntry(k).pole > 0) Then
                    Me.mostPolesposLabel(tabNr, k) = New Label
                    With Me.mostPolesposLabel(tabNr, k)
                        .SetBounds(10, (20 * k) + 20, 20, 20)
                        .Text = (k + 1).ToString + ")"
                        .ForeColor = Color.Black
                    End With
                    Me.groupMostPoles(tabNr).Controls.Add(Me.mostPolesposLabel(tabNr, k))

                    Me.mostPolesFlag(tabNr, k) = New PictureBox
                    With Me.mostPolesFlag(tabNr, k)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .SetBounds(30, (20 * k) + 20, 20, 13)
                        nation3 = db.getRaceSerie(rsn).getDriver(Me.mostEntry(k).driverID).getNation
                        pt3 = db.getTools.pfad + "images\" + nation3 + ".jpg"
                        If System.IO.File.Exists(pt3) Then
                            .ImageLocation = pt3
                            .Load()
                        Else
                            pt3 = db.getTools.pfad + "images\default.jpg"
                            If System.IO.File.Exists(pt3) Then
                                .ImageLocation = pt3
                                .Load()
                            End If
                        End If
                    End With
                    Me.groupMostPoles(tabNr).Controls.Add(Me.mostPolesFlag(tabNr, k))

                    Me.mostPolesNameLabel(tabNr, k) = New Label
                    With Me.mostPolesNameLabel(tabNr, k)
                        .SetBounds(55, (20 * k) + 20, 130, 20)
                        .Text = db.getRaceSerie(rsn).getDriver(Me.mostEntry(k).driverID).getName()
                        .ForeColor = Color.Blue
                        AddHandler .Click, New EventHandler(AddressOf Me.labelClick)
                    End With
                    Me.groupMostPoles(tabNr).Controls.Add(Me.mostPolesNameLabel(tabNr, k))

                    Me.mostPolesxLabel(tabNr, k) = New Label
                    With Me.mostPolesxLabel(tabNr, k)
                        .SetBounds(185, (20 * k) + 20, 50, 20)
                        If Me.mostEntry(k).pole = 1 Then
                            .Text = Me.mostEntry(k).pole.ToString + " Pole"
                        Else
                            .Text = Me.mostEntry(k).pole.ToString + " Poles"
                        End If
                        .ForeColor = Color.Black
                    End With
                    Me.groupMostPoles(tabNr).Controls.Add(Me.mostPolesxLabel(tabNr, k))
                End If
            Next k

            ' Third reordering of mostEntry, by the fr tally, for the last table.
            Me.sortEntryByFR()
            For l = 0 To 2
                If (l <= (Me.mostEntrySize - 1)) AndAlso (Me.mostEntry(l).fr > 0) Then
                    Me.mostFRposLabel(tabNr, l) = New Label
                    With Me.mostFRposLabel(tabNr, l)
                        .SetBounds(10, (20 * l) + 20, 20, 20)
                        .Text = (l + 1).ToString + ")"
                        .ForeColor = Color.Black
                    End With
                    Me.groupMostFR(tabNr).Controls.Add(Me.mostFRposLabel(tabNr, l))

                    Me.mostFRFlag(tabNr, l) = New PictureBox
                    With Me.mostFRFlag(tabNr, l)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .SetBounds(30, (20 * l) + 20, 20, 13)
                        nation4 = db.getRaceSerie(rsn).getDriver(Me.mostEntry(l).driverID).getNation
                        pt4 = db.getTools.pfad + "images\" + nation4 + ".jpg"
                        If System.IO.File.Exists(pt4) Then
                            .ImageLocation = pt4
                            .Load()
                        Else
                            pt4 = db.getTools.pfad + "images\default.jpg"
                            If System.IO.File.Exists(pt4) Then
                                .ImageLocation = pt4
                                .Load()
                            End If
                        End If
                    End With
                    Me.groupMostFR(tabNr).Controls.Add(Me.mostFRFlag(tabNr, l))

                    Me.mostFRNameLabel(tabNr, l) = New Label
                    With Me.mostFRNameLabel(tabNr, l)
                        .SetBounds(55, (20 * l) + 20, 130, 20)
                        .Text = db.getRaceSerie(rsn).getDriver(Me.mostEntry(l).driverID).getName()
                        .ForeColor = Color.Blue
                        AddHandler .Click, New EventHandler(AddressOf Me.labelClick)
                    End With
                    Me.groupMostFR(tabNr).Controls.Add(Me.mostFRNameLabel(tabNr, l))

                    Me.mostFRxLabel(tabNr, l) = New Label
                    With Me.mostFRxLabel(tabNr, l)
                        ' The count column is 10 pixels narrower here than in the win and pole
                        ' tables.
                        .SetBounds(185, (20 * l) + 20, 40, 20)
                        .Text = Me.mostEntry(l).fr.ToString + " x"
                        .ForeColor = Color.Black
                    End With
                    Me.groupMostFR(tabNr).Controls.Add(Me.mostFRxLabel(tabNr, l))
                End If
            Next l
        End If
    End Sub

    ''' <summary>
    ''' Bubble sort on won, descending. Passes repeat until one makes no swap, and the strict &lt;
    ''' keeps drivers with equal counts in their first-seen order. With 0 or 1 entries the inner
    ''' loop does not run.
    ''' </summary>
    Private Sub sortEntryByWinners()
        Dim sorted As Boolean = False
        Dim i As Integer
        Dim trd As trackDriverEntry

        While Not sorted
            sorted = True
            For i = 0 To Me.mostEntrySize - 2
                If Me.mostEntry(i).won < Me.mostEntry(i + 1).won Then
                    trd = Me.mostEntry(i)
                    Me.mostEntry(i) = Me.mostEntry(i + 1)
                    Me.mostEntry(i + 1) = trd
                    sorted = False
                End If
            Next i
        End While
    End Sub

    ''' <summary>
    ''' Same descending bubble sort as sortEntryByWinners, keyed on pole.
    ''' </summary>
    Private Sub sortEntryByPoles()
        Dim sorted As Boolean = False
        Dim i As Integer
        Dim trd As trackDriverEntry

        While Not sorted
            sorted = True
            For i = 0 To Me.mostEntrySize - 2
                If Me.mostEntry(i).pole < Me.mostEntry(i + 1).pole Then
                    trd = Me.mostEntry(i)
                    Me.mostEntry(i) = Me.mostEntry(i + 1)
                    Me.mostEntry(i + 1) = trd
                    sorted = False
                End If
            Next i
        End While
    End Sub

    ''' <summary>
    ''' Same descending bubble sort, keyed on fr.
    ''' </summary>
    Private Sub sortEntryByFR()
        Dim sorted As Boolean = False
        Dim i As Integer
        Dim trd As trackDriverEntry

        While Not sorted
            sorted = True
            For i = 0 To Me.mostEntrySize - 2
                If Me.mostEntry(i).fr < Me.mostEntry(i + 1).fr Then
                    trd = Me.mostEntry(i)
                    Me.mostEntry(i) = Me.mostEntry(i + 1)
                    Me.mostEntry(i + 1) = trd
                    sorted = False
                End If
            Next i
        End While
    End Sub

    ''' <summary>
    ''' Sorts the winner rows by year, newest first, swapping allWinner together with winningYear so
    ''' that each driver stays paired with their year. Equal years keep their season and race order.
    ''' </summary>
    Private Sub sortAllWinners()
        Dim sorted As Boolean = False
        Dim i As Integer
        Dim tmp As Integer
        Dim t2 As Integer

        While Not sorted
            sorted = True
            ' Uses the array length, which matches nrOfWinners once at least one winner has been
            ' appended.
            For i = 0 To Me.winningYear.Length - 2
                If Me.winningYear(i) < Me.winningYear(i + 1) Then
                    tmp = Me.winningYear(i)
                    Me.winningYear(i) = Me.winningYear(i + 1)
                    Me.winningYear(i + 1) = tmp

                    t2 = Me.allWinner(i)
                    Me.allWinner(i) = Me.allWinner(i + 1)
                    Me.allWinner(i + 1) = t2

                    sorted = False
                End If
            Next i
        End While
    End Sub

    ''' <summary>
    ''' Finds the clicked label by reference in every grid of every tab, then opens the driver form
    ''' for that tab's series. Empty grid slots are Nothing and never match.
    ''' </summary>
    Private Sub labelClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim label1 As Label = CType(sender, Label)
        Dim j As Integer
        Dim i As Integer

        For j = 0 To Me.tabHasRSN_Size - 1
            For i = 0 To Me.winnerNameLabel.GetLength(1) - 1
                If winnerNameLabel(j, i) Is label1 Then
                    ' The driver is found again by the label's displayed name within the tab's
                    ' series, and the ID of that driver is then passed to the driver form.
                    Dim driverID As Integer = db.getRaceSerie(Me.tabHasRSN(j)).getDriverID(Me.winnerNameLabel(j, i).Text)
                    Frame_Fahrerdetails.init(db, db.getRaceSerie(Me.tabHasRSN(j)).getDriver(driverID).getID, Me.tabHasRSN(j))
                    Frame_Fahrerdetails.Show()
                    ' Exit For leaves only the scan of this one grid; the other grids and tabs are
                    ' still checked.
                    Exit For
                End If
            Next i

            For i = 0 To Me.mostWinNameLabel.GetLength(1) - 1
                If mostWinNameLabel(j, i) Is label1 Then
                    Dim driverID2 As Integer = db.getRaceSerie(Me.tabHasRSN(j)).getDriverID(Me.mostWinNameLabel(j, i).Text)
                    Frame_Fahrerdetails.init(db, db.getRaceSerie(Me.tabHasRSN(j)).getDriver(driverID2).getID, Me.tabHasRSN(j))
                    Frame_Fahrerdetails.Show()
                    Exit For
                End If
            Next i

            For i = 0 To Me.mostPolesNameLabel.GetLength(1) - 1
                If mostPolesNameLabel(j, i) Is label1 Then
                    Dim driverID3 As Integer = db.getRaceSerie(Me.tabHasRSN(j)).getDriverID(Me.mostPolesNameLabel(j, i).Text)
                    Frame_Fahrerdetails.init(db, db.getRaceSerie(Me.tabHasRSN(j)).getDriver(driverID3).getID, Me.tabHasRSN(j))
                    Frame_Fahrerdetails.Show()
                    Exit For
                End If
            Next i

            For i = 0 To Me.mostFRNameLabel.GetLength(1) - 1
                If mostFRNameLabel(j, i) Is label1 Then
                    Dim driverID4 As Integer = db.getRaceSerie(Me.tabHasRSN(j)).getDriverID(Me.mostFRNameLabel(j, i).Text)
                    Frame_Fahrerdetails.init(db, db.getRaceSerie(Me.tabHasRSN(j)).getDriver(driverID4).getID, Me.tabHasRSN(j))
                    Frame_Fahrerdetails.Show()
                    Exit For
                End If
            Next i

        Next j

    End Sub

    ''' <summary>
    ''' Reapplies the height and length-label layout for the newly selected tab. init relies on this
    ''' event for later tab switches.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Me.refreshHeight(Me.TabControl1.SelectedIndex)
    End Sub

End Class
