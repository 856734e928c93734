Public Class Frame_EditAllRaces
    Private database As Database

    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity
    End Sub
End Class
