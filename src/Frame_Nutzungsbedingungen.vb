''' <summary>
''' This is the terms-of-use window. Until the terms are accepted it stays on top and its buttons
''' accept or quit; afterwards it offers the About window.
''' </summary>
Public Class Frame_Nutzungsbedingungen

    Private database As Database
    ''' <summary>
    ''' Declared without a type, so it is Object and acceptTOU and closeProgram are bound at run
    ''' time.
    ''' </summary>
    Private super

    Public Sub init(ByVal datab As Database, ByVal s As Object)
        Me.BringToFront()
        database = datab
        Me.Opacity = database.getTools.getOpacity
        super = s
        If Not database.getAcceptTOU Then
            Me.TopMost = True
            Button1.Text = "Akzeptieren"
            Button2.Text = "Nicht akzeptieren"
        Else
            Me.TopMost = False
            Button1.Text = "Über " & database.getTools.programName
            Button2.Text = "Schließen"
        End If
    End Sub

    ''' <summary>
    ''' Like init, for a caller without the Start window (Frame_About): super is the Start window's
    ''' default instance, the program's main window, which the not-accepted button paths call.
    ''' </summary>
    Public Sub init2(ByVal datab As Database)
        Me.BringToFront()
        database = datab
        Me.Opacity = database.getTools.getOpacity
        super = Start
        If Not database.getAcceptTOU Then
            Me.TopMost = True
            Button1.Text = "Akzeptieren"
            Button2.Text = "Nicht akzeptieren"
        Else
            Me.TopMost = False
            Button1.Text = "Über " & database.getTools.programName
            Button2.Text = "Schließen"
        End If
    End Sub

    Private Sub Frame_Nutzungsbedingungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    'Schließt die Bedingungen ab und startet die Programmroutine von [CLoadRes]CLoadRes zurück
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If Not database.getAcceptTOU Then
            super.acceptTOU()
            Me.Close()
        Else
            Frame_About.init(database)
            Frame_About.Show()
            Me.Close()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If Not database.getAcceptTOU Then
            ' This window is not closed here.
            super.closeProgram()
        Else
            Me.Close()
        End If

    End Sub
End Class
