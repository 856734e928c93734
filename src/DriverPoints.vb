''' <summary>
''' Keeps one driver's points and team ID, plus a count per finishing position. Call setposlength
''' before using addPosition or getPosition with an index above 0.
''' </summary>
Public Class DriverPoints
    'Fahrerpunkte
    Private driverID, driverTeamID As Integer
    Private driverPoints As Double

    ''' <summary>
    ''' Starts with a single element, index 0.
    ''' </summary>
    Private pos(0) As Integer

    Public Sub setDriver(ByVal i As Integer, ByVal t As Integer, ByVal p As Double)
        driverID = i
        driverPoints = p
        driverTeamID = t
    End Sub

    ''' <summary>
    ''' Returns how often addPosition was called for nr since the last setposlength.
    ''' </summary>
    Public Function getPosition(ByVal nr As Integer)
        Return pos(nr)
    End Function

    Public Sub removePoints(ByVal p As Double)
        driverPoints -= p
    End Sub

    Public Sub addPoints(ByVal p As Double)
        driverPoints += p
    End Sub

    Public Sub addPosition(ByVal nr)
        pos(nr) += 1
    End Sub

    Public Sub setposlength(ByVal l As Integer)
        ' ReDim to l gives l+1 slots, e.g. setposlength(20) gives indices 0 to 20; the loop then
        ' zeroes every slot, so no old counts survive.
        ReDim Preserve pos(l)
        For i As Integer = 0 To l
            pos(i) = 0
        Next
    End Sub

    Public Sub setPoints(ByVal p As Double)
        driverPoints = p
    End Sub

    Public Sub changeTeam(ByVal tid As Integer)
        driverTeamID = tid
    End Sub

    Public Function getDriverID() As Integer
        Return driverID
    End Function

    Public Function getTeamID() As Integer
        Return driverTeamID
    End Function

    Public Function getPoints() As Double
        Return driverPoints
    End Function
End Class
