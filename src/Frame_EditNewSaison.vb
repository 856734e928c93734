Public Class Frame_EditNewSaison
    'Globale Variablen
    Private database As Database
    Private super As Object

    Public Sub init(ByVal data As Database, ByVal r As Integer, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
        super = s

        'Combobox initialisieren
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ComboBox1.Items.Add(database.getRaceSerie(i).getName())
        Next
        ' loadDataSaison, flushSerie and Frame_EditRaceResult know 1, 2 or 3 races per weekend.
        ComboBox2.SelectedIndex = 0
        ' Raises ComboBox1_SelectedIndexChanged, which proposes the year.
        ComboBox1.SelectedIndex = r
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Seasons are kept in year order, so the last one has the highest year.
        Dim nr As Integer = database.getRaceSerie(ComboBox1.SelectedIndex).getNrOfSaisons
        If nr > 0 Then
            TextBox1.Text = database.getRaceSerie(ComboBox1.SelectedIndex).getSaison(nr - 1).getYear + 1
        Else
            TextBox1.Text = Date.Today.Year
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Saison anlegen
        Dim maycontinue As Boolean = True
        Dim year As Integer

        'Eingaben testen
        Try
            year = Integer.Parse(TextBox1.Text.Trim)
        Catch ex As Exception
            maycontinue = False
        End Try

        If maycontinue Then
            If existsSaison(year) Then
                MsgBox("Es existiert bereits eine Saison " & year & " in dieser Rennserie.")
            Else
                ' createSaison sorts the seasons by year, so the new one is found by its year.
                database.getRaceSerie(ComboBox1.SelectedIndex).createSaison(year)
                database.getRaceSerie(ComboBox1.SelectedIndex).getSaisonByYear(year).setRacesPerWeekend(ComboBox2.SelectedIndex + 1)
                database.flush()
                ' The calendar reads each series' last season.
                super.initStartframe()
                Me.Close()
            End If
        Else
            MsgBox("Ungültiges Jahr")
        End If
    End Sub
    Private Function existsSaison(ByVal year As Integer) As Boolean
        existsSaison = False

        For i = 0 To database.getRaceSerie(ComboBox1.SelectedIndex).getNrOfSaisons - 1
            If database.getRaceSerie(ComboBox1.SelectedIndex).getSaison(i).getYear = year Then
                existsSaison = True
            End If
        Next
    End Function
End Class
