''' <summary>
''' Makes a new race series or edits the points system of an existing one. The name names the
''' series' folder, so it is set only for a new series.
''' </summary>
Public Class Frame_Edit_RS
    Private database As Database
    ''' <summary>The main window; its initStartframe rebuilds the tabs after a change.</summary>
    Private super
    Private rsn As Integer
    Private isNew As Boolean

    ''' <summary>
    ''' For a new series id is the next free index, where addRaceSerie puts it; otherwise it is the
    ''' selected tab.
    ''' </summary>
    Public Sub init(ByVal isNew As Boolean, ByVal id As Integer, ByVal data As Database, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
        super = s
        rsn = id
        Me.isNew = isNew

        Dim serie As RaceSerie
        If isNew Then
            'Neue Rennserie beginnt mit den Standardpunkten
            serie = New RaceSerie
            serie.setDefaultPoints()
            Me.Text = "Neue Rennserie"
        Else
            serie = database.getRaceSerie(rsn)
            Me.Text = "Rennserie bearbeiten"
        End If
        TextBox1.Text = serie.getName
        TextBox1.ReadOnly = Not isNew
        Button2.Enabled = Not isNew

        TextBox2.Text = pointsText(serie.getPoints1)
        TextBox3.Text = pointsText(serie.getPoints2)
        TextBox4.Text = pointsText(serie.getPoints3)
        TextBox5.Text = serie.getPointsP1
        TextBox6.Text = serie.getPointsF1
        TextBox7.Text = serie.getPointsP2
        TextBox8.Text = serie.getPointsF2
        TextBox9.Text = serie.getPointsP3
        TextBox10.Text = serie.getPointsF3
    End Sub

    ''' <summary>One value per line, the first line for the first place.</summary>
    Private Function pointsText(ByVal points As Double()) As String
        Return String.Join(vbCrLf, points.Select(Function(p) p.ToString))
    End Function

    ''' <summary>
    ''' Empty lines are skipped. Double.Parse uses the current culture, as the track editor does, and
    ''' throws on a value that does not parse.
    ''' </summary>
    Private Function readPoints(ByVal box As TextBox) As Double()
        Return box.Lines.Where(Function(l) l.Trim <> "").Select(Function(l) Double.Parse(l.Trim)).ToArray
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Speichern
        Dim maycontinue As Boolean = True
        Dim name As String = TextBox1.Text.Trim
        Dim race1 As Double() = Nothing, race2 As Double() = Nothing, race3 As Double() = Nothing
        Dim po1, f1, po2, f2, po3, f3 As Double

        'Eingaben testen
        Try
            race1 = readPoints(TextBox2)
            race2 = readPoints(TextBox3)
            race3 = readPoints(TextBox4)
            po1 = Double.Parse(TextBox5.Text.Trim)
            f1 = Double.Parse(TextBox6.Text.Trim)
            po2 = Double.Parse(TextBox7.Text.Trim)
            f2 = Double.Parse(TextBox8.Text.Trim)
            po3 = Double.Parse(TextBox9.Text.Trim)
            f3 = Double.Parse(TextBox10.Text.Trim)
        Catch ex As Exception
            maycontinue = False
        End Try

        If Not maycontinue Then
            MsgBox("Ungültige Eingaben")
        ElseIf isNew AndAlso name = "" Then
            MsgBox("Bitte einen Namen für die Rennserie eingeben.")
        ElseIf isNew AndAlso database.getRaceSerieNrByName(name) <> -1 Then
            MsgBox("Es existiert bereits eine Rennserie mit diesem Namen.")
        ElseIf isNew AndAlso Not database.isInsideDataFolder(name) Then
            ' The name becomes the series' folder below the data folder.
            MsgBox("Dieser Name ist als Ordnername nicht möglich.")
        Else
            If isNew Then
                ' addRaceSerie appends the series at index rsn and makes its folders.
                database.addRaceSerie(name)
            End If
            database.getRaceSerie(rsn).setPoints(race1, po1, f1, race2, po2, f2, race3, po3, f3)
            database.flush()
            super.initStartframe()
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Löschen
        Dim ret As MsgBoxResult
        ret = MsgBox("Soll die Rennserie " & database.getRaceSerie(rsn).getName & " wirklich gelöscht werden?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen?")
        If ret = MsgBoxResult.Yes Then
            ' deleteSerie flushes; the series' folder stays on disk.
            database.deleteSerie(rsn)
            super.initStartframe()
            Me.Close()
        End If
    End Sub
End Class
