''' <summary>
''' Pairs a team id with a points total that callers can overwrite, add to or subtract from. The
''' fields are public, so direct access and the getters see the same values.
''' </summary>
Public Class TeamPoints

    Public teamID As Integer
    Public teamPoints As Double

    Public Sub setTeam(ByVal t As Integer, ByVal p As Double)
        teamID = t
        teamPoints = p
    End Sub

    Public Sub removePoints(ByVal p As Double)
        teamPoints = teamPoints - p
    End Sub

    Public Sub addPoints(ByVal p As Double)
        teamPoints = teamPoints + p
    End Sub

    Public Sub setPoints(ByVal p As Double)
        teamPoints = p
    End Sub

    Public Function getTeamID() As Integer
        Return teamID
    End Function

    Public Function getPoints() As Double
        Return teamPoints
    End Function

End Class
