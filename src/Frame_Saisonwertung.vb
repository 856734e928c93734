''' <summary>
''' Shows one season of a race series as a grid in Panel1: a row per active driver with a nation
''' flag and a clickable name, a column per race with a country flag, and a cell for each driver and
''' race filled from the race's getPositionOf. init stores the database, season index and series
''' index, and loadSaison then rebuilds every dynamic control from those shared fields. The four
''' buttons move the season index by one or ten, keep it within the existing seasons and rebuild the
''' grid. Clicking a driver name opens Frame_Fahrerdetails for that driver.
''' </summary>
Public Class Frame_Saisonwertung

    Dim database As Database
    ''' <summary>
    ''' Index of the season shown; rsn is the index of the race series, and both are read on every
    ''' rebuild.
    ''' </summary>
    Dim aktSaison As Integer
    Dim rsn As Integer

    Dim driverImage(0) As PictureBox
    Dim raceImage(0) As PictureBox
    Dim raceImageToolTip(0) As ToolTip
    Dim driverName(0) As Label
    ''' <summary>
    ''' Indexed as (race, driver); loadSaison keeps the first bound at 50 and resizes only the
    ''' driver dimension.
    ''' </summary>
    Dim position(50, 0) As Label
    ''' <summary>
    ''' Highest raceImage index from the last build, or 0 before the first build.
    ''' </summary>
    Dim nrOfRaceFlags As Integer = 0

    Private Sub Frame_Saisonwertung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' The fields must be set before loadSaison runs, because it reads them to fetch the season.
    ''' </summary>
    Public Sub init(ByVal d As Database, ByVal sid As Integer, ByVal r As Integer)

        database = d
        aktSaison = sid
        rsn = r

        Me.BringToFront()

        Me.Opacity = database.getTools().getOpacity()

        loadSaison()

        ' The background picture is read from images\system\saison.jpg below the tools path.
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox1.ImageLocation = database.getTools().pfad() + "images\system\saison.jpg"
        PictureBox1.Load()

    End Sub

    Private Sub loadSaison()

        Label1.Text = "Saisonübersicht " & database.getRaceSerie(rsn).getSaison(aktSaison).getYear()
        Label2.Text = database.getRaceSerie(rsn).getName()
        TextBox1.Text = database.getRaceSerie(rsn).getSaison(aktSaison).getYear()

        Dim breite As Integer
        Dim hoehe As Integer
        Dim plusbreite As Integer

        If nrOfRaceFlags <> 0 Then
            Dim tmp As Integer
            For tmp = 0 To nrOfRaceFlags
                Me.Controls.Remove(raceImage(tmp))
            Next
        End If

        ' Clearing the panel drops and disposes the previous season's flags, names, position labels
        ' and flag tooltips before the new season is built.
        For Each c As Control In Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        For Each t As ToolTip In raceImageToolTip
            If t IsNot Nothing Then t.Dispose()
        Next
        Panel1.Controls.Clear()


        ' Column width per race grows with the races per weekend: 30, 45 or 60 pixels for 1, 2 or
        ' 3; any other value leaves 0.
        plusbreite = 0
        If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend = 1 Then
            plusbreite = 30
        End If
        If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend = 2 Then
            plusbreite = 45
        End If
        If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend = 3 Then
            plusbreite = 60
        End If

        ' 20 pixels per driver row plus 10, kept between 200 and 500, so 12 drivers give 250 and
        ' 30 drivers give 610, cut to 500.
        hoehe = database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() * 20 + 10
        If hoehe > 500 Then
            hoehe = 500
        End If
        If hoehe < 200 Then
            hoehe = 200
        End If

        ' 170 pixels for the name column, one race column each, and 20 extra, kept between 500 and
        ' 1000; with 2 races per weekend and 16 races this is 170 + 720 + 20 = 910.
        breite = 170 + (plusbreite * database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfRaces()) + 20
        If breite > 1000 Then : breite = 1000 : End If
        If breite < 500 Then : breite = 500 : End If

        Panel1.Width = breite
        Panel1.Height = hoehe
        ' The form is a margin larger than the panel to hold the controls outside it.
        Me.Width = Panel1.Width + 20
        Me.Height = Panel1.Height + 140

        ' These exits come after the clearing and sizing, so an empty season leaves the headings
        ' and an empty panel.
        If database.getRaceSerie(rsn).getNrOfSaisons() = 0 Then
            Exit Sub
        End If
        If database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfRaces() = 0 Then
            Exit Sub
        End If
        If database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim nr As Integer
        Dim path As String
        Dim driverID As Integer
        Dim nation As String
        Dim country As String
        Dim pathtmp As String
        Dim rst As String

        ' ReDim without Preserve drops the old references; the old controls were already disposed
        ' above.
        ReDim driverImage(database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1)
        ReDim raceImage(database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfRaces() - 1)
        ReDim raceImageToolTip(database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfRaces() - 1)

        ReDim driverName(database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1)
        ReDim position(50, database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1)

        ' Row i sits at y = 20 * i + 25, so row 0 is at 25 and row 3 at 85, below the race flags
        ' at y = 5.
        For i = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1

            driverImage(i) = New PictureBox
            With driverImage(i)
                .SizeMode = PictureBoxSizeMode.StretchImage
                .SetBounds(10, 20 * i + 25, 20, 13)
                Dim d As Integer = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                nation = database.getRaceSerie(rsn).getDriver(d).getNation()
                path = database.getTools().pfad() + "images\" + nation + ".jpg"
                ' The flag file is images\<nation>.jpg; if it is missing, images\default.jpg is
                ' used, and if that is missing too the box stays empty.
                If System.IO.File.Exists(path) Then
                    .ImageLocation = path
                    .Load()
                Else
                    path = database.getTools().pfad() + "images\default.jpg"
                    If System.IO.File.Exists(path) Then
                        .ImageLocation = path
                        .Load()
                    End If
                End If
            End With
            Panel1.Controls.Add(driverImage(i))

            driverName(i) = New Label
            With driverName(i)
                .SetBounds(35, 20 * i + 25, 130, 20)
                driverID = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                .Text = database.getRaceSerie(rsn).getDriver(driverID).getName()
                .ForeColor = Color.Blue
                ' driverClick finds the row by matching the sender against driverName.
                AddHandler .Click, AddressOf driverClick
            End With
            Panel1.Controls.Add(driverName(i))

            For j = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfRaces() - 1

                position(j, i) = New Label
                With position(j, i)

                    ' Cell x is 177 + j * plusbreite; with 2 races per weekend race 3 starts at
                    ' 177 + 135 = 312. The cell is 40 wide in the 2 and 3 modes, and the races per
                    ' weekend are passed as the second argument of getPositionOf.
                    If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 1 Then
                        .SetBounds(177 + (j * plusbreite), (20 * i) + 25, 20, 20)
                        driverID = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                        .Text = database.getRaceSerie(rsn).getSaison(aktSaison).getRace(j).getPositionOf(driverID, 1)
                    End If
                    If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 2 Then
                        .SetBounds(177 + (j * plusbreite), (20 * i) + 25, 40, 20)
                        driverID = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                        .Text = database.getRaceSerie(rsn).getSaison(aktSaison).getRace(j).getPositionOf(driverID, 2)
                    End If
                    If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 3 Then
                        .SetBounds(177 + (j * plusbreite), (20 * i) + 25, 40, 20)
                        driverID = database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID()
                        .Text = database.getRaceSerie(rsn).getSaison(aktSaison).getRace(j).getPositionOf(driverID, 3)
                    End If

                    .TextAlign = ContentAlignment.TopLeft

                End With
                Panel1.Controls.Add(position(j, i))

            Next
        Next

        ' Stored so the next rebuild knows how many flags the previous season had.
        nrOfRaceFlags = database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfRaces() - 1

        For i = 0 To nrOfRaceFlags

            raceImage(i) = New PictureBox
            With raceImage(i)

                .SizeMode = PictureBoxSizeMode.StretchImage
                ' Flags start 3 pixels right of their result column, at x = 180 + i * plusbreite,
                ' in all three modes.
                If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 1 Then
                    .SetBounds(180 + (i * plusbreite), 5, 20, 13)
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 2 Then
                    .SetBounds(180 + (i * plusbreite), 5, 20, 13)
                End If
                If database.getRaceSerie(rsn).getSaison(aktSaison).getRacesPerWeekend() = 3 Then
                    .SetBounds(180 + (i * plusbreite), 5, 20, 13)
                End If
                country = database.getRaceSerie(rsn).getSaison(aktSaison).getRace(i).getCountry()
                ' The race's ID is used as the index into the series' tracks to get the track name
                ' for the tooltip.
                nr = database.getRaceSerie(rsn).getSaison(aktSaison).getRace(i).getID()
                rst = database.getRaceSerie(rsn).getTrack(nr).getName
                pathtmp = database.getTools().pfad() + "images\" + country + ".jpg"

                raceImageToolTip(i) = New ToolTip
                ' The tooltip reads "country / track name", and the loading below uses the same
                ' default.jpg fallback as the driver flags.
                raceImageToolTip(i).SetToolTip(raceImage(i), country + " / " + rst)

                If System.IO.File.Exists(pathtmp) Then
                    .ImageLocation = pathtmp
                    .Load()
                Else
                    pathtmp = database.getTools().pfad() + "images\default.jpg"
                    If System.IO.File.Exists(pathtmp) Then
                        .ImageLocation = pathtmp
                        .Load()
                    End If
                End If
            End With
            Panel1.Controls.Add(raceImage(i))
        Next

    End Sub

    ''' <summary>
    ''' Next season: the index is raised first, and if it passes the last season it is set back
    ''' without a rebuild, so with 5 seasons index 4 becomes 5 and returns to 4.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        aktSaison += 1

        If (aktSaison <= (database.getRaceSerie(rsn).getNrOfSaisons() - 1)) Then
            loadSaison()
        Else
            aktSaison = database.getRaceSerie(rsn).getNrOfSaisons() - 1
        End If

    End Sub

    ''' <summary>
    ''' Previous season: at index 0 the index briefly becomes -1 and is reset to 0 without a
    ''' rebuild.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        aktSaison -= 1

        If aktSaison >= 0 Then
            loadSaison()
        Else
            aktSaison = 0
        End If

    End Sub

    ''' <summary>
    ''' Ten seasons back, stopping at the first one; at index 7 it becomes -3, is set to 0 and the
    ''' grid rebuilds. At index 0 nothing happens.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        If aktSaison <> 0 Then
            aktSaison -= 10
            If aktSaison < 0 Then
                aktSaison = 0
            End If
            loadSaison()

        End If

    End Sub

    ''' <summary>
    ''' Ten seasons forward, stopping at the last one; nothing happens when the last season is
    ''' already shown.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If aktSaison <> (database.getRaceSerie(rsn).getNrOfSaisons() - 1) Then
            aktSaison += 10
            If aktSaison > (database.getRaceSerie(rsn).getNrOfSaisons() - 1) Then
                aktSaison = database.getRaceSerie(rsn).getNrOfSaisons() - 1
            End If
            loadSaison()
        End If

    End Sub

    ''' <summary>
    ''' The row index of the clicked label selects the same entry of getActiveDrivers, whose driver
    ''' ID is passed to the detail form before it is shown.
    ''' </summary>
    Private Sub driverClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim gedrückt As Label = CType(sender, Label)

        For i As Integer = 0 To database.getRaceSerie(rsn).getSaison(aktSaison).getNrOfDrivers() - 1
            If driverName(i) Is gedrückt Then
                Frame_Fahrerdetails.init(database, database.getRaceSerie(rsn).getSaison(aktSaison).getActiveDrivers(i).getDriverID(), rsn)
                Frame_Fahrerdetails.Show()
                Exit For
            End If
        Next


    End Sub

End Class
