''' <summary>
''' The about window: program name and version as the Start window's title shows them, the
''' assembly's copyright, and a button that shows the terms of use again.
''' </summary>
Public Class Frame_About
    Private database As Database

    Public Sub init(ByVal data As Database)
        database = data
        Me.Opacity = database.getTools.getOpacity
        Label1.Text = database.getTools.programName
        Label2.Text = "Version " & database.getTools.version
        Label3.Text = My.Application.Info.Copyright
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Nutzungsbedingungen anzeigen, ohne Startfenster (init2)
        Frame_Nutzungsbedingungen.init2(database)
        Frame_Nutzungsbedingungen.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
