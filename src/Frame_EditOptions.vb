''' <summary>
''' The options: opacity of every window, the calendar on the start window, sort by points for all
''' series and the order of the series (the tabs). Speichern applies what changed and flushes, so
''' init.ini keeps it.
''' </summary>
Public Class Frame_EditOptions
    Private database As Database
    ''' <summary>The Start window; updateOpacity, checkAndShowCalendar and initStartframe are bound at run time.</summary>
    Private super As Object
    ''' <summary>
    ''' order(k) is the old index of the series shown at list position k, as switchRaceSeries takes
    ''' it.
    ''' </summary>
    Private order() As Integer

    Public Sub init(ByVal data As Database, ByVal s As Object)
        database = data
        Me.Opacity = database.getTools.getOpacity
        super = s

        TextBox1.Text = database.getTools.getOpacity
        CheckBox1.Checked = database.getTools.showCalendar
        CheckBox2.Checked = database.getSortByPoints
        loadSeries()
    End Sub

    Private Sub loadSeries()
        ReDim order(database.getNrOfRaceSeries - 1)
        ListBox1.Items.Clear()
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            order(i) = i
            ListBox1.Items.Add(database.getRaceSerie(i).getName)
        Next
    End Sub

    ''' <summary>
    ''' Swaps the list entries at a and b together with their old indexes, and keeps the moved
    ''' series selected.
    ''' </summary>
    Private Sub moveSerie(ByVal a As Integer, ByVal b As Integer)
        Dim nr As Integer = order(a)
        order(a) = order(b)
        order(b) = nr
        Dim name As Object = ListBox1.Items(a)
        ListBox1.Items(a) = ListBox1.Items(b)
        ListBox1.Items(b) = name
        ListBox1.SelectedIndex = b
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Rennserie nach oben
        If ListBox1.SelectedIndex > 0 Then
            moveSerie(ListBox1.SelectedIndex, ListBox1.SelectedIndex - 1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Rennserie nach unten
        If ListBox1.SelectedIndex <> -1 And ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
            moveSerie(ListBox1.SelectedIndex, ListBox1.SelectedIndex + 1)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Optionen speichern
        Dim opacity As Double
        Try
            ' Form.Opacity takes 0 to 1; below 0.1 a window could no longer be seen.
            opacity = Double.Parse(TextBox1.Text.Trim)
        Catch ex As Exception
            opacity = -1
        End Try
        If opacity < 0.1 Or opacity > 1 Then
            MsgBox("Die Deckkraft muss eine Zahl zwischen 0,1 und 1 sein.")
            Exit Sub
        End If

        If opacity <> database.getTools.getOpacity Then
            database.getTools.setOpacity(opacity)
            Me.Opacity = opacity
            super.updateOpacity()
        End If

        If CheckBox1.Checked <> database.getTools.showCalendar Then
            database.getTools.showCalendar = CheckBox1.Checked
            super.checkAndShowCalendar()
        End If

        ' Every series stored with the other order is re-sorted, as init_Database does.
        If CheckBox2.Checked <> database.getSortByPoints Then
            database.setSortByPoints(CheckBox2.Checked)
            For i As Integer = 0 To database.getNrOfRaceSeries - 1
                If database.getRaceSerie(i).getSortByPoints <> CheckBox2.Checked Then
                    database.getRaceSerie(i).sortDrivers(CheckBox2.Checked)
                    database.getRaceSerie(i).sortTeams(CheckBox2.Checked)
                    database.getRaceSerie(i).setSortByPoints(CheckBox2.Checked)
                End If
            Next
        End If

        Dim isSwitched As Boolean = False
        For k As Integer = 0 To order.Length - 1
            If order(k) <> k Then
                isSwitched = True
            End If
        Next
        If isSwitched Then
            database.switchRaceSeries(order)
            super.initStartframe()
            loadSeries()
        End If

        database.flush()
        MsgBox("Optionen erfolgreich gespeichert")
    End Sub
End Class
