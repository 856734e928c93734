''' <summary>
''' Keeps one season's data: its year, the drivers and teams currently taking part with their
''' points, and its races as Track objects kept in date order. Each list is an array that grows or
''' shrinks by one slot through ReDim Preserve, with nrOfDrivers, nrOfTeams and nrOfRaces giving the
''' number of slots in use. Driver changes also keep the team list in step: after a driver is
''' removed or changes team, the old team is dropped once no driver belongs to it and its points are
''' zero. Driver standings are sorted by points, and ties are broken by finishing positions gathered
''' from the race results, where RacesPerWeekend decides whether the second result list is counted.
''' </summary>
Public Class Saison
    Dim Year As Integer
    ''' <summary>
    ''' Starts with one unused slot while nrOfDrivers is 0; the first add reuses index 0, so from
    ''' then on the array length matches nrOfDrivers.
    ''' </summary>
    Dim activeDrivers(0) As DriverPoints
    Dim nrOfDrivers As Integer = 0
    Dim activeTeams(0) As TeamPoints
    Dim nrOfTeams As Integer = 0
    Dim nrOfRaces As Integer = 0

    ''' <summary>
    ''' Only the values 1 and 2 are checked in calculatePos; with any other value no finishing
    ''' positions are collected for tie-breaking.
    ''' </summary>
    Dim RacesPerWeekend = 1
    Public Function getRacesPerWeekend() As Integer
        Return RacesPerWeekend
    End Function
    Public Sub setRacesPerWeekend(ByVal n As Integer)
        RacesPerWeekend = n
    End Sub
    Public Function getActiveDrivers() As DriverPoints()

        Return activeDrivers

    End Function

    Public Function getNrOfDrivers() As Integer

        Return nrOfDrivers

    End Function

    Public Function getActiveTeams() As TeamPoints()
        Return activeTeams
    End Function
    ''' <summary>
    ''' Returns the array index of the team with ID tid, or -1 if it is absent; because the loop
    ''' scans to the end, the last match would win, though addActiveTeam never stores an ID twice.
    ''' </summary>
    Public Function isActiveTeamAt(ByVal tid As Integer) As Integer
        Dim pos As Integer = -1
        For i As Integer = 0 To nrOfTeams - 1
            If activeTeams(i).getTeamID = tid Then
                pos = i
            End If
        Next

        Return pos

    End Function


    Public Function getNrOfTeams() As Integer
        Return nrOfTeams
    End Function

    ''' <summary>
    ''' Appends team id with starting points p only if that ID is not yet listed; an existing entry
    ''' keeps its points, so addActiveTeam(5, 10) does nothing when team 5 is present.
    ''' </summary>
    Public Sub addActiveTeam(ByVal id As Integer, ByVal p As Double)

        Dim isActive As Boolean = False

        For i As Integer = 0 To nrOfTeams - 1

            If activeTeams(i).getTeamID = id Then
                isActive = True
            End If


        Next

        If Not isActive Then

            ReDim Preserve activeTeams(0 To nrOfTeams)
            activeTeams(nrOfTeams) = New TeamPoints

            activeTeams(nrOfTeams).setTeam(id, p)
            nrOfTeams = nrOfTeams + 1
        End If

    End Sub

    Public Sub setYear(ByVal y As Integer)

        Year = y

    End Sub
    Public Function getYear() As Integer

        Return Year

    End Function
    ''' <summary>
    ''' Looks up the team by ID, shifts every later entry one slot left and shrinks the array; an
    ''' unknown ID changes nothing. Removing the last team leaves an empty (0 To -1) array, which
    ''' the next add grows back to one slot.
    ''' </summary>
    Private Sub delete_Team(ByVal id As Integer)

        Dim pos As Integer = -1

        For i As Integer = 0 To nrOfTeams - 1

            If (activeTeams(i).getTeamID = id) Then
                pos = i
            End If

        Next

        If pos <> -1 Then

            For i As Integer = pos To nrOfTeams - 2

                activeTeams(i) = activeTeams(i + 1)

            Next
            nrOfTeams = nrOfTeams - 1
            ReDim Preserve activeTeams(0 To nrOfTeams - 1)

        End If

    End Sub

    Private Function isTeamActive(ByVal checkTeamID As Integer) As Boolean
        ' Tests whether an active team is still active
        ' due to active drivers from the team 
        ' OR due to points gained by drivers and in team standings
        ' a team may only be removed from the list if it is neither active nor has points.
        ' May add parameter for points but zero as parameter is not fit for french team in 1961 which has 0 points
        Dim isActive As Boolean = False

        For i As Integer = 0 To nrOfDrivers - 1

            If (activeDrivers(i).getTeamID = checkTeamID) Then

                isActive = True

            End If

        Next
        For j As Integer = 0 To nrOfTeams - 1
            If activeTeams(j).getTeamID = checkTeamID AndAlso activeTeams(j).getPoints <> 0 Then
                isActive = True

            End If
        Next

        Return isActive

    End Function
    ''' <summary>
    ''' Takes an array index, not a driver ID. The team is read before the entries shift, and
    ''' isTeamActive runs after the removal so that the removed driver no longer counts for that
    ''' team.
    ''' </summary>
    Public Sub delete_driver(ByVal id As Integer)
        Dim currentTeamID As Integer

        currentTeamID = activeDrivers(id).getTeamID


        For i As Integer = id To nrOfDrivers - 2

            activeDrivers(i) = activeDrivers(i + 1)

        Next

        nrOfDrivers = nrOfDrivers - 1
        ReDim Preserve activeDrivers(0 To nrOfDrivers - 1)

        If Not isTeamActive(currentTeamID) Then

            delete_Team(currentTeamID)

        End If

    End Sub

    ''' <summary>
    ''' did is an array index and tid a team ID. The driver is moved before the old team is checked,
    ''' so the check no longer sees this driver; the new team is then added with 0 points if it is
    ''' not yet listed.
    ''' </summary>
    Public Sub changeTeamAt(ByVal did As Integer, ByVal tid As Integer)

        Dim oldTeamID As Integer


        oldTeamID = activeDrivers(did).getTeamID()

        activeDrivers(did).changeTeam(tid)


        If Not isTeamActive(oldTeamID) Then

            delete_Team(oldTeamID)

        End If

        Dim isActive As Boolean = False

        For i As Integer = 0 To nrOfTeams - 1

            If activeTeams(i).getTeamID = tid Then

                isActive = True
            End If

        Next


        If Not isActive Then
            addActiveTeam(tid, 0)

        End If

    End Sub

    ''' <summary>
    ''' i is a driver ID, t a team ID and p the starting points. An unknown driver is appended with
    ''' p; a known driver only gets the new team.
    ''' </summary>
    Public Sub addActiveDriver(ByVal i As Integer, ByVal t As Integer, ByVal p As Double)

        Dim oldTeamID As Integer
        Dim pos As Integer = 0

        Dim isActive As Boolean = False
        For j As Integer = 0 To nrOfDrivers - 1
            If activeDrivers(j).getDriverID = i Then

                isActive = True
                pos = j
            End If

        Next

        If Not isActive Then
            ReDim Preserve activeDrivers(0 To nrOfDrivers)
            activeDrivers(nrOfDrivers) = New DriverPoints
            activeDrivers(nrOfDrivers).setDriver(i, t, p)
            nrOfDrivers = nrOfDrivers + 1
        Else
            oldTeamID = activeDrivers(pos).getTeamID
            ' Replacing p with the stored points means adding a driver who is already listed never
            ' resets their points.
            p = activeDrivers(pos).getPoints
            activeDrivers(pos).setDriver(i, t, p)
            ' Falls Team geändert:
            If oldTeamID <> t Then
                If Not isTeamActive(oldTeamID) Then

                    delete_Team(oldTeamID)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes an array index; the shift keeps the remaining races in date order, so no re-sort is
    ''' needed.
    ''' </summary>
    Public Sub deleteRace(ByVal id As Integer)

        For j As Integer = id To nrOfRaces - 2

            race(j) = race(j + 1)

        Next
        nrOfRaces -= 1

        ReDim Preserve race(0 To nrOfRaces - 1)
    End Sub

    ''' <summary>
    ''' Appends the race and re-sorts by date, so an index read before this call may afterwards
    ''' refer to a different race.
    ''' </summary>
    Public Sub addRace(ByVal datum As String, ByVal country As String, ByVal id As Integer)

        ReDim Preserve race(0 To nrOfRaces)
        Dim newRace As New Track
        newRace.createTrack(datum, country, id)

        race(nrOfRaces) = newRace

        nrOfRaces = nrOfRaces + 1

        sortRacesByDatum()
    End Sub

    ''' <summary>
    ''' Edits the race at index pos in place and then re-sorts, so pos is only valid up to this
    ''' call.
    ''' </summary>
    Public Sub changeRaceAt(ByVal pos As Integer, ByVal datum As String, ByVal country As String, ByVal id As Integer)

        race(pos).changeID(id)
        race(pos).changeCountry(country)
        race(pos).changeDatum(datum)
        sortRacesByDatum()
    End Sub

    ''' <summary>
    ''' A first result list whose slot 0 holds -1 counts as a race without a result; with no races
    ''' at all the season counts as finished.
    ''' </summary>
    Public Function isFinished() As Boolean
        isFinished = True
        For r As Integer = 0 To nrOfRaces - 1

            If race(r).getResult1(0) = -1 Then
                isFinished = False
            End If
        Next
    End Function

    ''' <summary>
    ''' Bubble sort by descending points, repeating passes until one makes no swap; teams with equal
    ''' points keep their order because only a strict less-than swaps.
    ''' </summary>
    Public Sub sortActiveTeams()
        Dim sorted As Boolean = False
        Dim hilf As TeamPoints
        While (Not sorted)
            sorted = True
            For k As Integer = 0 To nrOfTeams - 2

                If (activeTeams(k).getPoints < activeTeams(k + 1).getPoints) Then

                    hilf = activeTeams(k)
                    activeTeams(k) = activeTeams(k + 1)
                    activeTeams(k + 1) = hilf
                    sorted = False
                End If

            Next
        End While
    End Sub
    ''' <summary>
    ''' First fills each driver's position list from the race results, then bubble-sorts by
    ''' descending points, breaking ties by those positions.
    ''' </summary>
    Public Sub sortActiveDrivers()

        Dim sorted As Boolean = False
        Dim hilf As DriverPoints
        Dim x As Integer

        For k As Integer = 0 To nrOfDrivers - 1
            activeDrivers(k).setposlength(nrOfDrivers - 1)
            calculatePos(activeDrivers(k))
        Next

        While Not sorted
            sorted = True
            For k As Integer = 0 To nrOfDrivers - 2

                If (activeDrivers(k).getPoints < activeDrivers(k + 1).getPoints) Then

                    hilf = activeDrivers(k)
                    activeDrivers(k) = activeDrivers(k + 1)
                    activeDrivers(k + 1) = hilf

                    sorted = False
                End If

                ' If points are equal, the swap above did not happen. x walks forward until the
                ' two drivers' getPosition values differ or x reaches nrOfDrivers - 1; for values
                ' (1,0) against (1,2), x stops at 1 and 0 < 2 moves the first driver down.
                If activeDrivers(k).getPoints = activeDrivers(k + 1).getPoints Then
                    'Compare the positions in this case
                    x = 0
                    While (activeDrivers(k).getPosition(x) = activeDrivers(k + 1).getPosition(x) _
                    And x < (nrOfDrivers - 1))
                        x += 1

                    End While

                    ' When x reaches the limit the drivers count as fully tied and stay in place,
                    ' which lets the pass end with sorted still True.
                    If x < (nrOfDrivers - 1) Then

                        If activeDrivers(k).getPosition(x) < activeDrivers(k + 1).getPosition(x) Then

                            hilf = activeDrivers(k)
                            activeDrivers(k) = activeDrivers(k + 1)
                            activeDrivers(k + 1) = hilf

                            sorted = False

                        End If
                    End If
                End If
            Next
        End While

    End Sub

    ''' <summary>
    ''' For each race, scans result list 1 (and list 2 when two races run per weekend) for the
    ''' driver's ID and records its zero-based index; driver 7 in the list {4,7,9} records 1.
    ''' Positions are added in race order.
    ''' </summary>
    Private Sub calculatePos(ByVal driv As DriverPoints)

        For i As Integer = 0 To nrOfRaces - 1
            If RacesPerWeekend = 1 Then
                For j As Integer = 0 To getRace(i).getResult1.Length - 1

                    If getRace(i).getResult1(j) = driv.getDriverID Then
                        driv.addPosition(j)
                    End If

                Next

            End If
            If RacesPerWeekend = 2 Then
                For j As Integer = 0 To getRace(i).getResult1.Length - 1

                    If getRace(i).getResult1(j) = driv.getDriverID Then
                        driv.addPosition(j)
                    End If
                Next
                For j As Integer = 0 To getRace(i).getResult2.Length - 1

                    If getRace(i).getResult2(j) = driv.getDriverID Then
                        driv.addPosition(j)
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Bubble sort on year, then month, then day. The month and day tests run on the pair as it
    ''' stands after any year swap, but they only act when the years are equal, and then no year
    ''' swap took place.
    ''' </summary>
    Private Sub sortRacesByDatum()

        Dim sorted As Boolean = False
        Dim hilf As Track
        While (Not sorted)
            sorted = True
            For k As Integer = 0 To nrOfRaces - 2

                If (race(k).getYear > race(k + 1).getYear) Then

                    hilf = race(k)
                    race(k) = race(k + 1)
                    race(k + 1) = hilf
                    sorted = False
                End If
                If (race(k).getYear = race(k + 1).getYear) Then

                    If (race(k).getMonth > race(k + 1).getMonth) Then

                        hilf = race(k)
                        race(k) = race(k + 1)
                        race(k + 1) = hilf
                        sorted = False
                    End If

                    If (race(k).getMonth = race(k + 1).getMonth) Then

                        If (race(k).getDay > race(k + 1).getDay) Then

                            hilf = race(k)
                            race(k) = race(k + 1)
                            race(k + 1) = hilf
                            sorted = False
                        End If
                    End If

                End If

            Next
        End While

    End Sub

    ''' <summary>
    ''' r_id is an array index into the date-sorted races, not a race ID; getRaceByID maps an ID to
    ''' indices. The three addRaceResult methods pass to setResult, setResult2 and setResult3
    ''' respectively.
    ''' </summary>
    Public Sub addRaceResult(ByVal r_id As Integer, ByVal positions() As Integer, ByVal pole As Integer, ByVal sround As Integer)
        race(r_id).setResult(positions, pole, sround)

    End Sub
    Public Sub addRaceResult2(ByVal r_id As Integer, ByVal positions() As Integer, ByVal pole As Integer, ByVal sround As Integer)
        race(r_id).setResult2(positions, pole, sround)

    End Sub
    Public Sub addRaceResult3(ByVal r_id As Integer, ByVal positions() As Integer, ByVal pole As Integer, ByVal sround As Integer)
        race(r_id).setResult3(positions, pole, sround)

    End Sub
    Public Function getNrOfRaces() As Integer

        getNrOfRaces = nrOfRaces

    End Function

    Public Function getRace(ByVal position As Integer) As Track

        getRace = race(position)

    End Function

    ''' <summary>
    ''' Returns the indices of all races with the given ID in date order, for example {0,3}, or {-1}
    ''' when there is no match.
    ''' </summary>
    Public Function getRaceByID(ByVal id As Integer) As Integer()

        Dim search() As Integer = {-1}
        Dim j As Integer = 0
        For i As Integer = 0 To nrOfRaces - 1
            If race(i).getID = id Then
                ReDim Preserve search(0 To j)
                search(j) = i
                j = j + 1

            End If

        Next

        Return search
    End Function
    ''' <summary>
    ''' Uses the same single-slot start and growth scheme as the driver and team arrays.
    ''' </summary>
    Dim race(0) As Track

End Class
