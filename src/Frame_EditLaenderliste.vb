Public Class Frame_EditLaenderliste
    Private database As Database

    Public Sub init(ByVal data As Database)
        database = data
        Me.Opacity = database.getTools.getOpacity
    End Sub
End Class
