Public Class Frame_EditNewSaison
    Private database As Database

    Public Sub init(ByVal data As Database, ByVal r As Integer, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
    End Sub
End Class
