Public Class Frame_EditOptions
    Private database As Database

    Public Sub init(ByVal data As Database, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
    End Sub
End Class
