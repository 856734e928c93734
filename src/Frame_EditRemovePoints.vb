Public Class Frame_EditRemovePoints

    Private database As Database
    ''' <summary>
    ''' -1 means the current series has no season loaded, and the navigation buttons then do
    ''' nothing.
    ''' </summary>
    Private aktSaison As Integer = -1
    Private rsn As Integer = 0

    ''' <summary>
    ''' Must be called before the form is shown, because every handler reads database.
    ''' </summary>
    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity
        Me.rsn = r
        For c As Integer = 0 To database.getNrOfRaceSeries() - 1
            Me.ComboBox1.Items.Add(database.getRaceSerie(c).getName())
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which loads the last season.
        Me.ComboBox1.SelectedIndex = rsn
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Abziehen stays disabled unless loadSaison runs, so a series without seasons has nothing
        ' to deduct from.
        Me.Button6.Enabled = False
        rsn = ComboBox1.SelectedIndex
        Me.TextBox1.Text = ""
        Me.ListBox1.Items.Clear()
        Me.ListBox2.Items.Clear()
        aktSaison = database.getRaceSerie(rsn).getNrOfSaisons() - 1
        If (aktSaison <> -1) Then
            Call loadSaison(aktSaison)
        End If
    End Sub

    ''' <summary>
    ''' List index c is position c in getActiveDrivers() or getActiveTeams(), so the lists show
    ''' the season's standings once they are sorted, and Abziehen finds the entry by that index.
    ''' </summary>
    Private Sub loadSaison(ByVal snr As Integer)
        Dim did As Integer
        Dim tid As Integer

        Me.Button6.Enabled = True
        Me.TextBox1.Text = database.getRaceSerie(rsn).getSaison(snr).getYear()
        Me.ListBox1.Items.Clear()
        Me.ListBox2.Items.Clear()
        For c As Integer = 0 To database.getRaceSerie(rsn).getSaison(snr).getNrOfDrivers() - 1
            did = database.getRaceSerie(rsn).getSaison(snr).getActiveDrivers()(c).getDriverID()
            Me.ListBox1.Items.Add(database.getRaceSerie(rsn).getDriver(did).getName() & " (" & database.getRaceSerie(rsn).getSaison(snr).getActiveDrivers()(c).getPoints() & ")")
        Next
        For c As Integer = 0 To database.getRaceSerie(rsn).getSaison(snr).getNrOfTeams() - 1
            tid = database.getRaceSerie(rsn).getSaison(snr).getActiveTeams()(c).getTeamID()
            Me.ListBox2.Items.Add(database.getRaceSerie(rsn).getTeam(tid).getName() & " (" & database.getRaceSerie(rsn).getSaison(snr).getActiveTeams()(c).getPoints() & ")")
        Next
    End Sub

    ''' <summary>
    ''' Shows season nr, kept between the first and the last season: from index 7, ten back gives
    ''' index 0.
    ''' </summary>
    Private Sub gotoSaison(ByVal nr As Integer)
        If (aktSaison <> -1) Then
            aktSaison = Math.Max(0, Math.Min(nr, database.getRaceSerie(rsn).getNrOfSaisons() - 1))
            Call loadSaison(aktSaison)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call gotoSaison(aktSaison - 1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call gotoSaison(aktSaison + 1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call gotoSaison(aktSaison - 10)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call gotoSaison(aktSaison + 10)
    End Sub

    ' A deduction goes to one driver or one team, so choosing in one list clears the other.
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If (ListBox1.SelectedIndex <> -1) Then
            ListBox2.SelectedIndex = -1
        End If
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        If (ListBox2.SelectedIndex <> -1) Then
            ListBox1.SelectedIndex = -1
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    'Abziehen
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim punkte As Double
        Dim id As Integer

        If (Double.TryParse(TextBox2.Text, punkte) = False) Then
            MsgBox("Bitte geben Sie eine korrekte Punktzahl ein!")
        ElseIf (ListBox1.SelectedIndex = -1 And ListBox2.SelectedIndex = -1) Then
            MsgBox("Bitte wählen Sie einen Fahrer oder ein Team aus!")
        Else
            ' The points leave the season's entry and the career total alike.
            If (ListBox1.SelectedIndex <> -1) Then
                id = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers()(ListBox1.SelectedIndex).getDriverID()
                database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers()(ListBox1.SelectedIndex).removePoints(punkte)
                database.getRaceSerie(rsn).getDriver(id).removePoints(punkte)
            Else
                id = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams()(ListBox2.SelectedIndex).getTeamID()
                database.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams()(ListBox2.SelectedIndex).removePoints(punkte)
                database.getRaceSerie(rsn).getTeam(id).removePoints(punkte)
            End If
            Call database.getRaceSerie(rsn).getSaison(aktSaison).sortActiveDrivers()
            Call database.getRaceSerie(rsn).getSaison(aktSaison).sortActiveTeams()
            ' The leader of a finished season after the deduction becomes its champion; the
            ' series' lists are sorted after that, since a title can have moved.
            If (database.getRaceSerie(rsn).getSaison(aktSaison).isFinished() = True) Then
                Call database.getRaceSerie(rsn).loadChampion(aktSaison)
            End If
            Call database.getRaceSerie(rsn).sortDrivers()
            Call database.getRaceSerie(rsn).sortTeams()
            database.flush()
            Call loadSaison(aktSaison)
            MsgBox("Punkte wurden erfolgreich abgezogen!")
        End If
    End Sub

End Class
