''' <summary>
''' Keeps running totals for one named nation: setNation stores the name, each addEntry call adds
''' its five values to the counters, and the getters return those sums, which start at zero.
''' </summary>
Public Class Nation
    ''' <summary>
    ''' Stays Nothing until setNation is called, so getName returns Nothing before then.
    ''' </summary>
    Private name As String
    Private poles As Integer = 0
    Private srunden As Integer = 0
    Private siege As Integer = 0
    Private wm As Integer = 0
    Private points As Double = 0

    Public Sub setNation(ByVal n As String)
        name = n
    End Sub

    ''' <summary>
    ''' Adds to the totals instead of replacing them, so addEntry(1, 0, 1, 0, 2.5) called twice
    ''' leaves srunden 2, siege 2 and points 5.0.
    ''' </summary>
    Public Sub addEntry(ByVal sr As Integer, ByVal po As Integer, ByVal win As Integer, ByVal champ As Integer, ByVal point As Double)
        poles = poles + po
        srunden = srunden + sr
        siege = siege + win
        wm = wm + champ
        points = points + point
    End Sub

    Public Function getName() As String
        Return name
    End Function
    Public Function getPoles() As Integer
        Return poles
    End Function
    Public Function getSRounds() As Integer
        Return srunden
    End Function
    Public Function getWins() As Integer
        Return siege
    End Function
    Public Function getChamps() As Integer
        Return wm
    End Function
    Public Function getPoints() As Double
        Return points
    End Function

End Class
