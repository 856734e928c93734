Public Class Frame_EditAllRaces
    Private database As Database
    Private rsn As Integer

    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity
        rsn = r

        'Combobox initialisieren
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ComboBox1.Items.Add(database.getRaceSerie(i).getName())
        Next
        ' Setting SelectedIndex raises ComboBox1_SelectedIndexChanged, which lists the seasons.
        ComboBox1.SelectedIndex = rsn
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        rsn = ComboBox1.SelectedIndex
        ComboBox2.Items.Clear()
        ListBox1.Items.Clear()
        ' List index i is season i of the series, so the chosen index is the season number.
        For i As Integer = 0 To database.getRaceSerie(rsn).getNrOfSaisons - 1
            ComboBox2.Items.Add(database.getRaceSerie(rsn).getSaison(i).getYear())
        Next
        ' The last season is chosen first; ComboBox2_SelectedIndexChanged lists its races.
        If ComboBox2.Items.Count <> 0 Then
            ComboBox2.SelectedIndex = ComboBox2.Items.Count - 1
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        loadRaces()
    End Sub

    ''' <summary>
    ''' One line per race in the season's order, so list index i is race position i.
    ''' </summary>
    Private Sub loadRaces()
        Dim line As String
        Dim race As Track

        ListBox1.Items.Clear()
        If ComboBox2.SelectedIndex <> -1 Then
            For i As Integer = 0 To database.getRaceSerie(rsn).getSaison(ComboBox2.SelectedIndex).getNrOfRaces - 1
                race = database.getRaceSerie(rsn).getSaison(ComboBox2.SelectedIndex).getRace(i)
                line = race.getDate() & "   " & race.getCountry() & " (" & database.getRaceSerie(rsn).getTrack(race.getID()).getName() & ")   "
                ' A first result entry of -1 means no result is stored.
                If race.getResult1(0) <> -1 Then
                    line = line & "Ergebnis eingetragen"
                Else
                    line = line & "kein Ergebnis"
                End If
                ListBox1.Items.Add(line)
            Next
        End If
    End Sub

    'Rennergebnis eintragen
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        openRace()
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        openRace()
    End Sub

    Private Sub openRace()
        If ListBox1.SelectedIndex <> -1 Then
            ' Each race gets a window of its own, because Frame_EditRaceResult.init may run only
            ' once per window.
            Dim result As New Frame_EditRaceResult
            result.init(database, rsn, ComboBox2.SelectedIndex, ListBox1.SelectedIndex)
            AddHandler result.FormClosed, AddressOf raceClosed
            result.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shows whether the result is now entered once a result window closes, unless this window
    ''' was closed before it.
    ''' </summary>
    Private Sub raceClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        If Not Me.IsDisposed Then
            loadRaces()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
