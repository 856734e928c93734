''' <summary>
''' Holds one racing series in memory: arrays of drivers, teams, tracks, seasons and champions, each
''' paired with a counter of the slots in use, plus the points tables and display settings. Add
''' methods grow an array by one slot with ReDim Preserve. Lookups either take an array position
''' (the ...At methods, getSaison, getChampion) or scan for an ID or name. addChampion, loadChampion
''' and deleteSaison keep each driver's title count in step with the champion list. Sorting happens
''' in place by repeated bubble passes, so a position handed out earlier can point to another entry
''' after any sort or add.
''' </summary>
Public Class RaceSerie


    Private name As String
    Private lastUpdated As String = "01.01.2000"

    ''' <summary>
    ''' Read by the parameterless sortDrivers and sortTeams: True orders by points, False by titles
    ''' or wins.
    ''' </summary>
    Private sortByPoints As Boolean = True

    ''' <summary>
    ''' Each list starts as a one-slot array whose slot is Nothing. Its counter, not the array
    ''' length, says how many entries are real, and after the first add the length equals the
    ''' counter.
    ''' </summary>
    Private allChampions(0) As Champions
    Private nrOfChampions As Integer = 0

    Private allDrivers(0) As Driver
    Private nrOfDrivers As Integer = 0
    Private allTeams(0) As Team
    Private nrOfTeams As Integer = 0

    Private allTracks(0) As TrackInfo
    Private nrOfTracks As Integer = 0

    ''' <summary>
    ''' Kept in ascending year order by createSaison, so a season's index can change when another
    ''' season is added.
    ''' </summary>
    Private season(0) As Saison
    Private nrOfSeasons As Integer = 0

    ''' <summary>
    ''' Points tables are held by reference: setPoints keeps the caller's arrays and the getters
    ''' hand the same arrays back, so an edit made through either side is seen by both.
    ''' </summary>
    Private points1(0) As Double
    Private points2(0) As Double
    Private points3(0) As Double
    Private pointsP1 As Double
    Private pointsF1 As Double
    Private pointsP2 As Double
    Private pointsF2 As Double
    Private pointsP3 As Double
    Private pointsF3 As Double

    Private skin As String = ""


    Public Sub setDefaultPoints()
        ' points1 becomes eight entries from 10 down to 1, so index 0 gives 10 and index 7 gives
        ' 1.
        ReDim Preserve points1(7)
        points1(0) = 10
        points1(1) = 8
        points1(2) = 6
        points1(3) = 5
        points1(4) = 4
        points1(5) = 3
        points1(6) = 2
        points1(7) = 1

        ' points2 and points3 shrink to a single entry holding -1 rather than a full table.
        ReDim Preserve points2(0)
        points2(0) = -1
        ReDim Preserve points3(0)
        points3(0) = -1

        ' All six single values go back to zero, which discards anything stored earlier by
        ' setPoints.
        pointsP1 = 0
        pointsF1 = 0
        pointsP2 = 0
        pointsF2 = 0
        pointsP3 = 0
        pointsF3 = 0
    End Sub

    ''' <summary>
    ''' Stores the three arrays and six values as given, with no copy and no length check.
    ''' </summary>
    Public Sub setPoints(ByVal race1 As Double(), ByVal po1 As Double, ByVal f1 As Double, ByVal race2 As Double(), ByVal po2 As Double, ByVal f2 As Double, ByVal race3 As Double(), ByVal po3 As Double, ByVal f3 As Double)
        Me.points1 = race1
        Me.points2 = race2
        Me.points3 = race3
        Me.pointsP1 = po1
        Me.pointsF1 = f1
        Me.pointsP2 = po2
        Me.pointsF2 = f2
        Me.pointsP3 = po3
        Me.pointsF3 = f3
    End Sub

    Public Function getSortByPoints() As Boolean
        Return Me.sortByPoints
    End Function
    Public Sub setSortByPoints(ByVal isSortByPoints As Boolean)
        Me.sortByPoints = isSortByPoints
    End Sub

    Public Function getLastUpdated() As String
        Return Me.lastUpdated
    End Function
    Public Sub setLastUpdated(ByVal datum As String)
        Me.lastUpdated = datum
    End Sub

    Public Function getSkin() As String
        Return Me.skin
    End Function
    Public Sub setSkin(ByVal sk As String)
        Me.skin = sk
    End Sub

    Public Function getPoints1() As Double()
        Return Me.points1
    End Function
    Public Function getPoints2() As Double()
        Return Me.points2
    End Function
    Public Function getPoints3() As Double()
        Return Me.points3
    End Function
    Public Function getPointsP1() As Double
        Return Me.pointsP1
    End Function
    Public Function getPointsP2() As Double
        Return Me.pointsP2
    End Function
    Public Function getPointsP3() As Double
        Return Me.pointsP3
    End Function
    Public Function getPointsF1() As Double
        Return Me.pointsF1
    End Function
    Public Function getPointsF2() As Double
        Return Me.pointsF2
    End Function
    Public Function getPointsF3() As Double
        Return Me.pointsF3
    End Function

    Public Sub setName(ByVal n As String)
        Me.name = n
    End Sub

    Public Function getName() As String
        Return Me.name
    End Function

    Public Sub addTeam(ByVal id As Integer, ByVal name As String, ByVal w As Integer, ByVal p As Double)
        ' Grows the array to count+1 slots, so the first team reuses the empty index-0 slot. With
        ' 2 teams the array becomes 0..2 and the new team lands at index 2.
        ReDim Preserve Me.allTeams(nrOfTeams)
        Me.allTeams(nrOfTeams) = New Team
        Me.allTeams(nrOfTeams).setTeam(id, name, w, p)
        Me.nrOfTeams = Me.nrOfTeams + 1
    End Sub

    Public Sub addDriver(ByVal id As Integer, ByVal vorname As String, ByVal nachname As String, ByVal g As String, ByVal nat As String, ByVal w As Integer, ByVal srund As Integer, ByVal pole As Integer, ByVal p As Double)
        ' Same growth as addTeam; the ID is not checked against existing drivers, so two drivers
        ' can share one.
        ReDim Preserve Me.allDrivers(nrOfDrivers)
        Me.allDrivers(nrOfDrivers) = New Driver
        Me.allDrivers(nrOfDrivers).setDriver(id, vorname, nachname, g, nat, w, srund, pole, p)
        Me.nrOfDrivers = Me.nrOfDrivers + 1
    End Sub

    Public Sub changeDriver(ByVal id As Integer, ByVal vorname As String, ByVal nachname As String, ByVal g As String, ByVal nat As String, ByVal w As Integer, ByVal srund As Integer, ByVal pole As Integer, ByVal p As Double)
        ' Every driver with this ID is overwritten, not only the first; with no match nothing
        ' changes.
        For i = 0 To Me.nrOfDrivers - 1
            If Me.allDrivers(i).getID = id Then
                Me.allDrivers(i).setDriver(id, vorname, nachname, g, nat, w, srund, pole, p)
            End If
        Next
    End Sub

    Public Sub changeTeam(ByVal id As Integer, ByVal n As String, ByVal w As Integer, ByVal p As Double)
        ' Same rule as changeDriver: every team with the ID is updated.
        For i = 0 To Me.nrOfTeams - 1
            If Me.allTeams(i).getID = id Then
                Me.allTeams(i).setTeam(id, n, w, p)
            End If
        Next
    End Sub

    ''' <summary>
    ''' nr is a position in the current sort order, not a driver ID, so the result depends on the
    ''' last sort.
    ''' </summary>
    Public Function getDriverAt(ByVal nr As Integer) As Driver
        Return Me.allDrivers(nr)
    End Function

    Public Sub sortDrivers()
        Call sortDrivers(sortByPoints)
    End Sub

    ''' <summary>
    ''' The parameter shadows the field of the same name, so this overload ignores the stored
    ''' setting.
    ''' </summary>
    Public Sub sortDrivers(ByVal sortByPoints As Boolean)
        If sortByPoints = True Then
            Call sortDriversByPoints()
        Else
            Call sortDriversByWM()
        End If
    End Sub
    Private Sub sortDriversByPoints()
        ' Passes repeat until one makes no swap, giving descending points. Equal points are never
        ' swapped, so their order is kept. With fewer than two drivers the inner loop is empty and
        ' the first pass ends the sort.
        Dim flag As Boolean = False
        While Not flag
            flag = True
            For i = 0 To Me.nrOfDrivers - 2
                If Me.allDrivers(i).getPoints < Me.allDrivers(i + 1).getPoints Then
                    Dim h As Driver
                    h = Me.allDrivers(i)
                    Me.allDrivers(i) = Me.allDrivers(i + 1)
                    Me.allDrivers(i + 1) = h
                    flag = False
                End If
            Next
        End While
    End Sub

    ''' <summary>
    ''' Orders by titles, then wins, poles, FRounds and points, all descending; each later key
    ''' counts only when all earlier keys tie. For two drivers with 1 title each and 3 vs 5 wins,
    ''' the 5-win driver moves ahead. Since their wins now differ, the pole and later checks are
    ''' skipped for that pair.
    ''' </summary>
    Private Sub sortDriversByWM()
        Dim flag As Boolean = False
        While Not flag
            flag = True
            For i = 0 To Me.nrOfDrivers - 2
                If Me.allDrivers(i).getChampionTitel < Me.allDrivers(i + 1).getChampionTitel Then
                    Dim h As Driver
                    h = Me.allDrivers(i)
                    Me.allDrivers(i) = Me.allDrivers(i + 1)
                    Me.allDrivers(i + 1) = h
                    flag = False
                End If
                ' This runs on the pair as it stands after any swap above. A swap means the titles
                ' differ, so this tie branch cannot also act on the same pair.
                If Me.allDrivers(i).getChampionTitel = Me.allDrivers(i + 1).getChampionTitel Then
                    If Me.allDrivers(i).getWins < Me.allDrivers(i + 1).getWins Then
                        Dim h As Driver
                        h = Me.allDrivers(i)
                        Me.allDrivers(i) = Me.allDrivers(i + 1)
                        Me.allDrivers(i + 1) = h
                        flag = False
                    End If
                    If Me.allDrivers(i).getWins = Me.allDrivers(i + 1).getWins Then
                        If Me.allDrivers(i).getPoles < Me.allDrivers(i + 1).getPoles Then
                            Dim h As Driver
                            h = Me.allDrivers(i)
                            Me.allDrivers(i) = Me.allDrivers(i + 1)
                            Me.allDrivers(i + 1) = h
                            flag = False
                        End If
                        If Me.allDrivers(i).getPoles = Me.allDrivers(i + 1).getPoles Then
                            If Me.allDrivers(i).getFRounds < Me.allDrivers(i + 1).getFRounds Then
                                Dim h As Driver
                                h = Me.allDrivers(i)
                                Me.allDrivers(i) = Me.allDrivers(i + 1)
                                Me.allDrivers(i + 1) = h
                                flag = False
                            End If
                            ' Points decide only when all four earlier keys are equal; drivers
                            ' equal on every key keep their order.
                            If Me.allDrivers(i).getFRounds = Me.allDrivers(i + 1).getFRounds AndAlso Me.allDrivers(i).getPoints < Me.allDrivers(i + 1).getPoints Then
                                Dim h As Driver
                                h = Me.allDrivers(i)
                                Me.allDrivers(i) = Me.allDrivers(i + 1)
                                Me.allDrivers(i + 1) = h
                                flag = False
                            End If
                        End If
                    End If
                End If
            Next
        End While
    End Sub

    Public Sub sortTeams()
        Call sortTeams(sortByPoints)
    End Sub

    Public Sub sortTeams(ByVal sortByPoints As Boolean)
        If sortByPoints = True Then
            Call Me.sortTeamsByPoints()
        Else
            Call Me.sortTeamsByWins()
        End If
    End Sub

    ''' <summary>
    ''' Public, so a caller can sort by points whatever the stored setting is; it works like
    ''' sortDriversByPoints.
    ''' </summary>
    Public Sub sortTeamsByPoints()
        Dim flag As Boolean = False
        While Not flag
            flag = True
            For i = 0 To Me.nrOfTeams - 2
                If Me.allTeams(i).getPoints < Me.allTeams(i + 1).getPoints Then
                    Dim h As Team
                    h = Me.allTeams(i)
                    Me.allTeams(i) = Me.allTeams(i + 1)
                    Me.allTeams(i + 1) = h
                    flag = False
                End If
            Next
        End While
    End Sub
    ''' <summary>
    ''' Wins come first and points count only on equal wins, both descending.
    ''' </summary>
    Public Sub sortTeamsByWins()
        Dim flag As Boolean = False
        While Not flag
            flag = True
            For i = 0 To Me.nrOfTeams - 2
                If Me.allTeams(i).getWins < Me.allTeams(i + 1).getWins Then
                    Dim h As Team
                    h = Me.allTeams(i)
                    Me.allTeams(i) = Me.allTeams(i + 1)
                    Me.allTeams(i + 1) = h
                    flag = False
                End If
                If Me.allTeams(i).getWins = Me.allTeams(i + 1).getWins Then
                    If Me.allTeams(i).getPoints < Me.allTeams(i + 1).getPoints Then
                        Dim h As Team
                        h = Me.allTeams(i)
                        Me.allTeams(i) = Me.allTeams(i + 1)
                        Me.allTeams(i + 1) = h
                        flag = False
                    End If
                End If
            Next
        End While
    End Sub

    ''' <summary>
    ''' Returns the last driver with this ID. With no match nr stays 0, so the entry at index 0
    ''' comes back, which is Nothing while no driver has been added.
    ''' </summary>
    Public Function getDriver(ByVal id As Integer) As Driver
        Dim nr As Integer = 0
        For i = 0 To Me.nrOfDrivers - 1
            If Me.allDrivers(i).getID = id Then
                nr = i
            End If
        Next
        Return Me.allDrivers(nr)
    End Function

    Public Function getNrOfDrivers() As Integer
        Return Me.nrOfDrivers
    End Function


    '******************************************************************************************************************

    Public Function getNrOfTracks() As Integer
        Return Me.nrOfTracks
    End Function
    ''' <summary>
    ''' id here is an array position, not a track ID.
    ''' </summary>
    Public Function getTrackAt(ByVal id As Integer) As TrackInfo
        Return Me.allTracks(id)
    End Function
    ''' <summary>
    ''' Same lookup rule as getDriver: the last match wins and no match gives index 0.
    ''' </summary>
    Public Function getTrack(ByVal id As Integer) As TrackInfo
        Dim nr As Integer = 0
        For i = 0 To Me.nrOfTracks - 1
            If Me.allTracks(i).getID = id Then
                nr = i
            End If
        Next
        Return Me.allTracks(nr)
    End Function
    Public Sub sortTracks()
        Dim flag As Boolean = False
        While Not flag
            flag = True
            For i = 0 To Me.nrOfTracks - 2
                ' String.Compare without options uses the current culture and is case-sensitive,
                ' so names end up in ascending order by that rule.
                If String.Compare(Me.allTracks(i).getName, Me.allTracks(i + 1).getName) > 0 Then
                    Dim h As TrackInfo
                    h = Me.allTracks(i)
                    Me.allTracks(i) = Me.allTracks(i + 1)
                    Me.allTracks(i + 1) = h
                    flag = False
                End If
            Next
        End While
    End Sub

    '****************************************************************************************************************

    Public Function getNrOfChampions() As Integer
        Return Me.nrOfChampions
    End Function
    ''' <summary>
    ''' id is a position. Since addChampion sorts the newest year first, index 0 is the latest
    ''' champion.
    ''' </summary>
    Public Function getChampion(ByVal id As Integer) As Champions
        Return Me.allChampions(id)
    End Function
    ''' <summary>
    ''' nr is a season index. The champion is taken from entry 0 of that season's active drivers, so
    ''' that list has to be in final standings order before this is called.
    ''' </summary>
    Public Sub loadChampion(ByVal nr As Integer)
        Dim found As Boolean = False
        For i = 0 To Me.nrOfChampions - 1
            If Me.allChampions(i).getYear = Me.season(nr).getYear Then
                found = True

                ' The old holder loses a title before the new one gains it. If both are the same
                ' driver, the count ends where it started.
                Dim d2 As Integer = Me.allChampions(i).getDriverID
                Me.getDriver(d2).removeChampionTitel()

                Dim d1 As Integer = Me.season(nr).getActiveDrivers(0).getDriverID
                Me.getDriver(d1).addChampionTitel()

                Me.allChampions(i).setChamp(Me.season(nr).getYear, d1, Me.season(nr).getActiveDrivers(0).getTeamID)
            End If
        Next

        ' With no record for the year, addChampion creates one, which also credits the title.
        If found = False Then
            Me.addChampion(Me.season(nr).getYear, Me.getSaison(nr).getActiveDrivers(0).getDriverID, Me.getSaison(nr).getActiveDrivers(0).getTeamID)
        End If
    End Sub

    Public Function getTeamAt(ByVal id As Integer) As Team
        Return Me.allTeams(id)
    End Function

    Public Function getTeam(ByVal id As Integer) As Team
        ' nr starts at 0 by default, so as in getDriver an unknown ID returns the team at index 0.
        Dim nr As Integer
        For i = 0 To Me.nrOfTeams - 1
            If Me.allTeams(i).getID = id Then
                nr = i
            End If
        Next
        Return Me.allTeams(nr)
    End Function

    Public Function getNrOfTeams() As Integer
        Return Me.nrOfTeams
    End Function

    'delete Champion with specific year
    Private Sub deleteChampion(ByVal year)
        ' year has no declared type, so it is an Object and the comparison below is late-bound.
        ' Callers confirm a match first, as deleteSaison does, because nr stays -1 otherwise.
        Dim i As Integer
        Dim nr As Integer = -1
        For i = 0 To nrOfChampions - 1
            If allChampions(i).getYear = year Then
                nr = i
            End If
        Next

        ' The title is taken from the driver before the record is dropped, so the count stays in
        ' step with the list.
        Dim d As Integer = Me.allChampions(nr).getDriverID
        Me.getDriver(d).removeChampionTitel()

        ' Later entries shift down one place. ReDim to 0 To count-1 then trims the array, which
        ' leaves an empty array when the last champion goes.
        For i = nr To nrOfChampions - 2
            allChampions(i) = allChampions(i + 1)
        Next
        Me.nrOfChampions = Me.nrOfChampions - 1
        ReDim Preserve Me.allChampions(0 To nrOfChampions - 1)
    End Sub

    ''' <summary>
    ''' id is a season index. The champion of that year is removed first, which also takes the title
    ''' from its driver. Then the later seasons shift down one place.
    ''' </summary>
    Public Sub deleteSaison(ByVal id As Integer)
        Dim i As Integer

        Dim y As Integer = Me.season(id).getYear

        For i = 0 To Me.nrOfChampions - 1
            If Me.allChampions(i).getYear = y Then
                Call deleteChampion(y)
                Exit For
            End If
        Next

        For i = id To Me.nrOfSeasons - 2
            Me.season(i) = Me.season(i + 1)
        Next
        Me.nrOfSeasons = Me.nrOfSeasons - 1
        ReDim Preserve Me.season(0 To Me.nrOfSeasons - 1)
    End Sub

    Public Sub createSaison(ByVal year As Integer)
        ' The new season is appended, then sortSeasons moves it into ascending year order. Years
        ' are not checked for duplicates.
        ReDim Preserve Me.season(Me.nrOfSeasons)
        Me.season(Me.nrOfSeasons) = New Saison
        Me.season(Me.nrOfSeasons).setYear(year)
        Me.nrOfSeasons = Me.nrOfSeasons + 1
        Call sortSeasons()
    End Sub

    Private Sub sortSeasons()
        Dim flag As Boolean = False
        While Not flag
            flag = True
            For i = 0 To Me.nrOfSeasons - 2
                ' Ascending year, unlike the champions, which sort newest first.
                If Me.season(i).getYear > Me.season(i + 1).getYear Then
                    Dim h As Saison
                    h = Me.season(i)
                    Me.season(i) = Me.season(i + 1)
                    Me.season(i + 1) = h
                    flag = False
                End If
            Next
        End While
    End Sub

    ''' <summary>
    ''' Linear scan that stops on the last index. If no season has year y, also with no season at
    ''' all, a new Saison is returned that is not stored in the list.
    ''' </summary>
    Public Function getSaisonByYear(ByVal y As Integer) As Saison
        Dim id As Integer = 0
        ' For seasons 2001 and 2003 and a search for 2002, id reaches 1 and stops there. season(1)
        ' holds 2003, which does not match, so a fresh Saison is returned.
        While id < Me.nrOfSeasons - 1 AndAlso y <> Me.season(id).getYear
            id = id + 1
        End While
        ' id < count fails only with no seasons, which keeps the empty or placeholder slot from
        ' being read.
        If id < Me.nrOfSeasons AndAlso Me.season(id).getYear = y Then
            Return Me.season(id)
        End If
        Dim erg As New Saison
        Return erg
    End Function

    Public Function getSaison(ByVal id As Integer) As Saison
        Return Me.season(id)
    End Function

    Public Function getNrOfSaisons() As Integer
        Return Me.nrOfSeasons
    End Function
    Public Sub addTrack(ByVal i As Integer, ByVal name As String, ByVal len As Double)
        ' Grows the array the same way as addTeam; i becomes the track's ID.
        ReDim Preserve Me.allTracks(nrOfTracks)
        Dim erg As New TrackInfo
        erg.setTrack(i, name, len)
        Me.allTracks(nrOfTracks) = erg
        Me.nrOfTracks = Me.nrOfTracks + 1
    End Sub

    Public Sub changeTrack(ByVal id As Integer, ByVal name As String, ByVal len As Double)
        ' Every track with this ID is updated; with no match nothing changes.
        For i = 0 To Me.nrOfTracks - 1
            If Me.allTracks(i).getID = id Then
                Me.allTracks(i).setTrack(id, name, len)
            End If
        Next
    End Sub
    Public Sub sortChampions()
        Dim flag As Boolean = False
        While Not flag
            flag = True
            ' Descending year, so the newest champion ends up at index 0.
            For i = 0 To Me.nrOfChampions - 2
                If Me.allChampions(i).getYear < Me.allChampions(i + 1).getYear Then
                    Dim h As Champions
                    h = Me.allChampions(i)
                    Me.allChampions(i) = Me.allChampions(i + 1)
                    Me.allChampions(i + 1) = h
                    flag = False
                End If
            Next
        End While
    End Sub

    Public Sub addChampion(ByVal y As Integer, ByVal d As Integer, ByVal t As Integer)
        ' Appends the record, gives the driver a title, then re-sorts. The driver is found with
        ' getDriver, so an unknown ID credits the driver at index 0. No check is made for an
        ' existing record of the same year; loadChampion makes that check before calling this.
        ReDim Preserve Me.allChampions(Me.nrOfChampions)
        Dim erg As New Champions
        erg.setChamp(y, d, t)
        Me.allChampions(Me.nrOfChampions) = erg
        Me.nrOfChampions = Me.nrOfChampions + 1
        Me.getDriver(d).addChampionTitel()

        Call Me.sortChampions()

    End Sub

    Public Function getDriverID(ByVal name As String) As Integer
        ' Exact, case-sensitive match on getName. The last matching driver's ID wins, and -1 means
        ' no match.
        Dim id As Integer = -1
        For i = 0 To Me.nrOfDrivers - 1
            If String.Compare(Me.allDrivers(i).getName, name) = 0 Then
                id = Me.allDrivers(i).getID
            End If
        Next
        Return id
    End Function

    Public Function getTeamID(ByVal name As String) As Integer
        ' Same rule as getDriverID, applied to team names.
        Dim id As Integer = -1
        For i = 0 To Me.nrOfTeams - 1
            If String.Compare(Me.allTeams(i).getName, name) = 0 Then
                id = Me.allTeams(i).getID
            End If
        Next
        Return id
    End Function

    Public Function getTrackID(ByVal name As String) As Integer
        ' Same rule as getDriverID, applied to track names.
        Dim id As Integer = -1
        For i = 0 To Me.nrOfTracks - 1
            If String.Compare(Me.allTracks(i).getName, name) = 0 Then
                id = Me.allTracks(i).getID
            End If
        Next
        Return id
    End Function
End Class
