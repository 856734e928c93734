Public Class Frame_Edit_RS
    Private database As Database

    Public Sub init(ByVal isNew As Boolean, ByVal id As Integer, ByVal data As Database, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
    End Sub
End Class
