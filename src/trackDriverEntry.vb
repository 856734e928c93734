''' <summary>
''' Holds one driver ID with won, pole and fr counts, all starting at zero.
''' </summary>
Class trackDriverEntry
    Public driverID As Integer
    Public won As Integer
    Public pole As Integer
    Public fr As Integer

    Public Sub New()
        driverID = 0
        won = 0
        pole = 0
        fr = 0
    End Sub
End Class
