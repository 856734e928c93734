' Provides a form for browsing, searching, adding and editing the tracks of one race series, and
' for attaching or removing each track's JPEG image. The series is chosen from a combo box, and
' changeRSN resets the form and refills the track list. The tracks array maps each list position
' to a track ID, so every lookup by ListBox1.SelectedIndex goes through it. Saving sorts the
' series, reloads the list, reselects the saved track by ID and then flushes the database.
Imports system.io
Imports System.Data.OleDb
Public Class Frame_EditAllTracks
    'Globale Variablen
    Private database As Database
    ''' <summary>
    ''' Index of the current race series in the database, matching the combo box position.
    ''' </summary>
    Private rsn As Integer
    ''' <summary>
    ''' Track IDs in list order: tracks(k) is the ID of the track shown at ListBox1 position k.
    ''' </summary>
    Private tracks() As Integer
    ''' <summary>
    ''' List position where the next search starts; it is set to one past the last match, so
    ''' repeated searches move forward.
    ''' </summary>
    Private searchNr As Integer = 0
    ''' <summary>
    ''' True while the edit fields hold an unsaved new track; Button6 then adds a track instead of
    ''' changing one.
    ''' </summary>
    Private newTrack As Boolean = False

    Private Sub Frame_EditAllTracks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Setting ComboBox1.SelectedIndex can already raise its change handler, which calls changeRSN;
    ''' the explicit call afterwards makes sure the list is loaded even when the index did not
    ''' change.
    ''' </summary>
    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity
        rsn = r

        'Combobox initialisieren
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ComboBox1.Items.Add(database.getRaceSerie(i).getName())
        Next
        TextBox1.AcceptsReturn = True
        ComboBox1.SelectedIndex = rsn
        changeRSN(r, -1)
    End Sub
    Private Sub disableAll()
        Button1.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        TextBox2.Enabled = False
        TextBox6.Enabled = False
    End Sub
    Private Sub enableAll()
        Button1.Enabled = True
        Button5.Enabled = True
        Button6.Enabled = True
        TextBox2.Enabled = True
        TextBox6.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears the search, fields and image and disables editing, then reloads the list, selecting
    ''' the track whose ID is trackID (-1 selects none).
    ''' </summary>
    Private Sub changeRSN(ByVal r As Integer, ByVal trackID As Integer)
        rsn = r
        searchNr = 0
        TextBox1.Text = ""
        disableAll()
        PictureBox1.ImageLocation = database.getTools.pfad & "images\system\defaulttrack.jpg"
        PictureBox1.Load()
        ListBox1.Items.Clear()

        TextBox2.Text = ""
        TextBox6.Text = ""
        loadalltracks(trackID)
    End Sub
    ''' <summary>
    ''' With zero tracks, the ReDim gives an empty array with upper bound -1. Selecting foundIndex
    ''' raises ListBox1_SelectedIndexChanged, which loads that track into the fields.
    ''' </summary>
    Private Sub loadalltracks(ByVal trackID As Integer)
        ReDim Preserve tracks(database.getRaceSerie(rsn).getNrOfTracks - 1)

        Dim foundIndex As Integer = -1

        If database.getRaceSerie(rsn).getNrOfTracks() <> 0 Then
            For i = 0 To database.getRaceSerie(rsn).getNrOfTracks - 1
                tracks(i) = database.getRaceSerie(rsn).getTrackAt(i).getID
                If tracks(i) = trackID Then
                    foundIndex = i
                End If
                ListBox1.Items.Add(database.getRaceSerie(rsn).getTrack(tracks(i)).getName)
            Next
        End If
        If foundIndex <> -1 Then
            ListBox1.SelectedIndex = foundIndex
        End If
    End Sub
    ''' <summary>
    ''' A track's image lives at pfad &amp; seriesName &amp; "\images\strecken\" &amp; trackID &amp;
    ''' ".jpg". The delete button is enabled only when that file exists.
    ''' </summary>
    Private Sub loadTrack()

        If ListBox1.SelectedIndex <> -1 Then
            enableAll()
            GroupBox1.Text = ListBox1.SelectedItem

            If System.IO.File.Exists(database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\strecken\" & tracks(ListBox1.SelectedIndex) & ".jpg") Then
                PictureBox1.ImageLocation = database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\strecken\" & tracks(ListBox1.SelectedIndex) & ".jpg"
                PictureBox1.Load()
                Button1.Enabled = True
            Else
                PictureBox1.ImageLocation = database.getTools.pfad & "images\system\defaulttrack.jpg"
                PictureBox1.Load()
                Button1.Enabled = False
            End If

            TextBox2.Text = database.getRaceSerie(rsn).getTrack(tracks(ListBox1.SelectedIndex)).getName
            TextBox6.Text = database.getRaceSerie(rsn).getTrack(tracks(ListBox1.SelectedIndex)).getLength
        End If
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'Strecke wurde ausgewählt-> laden
        If ListBox1.SelectedIndex <> -1 Then
            newTrack = False
            loadTrack()
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        searchNextTrack()
    End Sub
    ''' <summary>
    ''' Circular, case-insensitive substring search over the track names that checks at most as many
    ''' tracks as there are. Example: 5 tracks, searchNr 3, match only at position 0: i runs 3, 4,
    ''' wraps to 0, matches, becomes 1, so position 0 is selected and searchNr becomes 1. An empty
    ''' search text matches the first track checked.
    ''' </summary>
    Private Sub searchNextTrack()
        Dim foundTrack As Boolean = False
        Dim keylen As Integer = database.getRaceSerie(rsn).getNrOfTracks
        Dim stopp As Boolean = False
        Dim vrgl As String
        Dim i As Integer = searchNr
        If keylen = 0 Then
            stopp = True
        End If
        While Not foundTrack And Not stopp
            ' searchNr may equal the track count after a match at the last position, so the index
            ' wraps to 0 here.
            If i = database.getRaceSerie(rsn).getNrOfTracks Then
                i = 0
            End If
            vrgl = database.getRaceSerie(rsn).getTrack(tracks(i)).getName

            'Kleinbuchstaben
            vrgl = vrgl.ToLower

            If vrgl.Contains(TextBox1.Text.ToLower) Then
                foundTrack = True
            End If
            i = i + 1
            keylen = keylen - 1
            If keylen = 0 Then
                stopp = True
            End If
        End While
        If foundTrack Then
            ' i was already advanced past the match, so the matching position is i - 1.
            searchNr = i
            ListBox1.SelectedIndex = i - 1
            loadTrack()
        ElseIf stopp Then
            searchNr = i
            MsgBox("Keine weitere Rennstrecke gefunden")
        End If
    End Sub
    ''' <summary>
    ''' Picture selection stays disabled because a new track has no ID yet to name its image file.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Neue Strecke
        TextBox2.Text = ""
        TextBox6.Text = "0"

        enableAll()
        Button5.Enabled = False
        Button1.Enabled = False
        PictureBox1.ImageLocation = database.getTools.pfad & "images\system\defaulttrack.jpg"
        PictureBox1.Load()

        GroupBox1.Text = "Neue Strecke"
        newTrack = True
    End Sub
    ''' <summary>
    ''' Copies the chosen file to the selected track's image path. The old file is deleted first
    ''' because File.Copy without overwrite fails when the target exists. Any failure, including one
    ''' from the copy, only shows a message.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim browse As New OpenFileDialog
        browse.AddExtension = True
        browse.DefaultExt = "jpg"
        Dim strFileName As String
        Dim newFilePath As String

        Try
            If browse.ShowDialog = Windows.Forms.DialogResult.OK Then
                strFileName = browse.FileName
                newFilePath = database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\strecken\" & tracks(ListBox1.SelectedIndex) & ".jpg"
                PictureBox1.ImageLocation = strFileName
                PictureBox1.Load()
                If File.Exists(newFilePath) Then
                    File.Delete(newFilePath)
                End If
                File.Copy(strFileName, newFilePath)
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden des Bildes")
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'Strecke ändern/anlegen
        Dim maycontinue As Boolean
        Dim Length As Double = 0
        Dim name As String = ""

        maycontinue = True

        'Eingaben testen
        Try
            name = TextBox2.Text.Trim
            ' A blank or non-numeric length makes Double.Parse throw, which turns into the
            ' "invalid input" message below.
            Length = Double.Parse(TextBox6.Text.Trim)
        Catch ex As Exception
            maycontinue = False
        End Try

        If maycontinue Then
            'Existierende Strecke suchen, und Änderung bzw. Neuanlage oder Fehlermeldung durchführen
            Dim selectedTrack As Integer = -1

            If existsName(name, ListBox1.SelectedIndex, newTrack) Then
                MsgBox("Es existiert bereits eine Strecke mit diesem Namen.")
            Else
                If newTrack Then
                    ' The new track's ID is the current track count, e.g. 7 for a series holding 7
                    ' tracks.
                    selectedTrack = database.getRaceSerie(rsn).getNrOfTracks
                    'Strecke hinzufügen
                    database.getRaceSerie(rsn).addTrack(selectedTrack, name, Length)
                    MsgBox("Strecke erfolgreich hinzugefügt")
                Else
                    'TrackID auslesen
                    selectedTrack = tracks(ListBox1.SelectedIndex())
                    'Strecke ändern
                    database.getRaceSerie(rsn).changeTrack(selectedTrack, name, Length)
                    MsgBox("Strecke erfolgreich gespeichert")
                End If

                ' Sorting comes before changeRSN, so the rebuilt tracks array and list follow the
                ' new order, and the saved track is reselected by its ID rather than its old
                ' position.
                database.getRaceSerie(rsn).sortTracks()

                changeRSN(rsn, selectedTrack)
                database.flush()
            End If
        Else
            MsgBox("Ungültige Eingaben")
        End If
    End Sub
    ''' <summary>
    ''' Compares names case-insensitively against every track in getTrackAt order, which is the list
    ''' order built by loadalltracks. When editing, the entry at nrInList is skipped so a track can
    ''' keep its own name; e.g. renaming position 2 to a name only position 2 has gives False.
    ''' </summary>
    Private Function existsName(ByVal name As String, ByVal nrInList As Integer, ByVal isNewTrack As Boolean) As Boolean
        existsName = False

        For i = 0 To database.getRaceSerie(rsn).getNrOfTracks - 1
            If isNewTrack Then
                If String.Compare(database.getRaceSerie(rsn).getTrackAt(i).getName.ToLower, name.ToLower) = 0 Then
                    existsName = True
                End If
            Else
                If nrInList <> i Then
                    If String.Compare(database.getRaceSerie(rsn).getTrackAt(i).getName.ToLower, name.ToLower) = 0 Then
                        existsName = True
                    End If
                End If
            End If
        Next
    End Function
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The selected track belongs to the series left, so the new series' list starts unselected.
        changeRSN(ComboBox1.SelectedIndex, -1)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ret As MsgBoxResult
        ' Deletes only after a Yes. loadTrack then runs in every case and shows either the
        ' remaining image or the default one, updating the delete button to match.
        ret = MsgBox("Soll dieses Bild wirklich gelöscht werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
        If ret = MsgBoxResult.Yes Then
            If System.IO.File.Exists(database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\strecken\" & tracks(ListBox1.SelectedIndex) & ".jpg") = True Then
                File.Delete(database.getTools.pfad & database.getRaceSerie(rsn).getName & "\images\strecken\" & tracks(ListBox1.SelectedIndex) & ".jpg")
            End If
        End If
        loadTrack()
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            searchNextTrack()
            ' Marking the Return key as handled keeps it from reaching the text box after it has
            ' started a search.
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub
End Class
