''' <summary>
''' Holds one championship record (a year, a driver ID and a team ID), set together by setChamp and
''' read back through separate getters.
''' </summary>
Public Class Champions

    Private Year As Integer
    Private DriverID As Integer
    Private TeamID As Integer

    ''' <summary>
    ''' Overwrites all three fields at once; before the first call, each getter returns 0.
    ''' </summary>
    Public Sub setChamp(y As Integer, di As Integer, ti As Integer)
        Year = y
        DriverID = di
        TeamID = ti
    End Sub

    Public Function getYear() As Integer
        Return Year
    End Function

    Public Function getDriverID() As Integer
        Return DriverID
    End Function

    Public Function getTeamID() As Integer
        Return TeamID
    End Function

End Class
