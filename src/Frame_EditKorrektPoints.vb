''' <summary>
''' Lets the user correct the stored points of the drivers and teams in one season of a race series.
''' init stores the database and series index, then fills the series box. Changing that box's
''' selection opens the newest season of the chosen series, and the step buttons move between
''' seasons. Each season change rebuilds one row per driver and per team (a label and a points box)
''' in two panels, index-aligned with the season's active driver and team lists. Saving validates
''' every box, writes the new season points, shifts the series totals by the difference, re-sorts,
''' flushes the database and rebuilds the page.
''' </summary>
Public Class Frame_EditKorrektPoints

    Private database As Database
    ''' <summary>
    ''' Index of the shown season within the selected series; -1 means the series has no seasons and
    ''' nothing is loaded, which every button handler checks first.
    ''' </summary>
    Private aktSaison As Integer = -1
    Private rsn As Integer = 0

    ''' <summary>
    ''' Resized per season so that entry c belongs to the c-th active driver or team; saveToDatabase
    ''' reads the boxes by that same index.
    ''' </summary>
    Private labelFahrer(0), labelTeam(0) As Label
    Private punkteFahrer(0), punkteTeam(0) As TextBox

    Private Sub Frame_EditKorrektPoints_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub init(ByVal datab As Database, ByVal r As Integer)
        ' The database must be set before loadRaceSeries, because setting SelectedIndex there
        ' fires the selection handler, which reads the database at once.
        Me.database = datab
        Me.Opacity = database.getTools().getOpacity()
        Me.rsn = r
        Call loadRaceSeries()
    End Sub

    Private Sub loadRaceSeries()
        For c As Integer = 0 To database.getNrOfRaceSeries() - 1
            Me.ComboBox1.Items.Add(database.getRaceSerie(c).getName())
        Next
        ' Moving from no selection to rsn raises SelectedIndexChanged, so this line loads the
        ' first page.
        Me.ComboBox1.SelectedIndex = rsn
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The save button stays off unless loadSaison runs, so a series without seasons cannot be
        ' saved.
        Me.Button6.Enabled = False
        Call loadSerie(ComboBox1.SelectedIndex)
    End Sub

    Private Sub loadSerie(ByVal r As Integer)
        If (database.getRaceSerie(r).getNrOfSaisons() <> 0) Then
            rsn = r
            ' Opens the newest season: with 5 seasons aktSaison becomes 4.
            aktSaison = database.getRaceSerie(rsn).getNrOfSaisons() - 1
            Call loadSaison(aktSaison)
        Else
            aktSaison = -1
            Call clearPage()
        End If
    End Sub

    Private Sub clearPage()
        Me.TextBox1.Text = ""
        ' The controls are copied to a list first, because disposing a control removes it from its
        ' parent's collection and would change the collection during the loop.
        For Each c As Control In Me.Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.Panel1.Controls.Clear()
        For Each c As Control In Me.Panel2.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.Panel2.Controls.Clear()
    End Sub

    Private Sub loadSaison(ByVal snr As Integer)
        Call clearPage()
        Me.Button6.Enabled = True
        ' A season with no drivers gives ReDim x(-1), an empty array, so the loop below does not
        ' run.
        ReDim labelFahrer(database.getRaceSerie(rsn).getSaison(snr).getNrOfDrivers() - 1)
        ReDim punkteFahrer(database.getRaceSerie(rsn).getSaison(snr).getNrOfDrivers() - 1)
        ReDim labelTeam(database.getRaceSerie(rsn).getSaison(snr).getNrOfTeams() - 1)
        ReDim punkteTeam(database.getRaceSerie(rsn).getSaison(snr).getNrOfTeams() - 1)

        Me.TextBox1.Text = database.getRaceSerie(rsn).getSaison(snr).getYear()
        Dim did As Integer
        Dim tid As Integer
        For c As Integer = 0 To database.getRaceSerie(rsn).getSaison(snr).getNrOfDrivers() - 1
            labelFahrer(c) = New Label
            With labelFahrer(c)
                ' Active driver entries carry only an ID and the season points; the name comes
                ' from the series-wide driver record.
                did = database.getRaceSerie(rsn).getSaison(snr).getActiveDrivers()(c).getDriverID()
                .Text = database.getRaceSerie(rsn).getDriver(did).getName()
                ' Rows are 25 pixels apart, so row 2 sits at y = 55, and the box starts where the
                ' 130-wide label ends.
                .SetBounds(5, 25 * c + 5, 130, 20)
            End With
            punkteFahrer(c) = New TextBox
            With punkteFahrer(c)
                .Text = database.getRaceSerie(rsn).getSaison(snr).getActiveDrivers()(c).getPoints()
                .SetBounds(135, 25 * c + 5, 60, 20)
            End With
            Me.Panel1.Controls.Add(labelFahrer(c))
            Me.Panel1.Controls.Add(punkteFahrer(c))
        Next
        For c As Integer = 0 To database.getRaceSerie(rsn).getSaison(snr).getNrOfTeams() - 1
            labelTeam(c) = New Label
            With labelTeam(c)
                tid = database.getRaceSerie(rsn).getSaison(snr).getActiveTeams()(c).getTeamID()
                .Text = database.getRaceSerie(rsn).getTeam(tid).getName()
                ' Team labels are narrower, so their boxes start at x = 105.
                .SetBounds(5, 25 * c + 5, 100, 20)
            End With
            punkteTeam(c) = New TextBox
            With punkteTeam(c)
                .Text = database.getRaceSerie(rsn).getSaison(snr).getActiveTeams()(c).getPoints()
                .SetBounds(105, 25 * c + 5, 60, 20)
            End With
            Me.Panel2.Controls.Add(labelTeam(c))
            Me.Panel2.Controls.Add(punkteTeam(c))
        Next
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If (aktSaison <> -1) Then
            ' Stops at the first season.
            If (aktSaison > 0) Then
                aktSaison -= 1
                Call loadSaison(aktSaison)
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If (aktSaison <> -1) Then
            If (aktSaison <> 0) Then
                ' Jumps back ten seasons and clamps at 0: from 7 it gives -3, then 0.
                aktSaison -= 10
                If (aktSaison < 0) Then
                    aktSaison = 0
                End If
                Call loadSaison(aktSaison)
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If (aktSaison <> -1) Then
            ' Stops at the last season.
            If (aktSaison < database.getRaceSerie(rsn).getNrOfSaisons() - 1) Then
                aktSaison += 1
                Call loadSaison(aktSaison)
            End If
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If (aktSaison <> -1) Then
            If (aktSaison <> database.getRaceSerie(rsn).getNrOfSaisons() - 1) Then
                ' Jumps ahead ten seasons and clamps at the last: with 12 seasons, 5 becomes 15
                ' and then 11.
                aktSaison += 10
                If (aktSaison > database.getRaceSerie(rsn).getNrOfSaisons() - 1) Then
                    aktSaison = database.getRaceSerie(rsn).getNrOfSaisons() - 1
                End If
                Call loadSaison(aktSaison)
            End If
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Every box is checked before any write, so a bad entry leaves the data unchanged.
        If (Me.isOK() = True) Then
            ' Saving must come before the sorts, because it matches boxes to entries by their
            ' current list positions.
            Call saveToDatabase()
            Call database.getRaceSerie(rsn).getSaison(aktSaison).sortActiveDrivers()
            Call database.getRaceSerie(rsn).getSaison(aktSaison).sortActiveTeams()
            ' The champion is only recomputed for finished seasons, after the totals are updated
            ' and the season's lists re-sorted; the series' lists are sorted after it, since a
            ' title can have moved.
            If (database.getRaceSerie(rsn).getSaison(aktSaison).isFinished() = True) Then
                Call database.getRaceSerie(rsn).loadChampion(aktSaison)
            End If
            Call database.getRaceSerie(rsn).sortDrivers()
            Call database.getRaceSerie(rsn).sortTeams()
            database.flush()
            ' The page is rebuilt because sorting can reorder the active lists, so the old boxes
            ' would no longer line up with the entries.
            Call loadSaison(aktSaison)
            MsgBox("Änderungen wurden erfolgreich übernommen!")
        Else
            MsgBox("Bitte geben Sie korrekte Punktzahlen ein!")
        End If
    End Sub

    Private Sub saveToDatabase()
        If aktSaison <> -1 Then
            Dim akt As Double
            Dim alt As Double
            Dim did As Integer
            Dim tid As Integer

            For drivers As Integer = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1
                akt = Double.Parse(punkteFahrer(drivers).Text)
                ' The old season value is read before setPoints overwrites it.
                alt = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers()(drivers).getPoints()
                did = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers()(drivers).getDriverID()
                database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers()(drivers).setPoints(akt)
                ' Taking out the old value and adding the new one changes the series total by the
                ' difference: 10 corrected to 12 adds 2.
                database.getRaceSerie(rsn).getDriver(did).removePoints(alt)
                database.getRaceSerie(rsn).getDriver(did).addPoints(akt)
            Next

            For teams As Integer = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfTeams() - 1
                akt = Double.Parse(punkteTeam(teams).Text)
                alt = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams()(teams).getPoints()
                tid = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams()(teams).getTeamID()
                database.getRaceSerie(rsn).getSaison(aktSaison).getActiveTeams()(teams).setPoints(akt)
                ' Team totals are adjusted the same way, by removing the old season points and
                ' adding the new.
                database.getRaceSerie(rsn).getTeam(tid).removePoints(alt)
                database.getRaceSerie(rsn).getTeam(tid).addPoints(akt)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns False as soon as any driver or team box fails Double.Parse under the current
    ''' culture, for example when it is empty or holds text. Returns True when no season is loaded.
    ''' </summary>
    Private Function isOK() As Boolean
        Dim bool As Boolean = True

        If aktSaison <> -1 Then
            Try
                Dim punkte As Double
                For drivers As Integer = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1
                    punkte = Double.Parse(punkteFahrer(drivers).Text)
                Next
                For teams As Integer = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfTeams() - 1
                    punkte = Double.Parse(punkteTeam(teams).Text)
                Next
            Catch ex As Exception
                ' The parsed values are discarded; only whether parsing succeeded matters.
                bool = False
            End Try
        End If

        Return bool
    End Function

End Class
