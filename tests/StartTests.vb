''' <summary>The first start, the terms of use and the build of the main window.</summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartShowsTermsAndNoTab()
        ResetData()
        Dim s As Start = StartProgram()
        Assert.True(Forms.Frame_Nutzungsbedingungen.Visible)
        Assert.Equal("Akzeptieren", Forms.Frame_Nutzungsbedingungen.Button1.Text)
        Assert.Equal(0, s.TabControl1.TabCount)
        Assert.False(s.Controls.Contains(s.MenuStrip1))
        s.Close()
    End Sub

    <Fact>
    Public Sub AcceptBuildsTabsAndNextStartSkipsTerms()
        Dim s As Start = AcceptedStart()
        Assert.True(s.Controls.Contains(s.MenuStrip1))
        Assert.Contains("Keine weiteren", s.Panel1.Controls.Cast(Of Control).Select(Function(c) c.Text))
        s.Close()
        Forms.Frame_Nutzungsbedingungen.Close()
        s = StartProgram()
        Assert.False(Forms.Frame_Nutzungsbedingungen.Visible)
        Assert.True(DbOf(s).getAcceptTOU)
        s.Close()
    End Sub

    ''' <summary>
    ''' The terms closed with the window's close box, then shown again from the About
    ''' window (init2) as Start opens it, and accepted there.
    ''' </summary>
    <Fact>
    Public Sub AcceptInTermsFromAboutWindow()
        ResetData()
        Dim s As Start = StartProgram()
        Forms.Frame_Nutzungsbedingungen.Close()
        Forms.Frame_About.init(DbOf(s))
        Forms.Frame_About.Show()
        Forms.Frame_About.Button1.PerformClick()
        Assert.Equal("Akzeptieren", Forms.Frame_Nutzungsbedingungen.Button1.Text)
        Forms.Frame_Nutzungsbedingungen.Button1.PerformClick()
        Application.DoEvents()
        Assert.True(s.Controls.Contains(s.MenuStrip1))
        Assert.True(ReadAgain().getAcceptTOU)
        s.Close()
    End Sub

    ''' <summary>A coming race whose day is above 12, imported in a series file.</summary>
    <Fact>
    Public Sub ComingRaceAfterThe12thIsListed()
        Dim race As New Date(Date.Today.Year + 1, 1, 16)
        Dim file As String = Path.Combine(Path.GetTempPath(), "RacingDB-Kalender.xrdb")
        IO.File.WriteAllText(file, IO.File.ReadAllText(TestData("Testserie.xrdb")).Replace("06.03.2030", race.ToString("dd.MM.yyyy")))
        Dim s As Start = AcceptedStart()
        Using boxes As New MessageBoxes()
            ChooseFile(file, s.RennserieImportierenToolStripMenuItem1)
        End Using
        Assert.Equal(race.ToString("dd.MM.yyyy"), s.Panel1.Controls(0).Text)
        Assert.Contains(race, s.MonthCalendar1.BoldedDates)
        s.Close()
    End Sub

    <Fact>
    Public Sub FlushBeforeAcceptanceKeepsTerms()
        ResetData()
        Dim db As New Database
        db.init_Database()
        db.addNation("Deutschland")
        db.flush()
        Assert.False(ReadAgain().getAcceptTOU)
    End Sub
End Class
