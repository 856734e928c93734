''' <summary>Bearbeiten → Optionen, Frame_EditOptions.</summary>
Public Class OptionsTests

    ''' <summary>Opens the options as Bearbeiten → Optionen does.</summary>
    Private Function OpenOptions(ByVal s As Start) As Frame_EditOptions
        s.OptionenToolStripMenuItem1.PerformClick()
        ' DoEvents lets the form finish loading before the test reads its fields.
        Application.DoEvents()
        Return Forms.Frame_EditOptions
    End Function

    Private Function Save(ByVal f As Frame_EditOptions) As List(Of String)
        ' Any confirmation or error box the save raises is answered, and its texts are returned
        ' for the caller to check.
        Using boxes As New MessageBoxes()
            f.Button3.PerformClick()
            Application.DoEvents()
            Return boxes.Texts
        End Using
    End Function

    Private Function DriverIDs(ByVal r As RaceSerie) As Integer()
        ' getDriverAt reads by display position, so the IDs show the current sort order.
        Return Enumerable.Range(0, r.getNrOfDrivers).Select(Function(i) r.getDriverAt(i).getID).ToArray()
    End Function

    <Fact>
    Public Sub OpacityIsKeptAndApplied()
        Dim s As Start = StartWithTestSeries()
        ' The main window's Button3 opens the same options form as the menu item.
        s.Button3.PerformClick()
        Application.DoEvents()
        Dim f As Frame_EditOptions = Forms.Frame_EditOptions
        Assert.Equal(CStr(1.0), f.TextBox1.Text)
        f.TextBox1.Text = "0,8"
        Assert.Contains("Optionen erfolgreich gespeichert", Save(f))
        Assert.Equal(0.8, s.Opacity, 2)
        ' The options are written to init.ini as a "#Opacity" marker line followed by the value
        ' line.
        Assert.Contains("#Opacity" & Environment.NewLine & "0,8", DataFile("init.ini"))
        Assert.Equal(0.8, CDbl(ReadAgain().getTools.getOpacity))
        s.Close()
    End Sub

    <Fact>
    Public Sub CalendarOffIsKeptAndApplied()
        Dim s As Start = StartWithTestSeries()
        ' The main window is 778 wide with the calendar and 572 without it, a difference of 206.
        Assert.Equal(778, s.Width)
        Dim f As Frame_EditOptions = OpenOptions(s)
        f.CheckBox1.Checked = False
        Save(f)
        Assert.Equal(572, s.Width)
        Assert.Contains("#Calendar" & Environment.NewLine & "False", DataFile("init.ini"))
        Assert.False(ReadAgain().getTools.showCalendar)
        s.Close()
    End Sub

    <Fact>
    Public Sub SortByPointsOnAndOffResortsDrivers()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditOptions = OpenOptions(s)
        f.CheckBox2.Checked = True
        Save(f)
        ' By points driver 1 leads, giving {1, 0, 2, 3}, and team 1 becomes the first team; the
        ' same order is kept in the saved file.
        Assert.Equal({1, 0, 2, 3}, DriverIDs(DbOf(s).getRaceSerie(0)))
        Dim db As Database = ReadAgain()
        Assert.True(db.getSortByPoints)
        Assert.Equal({1, 0, 2, 3}, DriverIDs(db.getRaceSerie(0)))
        Assert.Equal(1, db.getRaceSerie(0).getTeamAt(0).getID)

        ' Off: titles first (Muster and Rossi one each), then wins (Muster 3, Rossi 2).
        f.CheckBox2.Checked = False
        Save(f)
        db = ReadAgain()
        Assert.False(db.getSortByPoints)
        Assert.False(db.getRaceSerie(0).getSortByPoints)
        Assert.Equal({0, 1, 2, 3}, DriverIDs(db.getRaceSerie(0)))
        Assert.Equal(0, db.getRaceSerie(0).getTeamAt(0).getID)
        s.Close()
    End Sub

    <Fact>
    Public Sub SeriesOrderIsKeptAndShownInTabs()
        ' The first instance is closed so a second series can be added straight to the data files
        ' before the next start reads them.
        StartWithTestSeries().Close()
        Dim db As Database = ReadAgain()
        db.addRaceSerie("Zweitserie")
        db.flush()
        Dim s As Start = StartProgram()
        Assert.Equal("Testserie", s.TabControl1.TabPages(0).Text)

        Dim f As Frame_EditOptions = OpenOptions(s)
        f.ListBox1.SelectedIndex = 1
        ' With the second entry selected, Button1 moves it up one place, to the top.
        f.Button1.PerformClick()
        Assert.Equal({"Zweitserie", "Testserie"}, f.ListBox1.Items.Cast(Of String).ToArray())
        Save(f)
        Assert.Equal({"Zweitserie", "Testserie"}, s.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
        db = ReadAgain()
        Assert.Equal("Zweitserie", db.getRaceSerie(0).getName)
        Assert.Equal("Testserie", db.getRaceSerie(1).getName)
        s.Close()
    End Sub

    <Fact>
    Public Sub OpacityOutOfRangeIsRefused()
        Dim s As Start = StartWithTestSeries()
        Dim f As Frame_EditOptions = OpenOptions(s)
        ' The calendar is unchecked as well, to show that a refused save applies none of the
        ' options, the width included.
        f.CheckBox1.Checked = False
        ' A non-number, a value below 0.1 and one above 1 each give the same single message.
        For Each wrong In {"abc", CStr(0.05), CStr(1.5)}
            f.TextBox1.Text = wrong
            Assert.Equal({"Die Deckkraft muss eine Zahl zwischen 0,1 und 1 sein."}, Save(f))
        Next
        Assert.Equal(1.0, s.Opacity)
        Assert.Equal(778, s.Width)
        Dim db As Database = ReadAgain()
        Assert.Equal(1.0, CDbl(db.getTools.getOpacity))
        Assert.True(db.getTools.showCalendar)
        s.Close()
    End Sub
End Class
