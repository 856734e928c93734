''' <summary>
''' Builds a year-by-year browser of race series champions. init stores the Database, then initYears
''' gathers every distinct season year from all race series, sorts them ascending and starts at the
''' latest one. showYear collects each champion record for the selected year into yearEntry objects,
''' and displayChampions turns each entry into one panel row with series name, flag, driver and
''' team. The four buttons move the shared selectedYearIndex by one or ten years and redisplay.
''' Clicking a driver or team label opens the matching details form. All of this relies on init
''' having been called first.
''' </summary>
Public Class Frame_AllChampions
    Private data As Database
    '
    Private allYears(0) As Integer
    Private nrOfYears As Integer = 0
    ''' <summary>
    ''' Index into allYears of the year on screen; the buttons keep it between 0 and nrOfYears - 1.
    ''' </summary>
    Private selectedYearIndex As Integer = 0
    '
    Private allYearEntries(0) As yearEntry
    Private nrOfYearEntries As Integer = 0
    '
    Private rsnLabel(0) As Label
    Private driverLabel(0) As Label
    Private teamLabel(0) As Label
    Private driverFlag(0) As PictureBox
    ''' <summary>
    ''' Highest index of the label arrays (row count minus one), so it is -1 when the year has no
    ''' champions; label_Click loops up to it inclusive.
    ''' </summary>
    Private nrOfLabels As Integer = 0

    Public Sub init(ByVal dat As Database)
        data = dat
        Me.Opacity = data.getTools.getOpacity
        Me.BringToFront()
        '
        initYears()
    End Sub

    Private Sub initYears()
        ' Each year is added once, whichever series it comes from; seasons 2001 and 2002 in one
        ' series plus 2002 in another yield {2001, 2002}.
        For rsn As Integer = 0 To data.getNrOfRaceSeries - 1 Step 1
            If data.getRaceSerie(rsn).getNrOfSaisons <> 0 Then
                Dim currYear As Integer
                For s As Integer = 0 To data.getRaceSerie(rsn).getNrOfSaisons - 1 Step 1
                    currYear = data.getRaceSerie(rsn).getSaison(s).getYear
                    If Not containsYear(currYear) Then
                        ReDim Preserve allYears(nrOfYears)
                        allYears(nrOfYears) = currYear
                        nrOfYears += 1
                    End If
                Next s
            End If
        Next rsn
        sortYears()
        ' Starts on the latest year. With no seasons at all this becomes -1, and showYear returns
        ' before indexing.
        selectedYearIndex = nrOfYears - 1
        showYear()
    End Sub

    Private Sub sortYears()
        ' Bubble sort that repeats passes until one makes no swap: {2003, 2001, 2002} becomes
        ' {2001, 2002, 2003} after one pass, and a second pass confirms it.
        Dim sort As Boolean = False
        Dim x As Integer
        While Not sort
            sort = True
            For i As Integer = 0 To nrOfYears - 2 Step 1
                If allYears(i) > allYears(i + 1) Then
                    x = allYears(i)
                    allYears(i) = allYears(i + 1)
                    allYears(i + 1) = x
                    sort = False
                End If
            Next i
        End While
    End Sub

    Private Function containsYear(ByVal y As Integer) As Boolean
        ' Linear scan over the filled part of allYears, called once per season during initYears.
        If nrOfYears <> 0 Then
            For i As Integer = 0 To nrOfYears - 1 Step 1
                If allYears(i) = y Then
                    Return True
                End If
            Next i
        End If
        Return False
    End Function

    Private Sub showYear()
        If nrOfYears = 0 Then
            Exit Sub
        End If
        ' Rebuilds the entry list from scratch. Every champion record whose year matches adds one
        ' entry, in series order, so a series with two records for the year gives two rows.
        ReDim allYearEntries(0)
        nrOfYearEntries = 0
        Dim selectedYear As Integer = allYears(selectedYearIndex)
        TextBox1.Text = selectedYear
        Dim currEntry As yearEntry
        For rsn As Integer = 0 To data.getNrOfRaceSeries - 1 Step 1
            If data.getRaceSerie(rsn).getNrOfChampions <> 0 Then
                For s As Integer = 0 To data.getRaceSerie(rsn).getNrOfChampions - 1 Step 1
                    If selectedYear = data.getRaceSerie(rsn).getChampion(s).getYear Then
                        currEntry = New yearEntry
                        currEntry.setRSN(rsn)
                        Dim driverResult As Integer = -1
                        Dim teamResult As Integer = -1
                        If s <= data.getRaceSerie(rsn).getNrOfChampions - 1 Then
                            driverResult = data.getRaceSerie(rsn).getChampion(s).getDriverID
                            teamResult = data.getRaceSerie(rsn).getChampion(s).getTeamID
                        End If
                        currEntry.setChampion(driverResult, teamResult)
                        ReDim Preserve allYearEntries(nrOfYearEntries)
                        allYearEntries(nrOfYearEntries) = currEntry
                        nrOfYearEntries += 1
                    End If
                Next s
            End If
        Next rsn
        displayChampions()
    End Sub

    Private Sub displayChampions()
        ' The four arrays are resized to match the entry count, so index i in each of them belongs
        ' to allYearEntries(i); label_Click depends on this alignment.
        nrOfLabels = nrOfYearEntries - 1
        ReDim rsnLabel(nrOfLabels)
        ReDim driverFlag(nrOfLabels)
        ReDim driverLabel(nrOfLabels)
        ReDim teamLabel(nrOfLabels)
        ' Clears and disposes the previous year's rows before this year's are added.
        For Each c As Control In Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Panel1.Controls.Clear()
        '[RSN]
        '[Driver] [Team]
        Dim rsnName As String
        Dim nation As String
        Dim driverID As Integer
        Dim pic As String
        ' Each row is 20 pixels high with top at 2 + 20 * i, so row 3 sits at y 62. The columns
        ' start at x 2, 100, 123 and 260.
        For i As Integer = 0 To nrOfYearEntries - 1 Step 1
            rsnLabel(i) = New Label
            With rsnLabel(i)
                .SetBounds(2, 2 + i * 20, 90, 20)
                rsnName = data.getRaceSerie(allYearEntries(i).getRSN).getName
                .Text = rsnName
            End With
            Panel1.Controls.Add(rsnLabel(i))
            '
            driverFlag(i) = New PictureBox()
            With driverFlag(i)
                .SizeMode = PictureBoxSizeMode.StretchImage
                .SetBounds(100, 20 * i + 2, 20, 13)
                driverID = allYearEntries(i).getDriver
                nation = data.getRaceSerie(allYearEntries(i).getRSN).getDriver(driverID).getNation
                ' Looks for a per-nation image under pfad\images. If that is missing it falls back
                ' to default.jpg, and if neither exists the flag stays empty.
                pic = data.getTools.pfad & "images\" & nation & ".jpg"
                If System.IO.File.Exists(pic) Then
                    .ImageLocation = pic
                    .Load()
                Else
                    pic = data.getTools.pfad & "images\default.jpg"
                    If System.IO.File.Exists(pic) Then
                        .ImageLocation = pic
                        .Load()
                    End If
                End If
            End With
            Panel1.Controls.Add(driverFlag(i))
            '
            driverLabel(i) = New Label
            Dim currDriver As String
            With driverLabel(i)
                .SetBounds(123, 2 + i * 20, 130, 20)
                currDriver = data.getRaceSerie(allYearEntries(i).getRSN).getDriver(allYearEntries(i).getDriver).getName
                .Text = currDriver
                ' Driver and team labels share one handler, which tells them apart by object
                ' reference.
                AddHandler .Click, AddressOf label_Click
                .ForeColor = Color.Blue
            End With
            Panel1.Controls.Add(driverLabel(i))
            '
            teamLabel(i) = New Label
            With teamLabel(i)
                .SetBounds(260, 2 + i * 20, 100, 20)
                Dim currTeam As String = data.getRaceSerie(allYearEntries(i).getRSN).getTeam(allYearEntries(i).getTeam).getName
                .Text = currTeam
                AddHandler .Click, AddressOf label_Click
                .ForeColor = Color.Red
            End With
            Panel1.Controls.Add(teamLabel(i))
        Next i
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' One year forward. An increment past the last index is undone, so the index stays on the
        ' latest year.
        selectedYearIndex += 1
        If selectedYearIndex <= nrOfYears - 1 Then
            showYear()
        Else
            selectedYearIndex -= 1
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' One year back; stepping below 0 is reset to 0 without redrawing.
        selectedYearIndex -= 1
        If selectedYearIndex >= 0 Then
            showYear()
        Else
            selectedYearIndex = 0
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Jumps ten years back, clamped at the first year; index 4 becomes -6 and then 0. It does
        ' nothing when already at the first year.
        If selectedYearIndex <> 0 Then
            selectedYearIndex -= 10
            If selectedYearIndex < 0 Then
                selectedYearIndex = 0
            End If
            showYear()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Jumps ten years forward, clamped at the last year. It does nothing when already at the
        ' last year.
        If selectedYearIndex <> nrOfYears - 1 Then
            selectedYearIndex += 10
            If selectedYearIndex > nrOfYears - 1 Then
                selectedYearIndex = nrOfYears - 1
            End If
            showYear()
        End If
    End Sub

    Private Sub label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Finds the clicked label's row by reference in the driver and team arrays. It then opens
        ' the driver or team details form with that row's ID and series index.
        Dim l As Label = CType(sender, Label)
        For i As Integer = 0 To nrOfLabels Step 1
            If driverLabel(i) Is l Then
                My.Forms.Frame_Fahrerdetails.init(data, allYearEntries(i).getDriver, allYearEntries(i).getRSN)
                My.Forms.Frame_Fahrerdetails.Show()
                Exit For
            ElseIf teamLabel(i) Is l Then
                My.Forms.Frame_Teamdetails.init(data, allYearEntries(i).getTeam, allYearEntries(i).getRSN)
                My.Forms.Frame_Teamdetails.Show()
                Exit For
            End If
        Next i
    End Sub

End Class

''' <summary>
''' Holds one displayed row: the series index and the champion's driver and team IDs. Each starts at
''' -1 until it is set.
''' </summary>
Friend Class yearEntry
    Private rsn As Integer = -1
    Private driver As Integer = -1
    Private team As Integer = -1


    Public Sub setRSN(ByVal r As Integer)
        rsn = r
    End Sub

    Public Sub setChampion(ByVal d As Integer, ByVal t As Integer)
        driver = d
        team = t
    End Sub

    Public Function getDriver() As Integer
        Return driver
    End Function

    Public Function getTeam() As Integer
        Return team
    End Function

    Public Function getRSN() As Integer
        Return rsn
    End Function

End Class
