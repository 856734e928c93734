Public Class Frame_About
    Private database As Database

    Public Sub init(ByVal data As Database)
        database = data
        Me.Opacity = database.getTools.getOpacity
    End Sub
End Class
