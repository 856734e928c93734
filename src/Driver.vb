''' <summary>
''' Holds one driver's identity and career tallies (wins, fastest laps, poles, championship titles)
''' plus a fractional points total. setDriver fills every field except the title count in one call.
''' After that, paired add/remove methods change each tally by exactly one, and points by any
''' amount.
''' </summary>
Public Class Driver

    'Treiber
    Private id, won, f_round, pole, championTitel As Integer
    Private vorname, nachname, gebDatum, nation As String
    Private points As Double

    ''' <summary>
    ''' Titles start at 0 because setDriver never sets them, and they change only through
    ''' addChampionTitel and removeChampionTitel.
    ''' </summary>
    Public Function getChampionTitel() As Integer
        Return championTitel
    End Function

    Public Sub removeChampionTitel()
        championTitel -= 1
    End Sub

    Public Sub addChampionTitel()
        championTitel += 1
    End Sub

    Public Sub setDriver(ByVal i As Integer, ByVal v As String, ByVal n As String, ByVal g As String, ByVal nat As String, ByVal w As Integer, ByVal f As Integer, ByVal pol As Integer, ByVal p As Double)
        id = i
        vorname = v
        nachname = n
        ' A "?" birthdate is stored as an empty string, so getBirthday returns "" for unknown
        ' dates.
        If g = "?" Then g = ""
        gebDatum = g
        nation = nat
        won = w
        f_round = f
        pole = pol
        points = p
    End Sub

    Public Function getName() As String
        ' Joins the names with one space, so an empty first name gives a result with a leading
        ' space.
        Return vorname + " " + nachname
    End Function

    Public Function getID() As Integer
        Return id
    End Function

    Public Function getPreName() As String
        Return vorname
    End Function

    Public Function getPostName() As String
        Return nachname
    End Function

    Public Function getBirthday() As String
        Return gebDatum
    End Function

    Public Function getNation() As String
        Return nation
    End Function

    Public Function getWins() As Integer
        Return won
    End Function

    Public Function getFRounds() As Integer
        Return f_round
    End Function

    Public Function getPoles() As Integer
        Return pole
    End Function

    Public Function getPoints() As Double
        Return points
    End Function

    ''' <summary>
    ''' Points are Double, so fractional amounts work, e.g. 10 minus 2.5 leaves 7.5.
    ''' </summary>
    Public Sub removePoints(ByVal p As Double)
        points -= p
    End Sub

    ''' <summary>
    ''' Only points are zeroed; wins, poles, fastest laps and titles keep their values.
    ''' </summary>
    Public Sub resetPoints()
        points = 0
    End Sub

    Public Sub addPoints(ByVal p As Double)
        points += p
    End Sub

    Public Sub removeWon()
        won -= 1
    End Sub

    Public Sub removePole()
        pole -= 1
    End Sub

    Public Sub removeFastes()
        f_round -= 1
    End Sub


    Public Sub addWon()
        won += 1
    End Sub

    Public Sub addPole()
        pole += 1
    End Sub

    Public Sub addFastes()
        f_round += 1
    End Sub

End Class
