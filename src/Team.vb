''' <summary>
''' Keeps a team's id, name, win count and points, all set together by setTeam. Wins then move by
''' one through addWon and removeWon, while points change by any amount. resetPoints zeroes the
''' points but leaves the win count as it is.
''' </summary>
Public Class Team
    Dim id As Integer = 0
    Dim name As String
    Dim won As Integer = 0
    Dim points As Double = 0

    Public Sub setTeam(ByVal i As Integer, ByVal n As String, ByVal w As Integer, ByVal p As Double)
        id = i
        name = n
        won = w
        points = p
    End Sub

    Public Function getID() As Integer
        Return id
    End Function

    Public Function getName() As String
        Return name
    End Function

    Public Function getWins() As Integer
        Return won
    End Function

    Public Function getPoints() As Double
        Return points
    End Function

    Public Sub removePoints(ByVal p As Double)
        points = points - p
    End Sub

    Public Sub addPoints(ByVal p As Double)
        points = points + p
    End Sub

    Public Sub resetPoints()
        points = 0.0
    End Sub

    Public Sub removeWon()
        won = won - 1
    End Sub

    Public Sub addWon()
        won = won + 1
    End Sub
End Class
