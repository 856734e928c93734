Public Class Frame_EditLaenderliste
    'Globale Variablen
    Private database As Database

    Public Sub init(ByVal data As Database)
        database = data
        Me.Opacity = database.getTools.getOpacity

        loadAllNations("")
    End Sub
    ''' <summary>
    ''' Fills the list in getNation order, so list index i and getNation(i) are the same nation.
    ''' The nation named n is selected if it is listed; "" leaves nothing selected.
    ''' </summary>
    Private Sub loadAllNations(ByVal n As String)
        ListBox1.Items.Clear()
        For i = 0 To database.getNrOfNations - 1
            ListBox1.Items.Add(database.getNation(i))
            If String.Compare(database.getNation(i), n) = 0 Then
                ListBox1.SelectedIndex = i
            End If
        Next
        If ListBox1.SelectedIndex = -1 Then
            ' Without a selected nation there is no flag to load or delete.
            GroupBox1.Text = ""
            Button2.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
            PictureBox1.ImageLocation = database.getTools.pfad & "images\default.jpg"
            PictureBox1.Load()
        End If
    End Sub
    Private Sub loadNation()
        If ListBox1.SelectedIndex <> -1 Then
            GroupBox1.Text = ListBox1.SelectedItem
            Button2.Enabled = True
            Button3.Enabled = True

            ' The views show the flag images\<nation>.jpg, or images\default.jpg when it is missing.
            If System.IO.File.Exists(database.getTools.pfad & "images\" & ListBox1.SelectedItem & ".jpg") Then
                PictureBox1.ImageLocation = database.getTools.pfad & "images\" & ListBox1.SelectedItem & ".jpg"
                PictureBox1.Load()
                Button4.Enabled = True
            Else
                PictureBox1.ImageLocation = database.getTools.pfad & "images\default.jpg"
                PictureBox1.Load()
                Button4.Enabled = False
            End If
        End If
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'Land wurde ausgewählt-> laden
        loadNation()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Land hinzufügen
        Dim name As String = TextBox1.Text.Trim

        If name = "" Then
            MsgBox("Bitte einen Namen eingeben.")
        ElseIf existsName(name) Then
            MsgBox("Es existiert bereits ein Land mit diesem Namen.")
        Else
            database.addNation(name)
            ' sortNations also flushes, so the new nation is saved in init.ini.
            database.sortNations()
            TextBox1.Text = ""
            loadAllNations(name)
        End If
    End Sub
    Private Function existsName(ByVal name As String) As Boolean
        existsName = False

        For i = 0 To database.getNrOfNations - 1
            If String.Compare(database.getNation(i).ToLower, name.ToLower) = 0 Then
                existsName = True
            End If
        Next
    End Function
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Land entfernen
        Dim ret As MsgBoxResult
        ret = MsgBox("Soll dieses Land wirklich gelöscht werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
        If ret = MsgBoxResult.Yes Then
            ' removeNation also flushes.
            database.removeNation(ListBox1.SelectedIndex)
            loadAllNations("")
        End If
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim browse As New OpenFileDialog
        browse.AddExtension = True
        browse.DefaultExt = "jpg"
        Dim strFileName As String
        Dim newFilePath As String

        Try
            If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
                strFileName = browse.FileName
                ' The flag is stored as <pfad>images\<nation>.jpg.
                newFilePath = database.getTools.pfad & "images\" & ListBox1.SelectedItem & ".jpg"
                PictureBox1.ImageLocation = strFileName
                PictureBox1.Load()
                ' File.Copy without overwrite fails if the target exists, so the old flag is
                ' removed first.
                If File.Exists(newFilePath) Then
                    File.Delete(newFilePath)
                End If
                File.Copy(strFileName, newFilePath)
                Button4.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden des Bildes")
        End Try
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ret As MsgBoxResult
        ret = MsgBox("Soll dieses Bild wirklich gelöscht werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
        If ret = MsgBoxResult.Yes Then
            If System.IO.File.Exists(database.getTools.pfad & "images\" & ListBox1.SelectedItem & ".jpg") = True Then
                File.Delete(database.getTools.pfad & "images\" & ListBox1.SelectedItem & ".jpg")
            End If
        End If
        ' Reloading shows the default flag and disables Button4 once the file is gone.
        loadNation()
    End Sub
End Class
