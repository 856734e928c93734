''' <summary>
''' Builds one tab per race series, each listing that series' champions as rows of year, nation
''' flag, driver name and team name, all read from the Database passed to init. init must run first,
''' because it stores the database and the active series, disposes any earlier tabs and then calls
''' loadFrame. loadFrame fills the tabs and four parallel control arrays indexed by series and row.
''' liste_Click searches those arrays by reference to turn a clicked driver or team label into a
''' detail form for that series and row.
''' </summary>
Public Class Frame_Champions
    Private database As Database
    Private Tabpages(0) As TabPage
    Private nrOfTabpages As Integer = 0
    'ertse Dimension max. Anzahl der Tabs
    Private maxTabs As Integer = 50
    ''' <summary>
    ''' Holds the highest filled row index for each tab, which is the champion count minus one, so a
    ''' series without champions stores -1 and liste_Click scans no rows for it.
    ''' </summary>
    Private listenLaenge(0) As Integer

    'erste Dim max. Laenge der Liste
    Private fahrer_liste(maxTabs, 0) As Label
    ''' <summary>
    ''' The four arrays are parallel: the first index is the series index (equal to the tab index),
    ''' the second is the champion position, and the first dimension is fixed at maxTabs + 1 rows.
    ''' </summary>
    Private team_liste(maxTabs, 0) As Label
    Private flaggen_liste(maxTabs, 0) As PictureBox
    Private jahr_liste(maxTabs, 0) As Label
    ''' <summary>
    ''' Index of the series whose tab is selected after loading.
    ''' </summary>
    Private aktRennSerie As Integer
    Public Sub init(ByVal dataB As Database, ByVal aktRS As Integer)
        database = dataB
        Me.BringToFront()
        Me.Opacity = database.getTools.getOpacity
        aktRennSerie = aktRS
    
        ' Clearing first lets init run again without stacking duplicate tabs; the old tabs are
        ' disposed.
        For Each c As Control In TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        TabControl1.Controls.Clear()

        ' loadFrame reads both database and aktRennSerie, so both must be set before this call.
        Call loadFrame()

    End Sub

    Private Sub Frame_Champions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub loadFrame()
        Dim index As Integer
        Dim fahrerID As Integer
        Dim teamID As Integer
        Dim j As Integer = 0
        Dim i As Integer = 0

        Dim bild_path As String

        ' Tab indices restart at zero, and each pass of the outer loop adds exactly one tab, so
        ' nrOfTabpages equals i throughout the loop body.
        nrOfTabpages = 0

        For i = 0 To database.getNrOfRaceSeries - 1

            Dim neueSeite As TabPage = New TabPage
            ReDim Preserve Tabpages(nrOfTabpages)
            Tabpages(nrOfTabpages) = neueSeite
            TabControl1.TabPages.Add(Tabpages(nrOfTabpages))


            'Vergroeßerung des Arrays
            ReDim Preserve listenLaenge(nrOfTabpages)
            Tabpages(nrOfTabpages).Text = database.getRaceSerie(i).getName()
            listenLaenge(nrOfTabpages) = 0
            ' Upper bound for the row scan in liste_Click, so 5 champions give 4.
            listenLaenge(nrOfTabpages) = database.getRaceSerie(i).getNrOfChampions() - 1

            If database.getRaceSerie(i).getNrOfChampions() <> 0 Then

                For index = 0 To database.getRaceSerie(i).getNrOfChampions() - 1


                    ' j holds the current last column index, and ReDim Preserve may only change
                    ' the last dimension. The arrays widen when this series has at least j + 1
                    ' champions, so they never shrink: after a series with 5 champions j is 4, a
                    ' later series with 3 leaves it, and one with 8 widens it to 7.
                    If j < database.getRaceSerie(i).getNrOfChampions Then
                        ReDim Preserve fahrer_liste(maxTabs, database.getRaceSerie(i).getNrOfChampions - 1)
                        ReDim Preserve team_liste(maxTabs, database.getRaceSerie(i).getNrOfChampions - 1)
                        ReDim Preserve jahr_liste(maxTabs, database.getRaceSerie(i).getNrOfChampions - 1)
                        ReDim Preserve flaggen_liste(maxTabs, database.getRaceSerie(i).getNrOfChampions - 1)
                

                        j = database.getRaceSerie(i).getNrOfChampions - 1
                    End If

                    ' Rows of earlier series survive because of Preserve, and only this row's
                    ' cells get new controls.
                    fahrer_liste(i, index) = New Label
                    team_liste(i, index) = New Label
                    jahr_liste(i, index) = New Label
                    flaggen_liste(i, index) = New PictureBox


                    With team_liste(i, index)
                        ' Rows are 20 pixels apart starting at y = 10, so row 3 sits at y = 70.
                        ' The columns are the year at x 10, the flag at 50, the driver at 75 and
                        ' the team at 205.
                        .SetBounds(205, 20 * index + 10, 100, 20)
                        ' The champion stores only IDs, which are resolved to names through the
                        ' same series' team and driver lookups.
                        teamID = database.getRaceSerie(i).getChampion(index).getTeamID()
                        .Text = database.getRaceSerie(i).getTeam(teamID).getName()
                        .ForeColor = Color.Red
                        ' Team, year and driver labels share liste_Click, which tells them apart
                        ' by searching the arrays.
                        AddHandler .Click, AddressOf liste_Click

                    End With


                    With jahr_liste(i, index)
                        .SetBounds(10, 20 * index + 10, 40, 20)
                        Dim jahr As Integer = database.getRaceSerie(i).getChampion(index).getYear()
                        .Text = jahr
                        AddHandler .Click, AddressOf liste_Click

                    End With


                    With flaggen_liste(i, index)
                        .SetBounds(50, 20 * index + 11, 20, 13)
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        Dim fahrID As Integer = database.getRaceSerie(i).getChampion(index).getDriverID


                        Dim nation As String = database.getRaceSerie(i).getDriver(fahrID).getNation

                        ' The flag is images\<nation>.jpg under the tools path, with
                        ' images\default.jpg as the fallback; if neither file exists, the
                        ' PictureBox stays empty.
                        bild_path = database.getTools.pfad & "images\" & nation & ".jpg"
                        If (System.IO.File.Exists(bild_path)) Then
                            .ImageLocation = bild_path
                            .Load()

                        Else
                            bild_path = database.getTools.pfad & "images\" & "default" & ".jpg"
                            If (System.IO.File.Exists(bild_path)) Then
                                .ImageLocation = bild_path
                                .Load()
                            End If
                        End If


                    End With

                    With fahrer_liste(i, index)
                        .SetBounds(75, 20 * index + 10, 130, 20)
                        fahrerID = database.getRaceSerie(i).getChampion(index).getDriverID
                        .Text = database.getRaceSerie(i).getDriver(fahrerID).getName()
                        AddHandler .Click, AddressOf liste_Click
                        .ForeColor = Color.Blue
                    End With



                    Tabpages(nrOfTabpages).Controls.Add(team_liste(i, index))

                    Tabpages(nrOfTabpages).Controls.Add(flaggen_liste(i, index))
                    Tabpages(nrOfTabpages).Controls.Add(jahr_liste(i, index))
                    Tabpages(nrOfTabpages).Controls.Add(fahrer_liste(i, index))
                    ' Lets the page scroll when the rows run past its visible height.
                    Tabpages(nrOfTabpages).AutoScroll = True

                Next
            End If

            ' Only the tab matching the series passed to init is selected; otherwise the
            ' TabControl keeps its current selection.
            If aktRennSerie = i Then
                TabControl1.SelectedIndex = i
            End If
            nrOfTabpages = nrOfTabpages + 1


        Next




    End Sub


    ''' <summary>
    ''' Finds the clicked label's series and row by comparing references against each stored cell up
    ''' to listenLaenge, then opens the driver or team detail form for that champion. A year label
    ''' matches neither branch, so clicking it does nothing.
    ''' </summary>
    Private Sub liste_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim liste_label As Label
        liste_label = CType(sender, Label)
        Dim i, j As Integer
        For i = 0 To nrOfTabpages - 1
            For j = 0 To listenLaenge(i)
                If fahrer_liste(i, j) Is liste_label Then
                    Frame_Fahrerdetails.init(database, database.getRaceSerie(i).getChampion(j).getDriverID, i)
                    Frame_Fahrerdetails.Show()
                    ' Exit For leaves only the row loop, so the series loop still scans the
                    ' remaining tabs.
                    Exit For
                ElseIf team_liste(i, j) Is liste_label Then
                    Frame_Teamdetails.init(database, database.getRaceSerie(i).getChampion(j).getTeamID, i)
                    Frame_Teamdetails.Show()
                    Exit For
                End If
            Next

        Next


    End Sub
End Class
