''' <summary>
''' Shows one team's record within a race series. init stores the database, team number and series
''' index, then loadFrame reloads everything. loadFrame picks the team picture, walks every season
''' to collect the team's years through addEntry, fills the header totals, sorts the history newest
''' first and lists the years. Selecting index 0 raises SelectedIndexChanged, which builds that
''' year's driver rows, before loadHistory draws the year, points and place rows. The parallel
''' arrays showDrivers and nameLabel let labelClick turn a clicked driver name into a driver ID for
''' Frame_Fahrerdetails.
''' </summary>
Public Class Frame_Teamdetails

    Private db As Database
    Private aktTeam As Integer
    Private rsn As Integer
    ''' <summary>
    ''' Holds teamHistoryLength real entries; when the length is 0 the array still has one empty
    ''' slot, so code must go by teamHistoryLength, not by the array's size.
    ''' </summary>
    Private teamHistory(0) As TeamEntry
    Private teamHistoryLength As Integer
    ''' <summary>
    ''' teamHistoryLength is still 0 when these initializers run, so all three start as empty arrays
    ''' until loadHistory resizes them.
    ''' </summary>
    Private jahrLabel(teamHistoryLength - 1) As Label
    Private punkteLabel(teamHistoryLength - 1) As Label
    Private posLabel(teamHistoryLength - 1) As Label
    ''' <summary>
    ''' Index i here matches nameLabel(i) and flag(i); only the first showDriversLength entries are
    ''' current, because the array is never shrunk.
    ''' </summary>
    Private showDrivers(0) As Integer
    Private showDriversLength As Integer
    Private flag(0) As PictureBox
    Private nameLabel(0) As Label

    Private Sub Frame_Teamdetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ' Initialisiert das Formular, läd dabei Infos von Datenbank
    Public Sub init(ByVal d As Database, ByVal tid As Integer, ByVal r As Integer)
        db = d
        aktTeam = tid
        rsn = r
        ' The fields above must be set first, because loadFrame reads db, rsn and aktTeam.
        Me.Opacity = db.getTools().getOpacity()
        Me.BringToFront()
        Me.loadFrame()
    End Sub

    Private Sub loadFrame()
        Dim tname As String = db.getRaceSerie(rsn).getTeam(aktTeam).getName

        ' Groupbox-Title updaten
        GroupBox1.Text = tname
        Me.Text = tname

        ' Do some temp Variables
        Dim tmp As Integer
        Dim i, j As Integer

        ' For team 3 this looks for "<pfad><series name>\images\teams\3.jpg", falling back to the
        ' shared images\system\team.jpg.
        If System.IO.File.Exists(db.getTools().pfad() + db.getRaceSerie(rsn).getName() + "\images\teams\" + CStr(aktTeam) + ".jpg") Then
            Me.PictureBox1.ImageLocation = db.getTools().pfad() + db.getRaceSerie(rsn).getName() + "\images\teams\" + CStr(aktTeam) + ".jpg"
            Me.PictureBox1.Load()
        Else
            Me.PictureBox1.ImageLocation = db.getTools().pfad() + "images\system\team.jpg"
            Me.PictureBox1.Load()
        End If

        ' Resets the history, because init can run again on the same form for another team.
        teamHistoryLength = 0
        ReDim teamHistory(teamHistoryLength)

        ' ListBox und Panels leeren
        ListBox1.Items.Clear()
        ' The old rows are never added again.
        For Each c As Control In Me.Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.Panel1.Controls.Clear()
        For Each c As Control In Me.Panel2.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.Panel2.Controls.Clear()

        ' searching through all saisons, if team is in it
        For i = 0 To db.getRaceSerie(rsn).getNrOfSaisons - 1
            ' check, if team in saison
            tmp = db.getRaceSerie(rsn).getSaison(i).isActiveTeamAt(aktTeam)
            ' isActiveTeamAt gives -1 when the team is absent; otherwise its index plus one is
            ' stored as the position, so index 0 becomes "1. Platz".
            If tmp <> -1 Then
                ' team in saison
                addEntry(db.getRaceSerie(rsn).getSaison(i).getYear(), db.getRaceSerie(rsn).getSaison(i).getActiveTeams()(tmp).getPoints(), tmp + 1)
            End If
        Next i

        ' Aktualisieren der Header-Infos
        If teamHistoryLength <> 1 Then
            Me.Label6.Text = CStr(teamHistoryLength) + " Jahre " + db.getRaceSerie(rsn).getName()
        Else
            Me.Label6.Text = CStr(teamHistoryLength) + " Jahr " + db.getRaceSerie(rsn).getName()
        End If
        If db.getRaceSerie(rsn).getTeam(aktTeam).getWins() <> 1 Then
            Me.Label5.Text = CStr(db.getRaceSerie(rsn).getTeam(aktTeam).getWins()) + " Siege"
        Else
            Me.Label5.Text = CStr(db.getRaceSerie(rsn).getTeam(aktTeam).getWins()) + " Sieg"
        End If
        If db.getRaceSerie(rsn).getTeam(aktTeam).getPoints() <> 1 Then
            Me.Label7.Text = CStr(db.getRaceSerie(rsn).getTeam(aktTeam).getPoints()) + " Punkte"
        Else
            Me.Label7.Text = CStr(db.getRaceSerie(rsn).getTeam(aktTeam).getPoints()) + " Punkt"
        End If

        ' Inhalte erstellen, nach datum sortieren
        If teamHistoryLength <> 0 Then
            ' Sorting before filling the ListBox keeps ListBox index i equal to teamHistory index
            ' i, which SelectedIndexChanged relies on.
            Me.sortTeamHistory()
            For j = 0 To teamHistoryLength - 1
                Me.ListBox1.Items.Add(teamHistory(j).Jahr)
            Next
            ' The list was just cleared, so this change from -1 to 0 raises SelectedIndexChanged
            ' and draws the drivers of the newest year.
            Me.ListBox1.SelectedIndex = 0
        End If

        Me.loadHistory()

    End Sub

    Private Sub loadHistory()

        Dim i As Integer

        ' laden der records
        If teamHistoryLength <> 0 Then
            ' Each year gets one 20-pixel row at y = 20 * i, so the third entry (i = 2) sits at y
            ' = 40, with columns at x 5, 50 and 100; championship years use champColor.
            ReDim jahrLabel(teamHistoryLength - 1)
            ReDim punkteLabel(teamHistoryLength - 1)
            ReDim posLabel(teamHistoryLength - 1)
            For i = 0 To teamHistoryLength - 1
                ' Jahr erstellen, in panel einordnen
                jahrLabel(i) = New Label
                With jahrLabel(i)
                    .SetBounds(5, 20 * (i), 40, 20)
                    .TextAlign = ContentAlignment.TopCenter
                    .Text = teamHistory(i).Jahr
                    If teamHistory(i).Position = 1 Then
                        .ForeColor = db.getTools().champColor
                    Else
                        .ForeColor = Color.Black
                    End If
                End With
                Me.Panel1.Controls.Add(jahrLabel(i))

                ' Punkte erstellen, in panel einordnen
                punkteLabel(i) = New Label
                With punkteLabel(i)
                    .SetBounds(50, 20 * (i), 40, 20)
                    .TextAlign = ContentAlignment.TopCenter
                    .Text = teamHistory(i).Punkte
                    If teamHistory(i).Position = 1 Then
                        .ForeColor = db.getTools().champColor
                    Else
                        .ForeColor = Color.Black
                    End If
                End With
                Me.Panel1.Controls.Add(punkteLabel(i))

                ' Position erstellen, in panel einordnen
                posLabel(i) = New Label
                With posLabel(i)
                    .SetBounds(100, 20 * (i), 50, 20)
                    .TextAlign = ContentAlignment.TopCenter
                    .Text = teamHistory(i).Position & ". Platz"
                    If teamHistory(i).Position = 1 Then
                        .ForeColor = db.getTools().champColor
                    Else
                        .ForeColor = Color.Black
                    End If
                End With
                Me.Panel1.Controls.Add(posLabel(i))
            Next i
        End If

    End Sub

    Private Sub addEntry(ByVal y As Integer, ByVal punk As Double, ByVal pos As Integer)
        ' With 2 entries, this makes three slots, the new entry goes into index 2, and the length
        ' becomes 3.
        ReDim Preserve teamHistory(teamHistoryLength)
        teamHistory(teamHistoryLength) = New TeamEntry()
        teamHistory(teamHistoryLength).Jahr = y
        teamHistory(teamHistoryLength).Punkte = punk
        teamHistory(teamHistoryLength).Position = pos

        teamHistoryLength += 1
    End Sub
    ''' <summary>
    ''' Bubble sort by year in descending order: passes repeat until one makes no swap, so 2001,
    ''' 2003 becomes 2003, 2001; equal years keep their order.
    ''' </summary>
    Private Sub sortTeamHistory()
        Dim geordnet As Boolean = False
        Dim i As Integer
        Dim tmp As TeamEntry

        While geordnet = False
            geordnet = True
            For i = 0 To teamHistoryLength - 2
                If teamHistory(i).Jahr < teamHistory(i + 1).Jahr Then
                    tmp = teamHistory(i)
                    teamHistory(i) = teamHistory(i + 1)
                    teamHistory(i + 1) = tmp
                    geordnet = False
                End If
            Next i
        End While
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The drivers of the year shown before are never added again.
        For Each c As Control In Me.Panel2.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.Panel2.Controls.Clear()
        ' The title is set before the -1 check, so with nothing selected it reads just "Fahrer ".
        Me.GroupBox3.Text = "Fahrer " & ListBox1.SelectedItem
        Dim i As Integer

        If ListBox1.SelectedIndex = -1 Then Exit Sub

        ' Fahrer, in Liste stecken...
        Me.calculateDrivers(teamHistory(ListBox1.SelectedIndex).Jahr)
        If showDriversLength <> 0 Then
            ReDim flag(showDriversLength - 1)
            ReDim nameLabel(showDriversLength - 1)
            For i = 0 To showDriversLength - 1
                ' Flag erstellen, in panel einordnen
                flag(i) = New PictureBox
                With flag(i)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .SetBounds(5 + 2, 20 * (i), 20, 13)
                    Dim nat As String = db.getRaceSerie(rsn).getDriver(showDrivers(i)).getNation()
                    ' Looks for "images\<nation>.jpg", then "images\default.jpg"; if neither
                    ' exists, the flag stays blank.
                    Dim flagPath As String = db.getTools().pfad() + "images\" + nat + ".jpg"
                    If System.IO.File.Exists(flagPath) Then
                        .ImageLocation = flagPath
                        .Load()
                    Else
                        flagPath = db.getTools().pfad() + "images\default.jpg"
                        If System.IO.File.Exists(flagPath) Then
                            .ImageLocation = flagPath
                            .Load()
                        End If
                    End If
                End With
                Me.Panel2.Controls.Add(flag(i))
                ' Name erstellen, in panel einordnen
                nameLabel(i) = New Label
                With nameLabel(i)
                    .SetBounds(30 + 2, 20 * (i), 120, 20)
                    .Text = db.getRaceSerie(rsn).getDriver(showDrivers(i)).getName()
                    .ForeColor = Color.Blue
                    ' Each name label gets its own handler; labelClick finds the driver by the
                    ' label's position in nameLabel.
                    AddHandler .Click, AddressOf labelClick
                End With
                Me.Panel2.Controls.Add(nameLabel(i))
            Next i
        End If
    End Sub

    Private Sub calculateDrivers(ByVal jahr As Integer)
        Dim s As Saison = db.getRaceSerie(rsn).getSaisonByYear(jahr)
        Dim i As Integer
        ' Only the count is reset, so entries beyond showDriversLength from an earlier year remain
        ' in the array but are ignored.
        showDriversLength = 0

        If s.getNrOfDrivers <> 0 Then
            For i = 0 To s.getNrOfDrivers - 1
                ' Keeps the season's drivers whose team ID equals aktTeam, in the season's driver
                ' order.
                If s.getActiveDrivers()(i).getTeamID = aktTeam Then
                    ReDim Preserve showDrivers(showDriversLength)
                    showDrivers(showDriversLength) = s.getActiveDrivers()(i).getDriverID
                    showDriversLength += 1
                End If
            Next i
        End If
    End Sub

    Private Sub labelClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim x As Label = CType(sender, Label)

        For j As Integer = 0 To showDriversLength - 1
            ' Matches by reference, so only labels from the current nameLabel array are found.
            If nameLabel(j) Is x Then
                Dim d As Integer = showDrivers(j)
                ' Uses the default form instance; init must run before Show so the driver form has
                ' its data.
                Frame_Fahrerdetails.init(db, d, rsn)
                Frame_Fahrerdetails.Show()
                Exit For
            End If
        Next
    End Sub

End Class

Class TeamEntry
    ''' <summary>
    ''' Declared without a type, so all three are Object; loadFrame stores an Integer year, Double
    ''' points and Integer place.
    ''' </summary>
    Public Jahr, Punkte, Position
End Class
