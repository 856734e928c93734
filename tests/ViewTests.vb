Imports System.Reflection

''' <summary>
''' The views and the detail windows on the imported test series, opened as Start opens
''' them. The 2026 season lists of Testserie are stored in file order (Max Muster first), so
''' standings are read on 2025.
''' </summary>
Public Class ViewTests

    ''' <summary>The non-empty texts of all controls below c, depth first.</summary>
    Private Shared Function TextsOf(ByVal c As Control) As List(Of String)
        ' Each text is added before the texts of its children, so the order is depth first in
        ' Controls order. A control with empty text is skipped, but its children are still
        ' searched.
        Dim all As New List(Of String)
        For Each k As Control In c.Controls
            If k.Text <> "" Then all.Add(k.Text)
            all.AddRange(TextsOf(k))
        Next
        Return all
    End Function

    ''' <summary>The first control of type T below root that shows text.</summary>
    Private Shared Function Find(Of T As Control)(ByVal root As Control, ByVal text As String) As T
        ' The search is depth first in Controls order, and it returns the first control that has
        ' both the type and the text. It returns Nothing when no control matches. Find(Of Control)
        ' matches a control of any type.
        For Each k As Control In root.Controls
            If TypeOf k Is T AndAlso k.Text = text Then Return CType(k, T)
            Dim inner As T = Find(Of T)(k, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>The texts of the row the control showing text sits in, from left to right.</summary>
    Private Shared Function RowOf(ByVal root As Control, ByVal text As String) As String()
        ' Rows are the siblings in the same Parent that share the Top of the found control, sorted
        ' by Left. For example, on the Streckendetails of Monza, RowOf(f, "2025") gives {"2025",
        ' "Max Muster"}. If the text is not found, Find returns Nothing and c.Parent throws.
        Dim c As Control = Find(Of Control)(root, text)
        Return c.Parent.Controls.Cast(Of Control)().Where(Function(k) k.Top = c.Top AndAlso k.Text <> "") _
            .OrderBy(Function(k) k.Left).Select(Function(k) k.Text).ToArray()
    End Function

    ''' <summary>A user's click on a label, which has no PerformClick.</summary>
    Private Shared Sub ClickOn(ByVal c As Control)
        ' OnClick is protected, so it is invoked through reflection on the Control type, and the
        ' Click handlers run as they do for a user's click. DoEvents then lets the messages queued
        ' by those handlers run before the test checks the windows.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a button of a window, or of the series tab of the main window.</summary>
    Private Shared Sub ClickButton(ByVal root As Control, ByVal caption As String)
        ' Find returns Nothing when no button has the caption, so a missing caption throws here.
        Find(Of Button)(root, caption).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>A user's click on a button, which also gives it the focus; PerformClick leaves the focus.</summary>
    Private Shared Sub ClickFocused(ByVal root As Control, ByVal caption As String)
        ' The focus is set before the click. Several tests below then reopen a window while "<"
        ' still has the focus and check that it shows the newest season.
        Find(Of Button)(root, caption).Focus()
        ClickButton(root, caption)
    End Sub

    <Fact>
    Public Sub MainTabShowsSixButtonsAndComingRace()
        Dim s As Start = StartWithTestSeries()
        Assert.Equal("Testserie", s.TabControl1.TabPages(0).Text)
        ' Controls(0) of the series tab must hold only buttons, because Cast throws on any other
        ' control, and ToDictionary throws on two buttons with the same text.
        Dim buttons = s.TabControl1.TabPages(0).Controls(0).Controls.Cast(Of Button)() _
            .ToDictionary(Function(b) b.Text, Function(b) b.Location)
        Assert.Equal(6, buttons.Count)
        Assert.Equal(New Point(396, 31), buttons("Strecken"))
        Assert.Equal(New Point(270, 69), buttons("Ergebnisse"))
        Assert.Equal(New Point(237, 24), buttons("Saisonwertung"))
        Assert.Equal(New Point(23, 252), buttons("Alle Fahrer"))
        Assert.Equal(New Point(95, 300), buttons("Alle Teams"))
        Assert.Equal(New Point(418, 82), buttons("Alle Meister"))
        ' The panel for the coming race shows the date, the series and the track, in this order.
        Assert.Equal({"06.03.2030", "Testserie", "Monza (Italien)"}, TextsOf(s.Panel1))
        ClickOn(Find(Of Label)(s.Panel1, "Monza (Italien)"))
        Assert.True(Forms.Frame_Streckendetails.Visible)
        Assert.Equal("Monza GP", Forms.Frame_Streckendetails.Text)
        Assert.Equal({"2025", "Max Muster"}, RowOf(Forms.Frame_Streckendetails, "2025"))
    End Sub

    <Fact>
    Public Sub StreckenShowsSeasonCalendar()
        Dim s As Start = StartWithTestSeries()
        ' Passing TabControl1 makes Find search the series tab, where the buttons sit.
        ClickButton(s.TabControl1, "Strecken")
        Dim f As Frame_Strecken = Forms.Frame_Strecken
        Assert.Equal({"06.03.2030", "Italien / Monza"}, RowOf(f, "06.03.2030"))
        ' One step back moves from 2030 to 2026, because 2026 is the season before it in the data.
        ClickFocused(f, "<")
        Assert.Contains("Rennkalender 2026", TextsOf(f))
        Assert.Equal({"Datum", "Strecke", "Pole (1. Rennen)", "Sieger (1. Rennen)", "Sieger (2. Rennen)"}, RowOf(f, "Datum"))
        ' Each row holds the date, the track, the pole of race 1, the winner of race 1 and the
        ' winner of race 2.
        Assert.Equal({"12.04.2026", "Belgien / Spa", "Luca Rossi", "Luca Rossi", "Jean Dupont"}, RowOf(f, "12.04.2026"))
        Assert.Equal({"10.05.2026", "Deutschland / Hockenheim", "Max Muster", "Luca Rossi", "Max Muster"}, RowOf(f, "10.05.2026"))
        ' Opened again while "<" has the focus, the window shows the newest season.
        ClickButton(s.TabControl1, "Strecken")
        Assert.Contains("Rennkalender 2030", TextsOf(f))
    End Sub

    <Fact>
    Public Sub ResultsShowRacesAndSaisonuebersicht()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Ergebnisse")
        Dim f As Frame_Results = Forms.Frame_Results
        ' The race list is kept before the season step so that the check below can find it
        ' disposed.
        Dim list As Control = Find(Of GroupBox)(f, "Strecken").Controls(0)
        ClickFocused(f, "<")
        Assert.Equal({"Pole", "Luca Rossi", "Schnellste Runde", "Jean Dupont", "1)", "Luca Rossi", "2)", "Max Muster", "3)", "Jean Dupont", "4)", "Tom Schmidt"},
                     TextsOf(Find(Of TabPage)(f, "1. Rennen")))
        Assert.Equal({"Pole", "Jean Dupont", "Schnellste Runde", "Tom Schmidt", "1)", "Jean Dupont", "2)", "Tom Schmidt", "3)", "Max Muster", "4)", "Luca Rossi"},
                     TextsOf(Find(Of TabPage)(f, "2. Rennen")))
        ' The result panel of race 1 is kept before the race changes, for the same check.
        Dim pane As Control = Find(Of TabPage)(f, "1. Rennen").Controls.OfType(Of Panel)().Single()
        ' Hockenheim is the second and last race of 2026, which is why "(2/2)" is shown.
        ClickOn(Find(Of Label)(Find(Of GroupBox)(f, "Strecken"), "Deutschland / Hockenheim"))
        Assert.Contains("(2/2)", TextsOf(f))
        ' The race list a season step replaces and the result panel a race change
        ' replaces are disposed.
        Assert.True(list.IsDisposed)
        Assert.True(pane.IsDisposed)
        ' Skip(4) drops the Pole and Schnellste Runde labels and their two names, leaving only the
        ' finishing order.
        Assert.Equal({"1)", "Luca Rossi", "2)", "Jean Dupont", "3)", "Max Muster", "4)", "Tom Schmidt"},
                     TextsOf(Find(Of TabPage)(f, "1. Rennen")).Skip(4))
        ClickButton(f, "Saisonübersicht")
        Dim sw As Frame_Saisonwertung = Forms.Frame_Saisonwertung
        Assert.True(sw.Visible)
        Assert.Contains("Saisonübersicht 2026", TextsOf(sw))
        ' The columns follow the race calendar, one per track, each as race 1/race 2. Luca Rossi
        ' was 1st and 4th at Spa and 1st and 2nd at Hockenheim, which gives "1/4" and "1/2". Max
        ' Muster gives "2/3" and "3/1" in the same way.
        Assert.Equal({"Luca Rossi", "1/4", "1/2"}, RowOf(sw, "Luca Rossi"))
        Assert.Equal({"Max Muster", "2/3", "3/1"}, RowOf(sw, "Max Muster"))
        ' Opened again while "<" has the focus.
        ClickButton(s.TabControl1, "Ergebnisse")
        Assert.Contains("2030", TextsOf(f))
    End Sub

    ''' <summary>
    ''' Ergebnisse opened again while the window shows an older season of a second series
    ''' whose newest season has no race yet.
    ''' </summary>
    <Fact>
    Public Sub ResultsOpenedAgainAfterSteppingSecondSeries()
        Dim file As String = Path.Combine(Path.GetTempPath(), "RacingDB-Zweitserie.xrdb")
        ' The series is renamed so it is imported as a second series and not as Testserie again.
        Dim text As String = IO.File.ReadAllText(TestData("Testserie.xrdb")).Replace("Testserie", "Zweitserie")
        ' The text from the last "&Track" up to the last "/2030" is cut out, which removes the
        ' 2030 race from the copy.
        Dim race2030 As Integer = text.LastIndexOf("&Track")
        IO.File.WriteAllText(file, text.Remove(race2030, text.LastIndexOf("/2030") - race2030))
        Dim s As Start = StartWithTestSeries()
        Using boxes As New MessageBoxes()
            ' The message boxes of the import are collected so they do not stop the test.
            ChooseFile(file, s.RennserieImportierenToolStripMenuItem1)
        End Using
        ClickButton(s.TabControl1, "Ergebnisse")
        Dim f As Frame_Results = Forms.Frame_Results
        ' Tab 1 of the results window holds the second series, and one step back on that tab shows
        ' its 2026 season.
        f.TabControl1.SelectedIndex = 1
        ClickButton(f.TabControl1.TabPages(1), "<")
        Assert.Contains("2026", TextsOf(f.TabControl1.TabPages(1)))
        ClickButton(s.TabControl1, "Ergebnisse")
        ' After Ergebnisse is opened again, the first tab must still show a race list where the
        ' Monza label opens its details.
        ClickOn(f.TabControl1.TabPages(0).Controls.OfType(Of Label)().Single(Function(l) l.Text = "Italien / Monza"))
        Assert.Equal("Monza GP", Forms.Frame_Streckendetails.Text)
    End Sub

    <Fact>
    Public Sub SaisonPointsShowsStandings()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Saisonwertung")
        Dim f As Frame_SaisonPoints = Forms.Frame_SaisonPoints
        ' The first step goes to 2026. The panels are kept only then, so the second, focused step
        ' to 2025 can be checked to dispose of them.
        ClickButton(f, "<")
        Dim shown As Control() = {Find(Of GroupBox)(f, "Fahrerwertung:").Controls(0), Find(Of GroupBox)(f, "Teamwertung:").Controls(0)}
        ClickFocused(f, "<")
        Assert.Contains("2025", TextsOf(f))
        ' The panels a season step replaces are disposed.
        Assert.All(shown, Sub(c) Assert.True(c.IsDisposed))
        Dim drivers As GroupBox = Find(Of GroupBox)(f, "Fahrerwertung:")
        ' In 2025, Max Muster leads Luca Rossi by 22 points to 18, and Rot Racing leads Blau
        ' Motorsport by 33 to 29.
        Assert.Equal({"1)", "Max Muster", "Rot Racing", "22"}, RowOf(drivers, "Max Muster"))
        Assert.Equal({"2)", "Luca Rossi", "Blau Motorsport", "18"}, RowOf(drivers, "Luca Rossi"))
        Dim teams As GroupBox = Find(Of GroupBox)(f, "Teamwertung:")
        Assert.Equal({"1)", "Rot Racing", "33"}, RowOf(teams, "Rot Racing"))
        Assert.Equal({"2)", "Blau Motorsport", "29"}, RowOf(teams, "Blau Motorsport"))
        ' Opened again while "<" has the focus.
        ClickButton(s.TabControl1, "Saisonwertung")
        Assert.Contains("2030", TextsOf(f))
    End Sub

    <Fact>
    Public Sub AllDriversListCareerAndLaenderwertung()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Alle Fahrer")
        Dim f As Frame_AllDrivers = Forms.Frame_AllDrivers
        Assert.Equal({"1)", "Max Muster", "01.02.1995", "Deutschland", "1", "3", "3", "1", "45"}, RowOf(f, "Max Muster"))
        Assert.Equal({"4)", "Tom Schmidt", "12.12.1999", "Deutschland", "0", "0", "0", "1", "29"}, RowOf(f, "Tom Schmidt"))
        ' A search after a Clear disposes the rows it replaces, and Clear shows all again.
        ClickButton(f, "Clear")
        ' The row is kept after Clear so that the search below can be checked to dispose of it.
        Dim row As Label = Find(Of Label)(f, "Tom Schmidt")
        f.TabControl1.TabPages(0).Controls.OfType(Of TextBox)().First().Text = "Max"
        ClickButton(f, "Suchen")
        Assert.True(row.IsDisposed)
        ClickButton(f, "Clear")
        Assert.Equal({"4)", "Tom Schmidt", "12.12.1999", "Deutschland", "0", "0", "0", "1", "29"}, RowOf(f, "Tom Schmidt"))
        ClickButton(f, "Länderwertung")
        Dim l As Frame_Laenderwertung = Forms.Frame_Laenderwertung
        Assert.Equal({"1)", "Deutschland", "1", "3", "3", "2", "74"}, RowOf(l, "Deutschland"))
        Assert.Equal({"2)", "Italien", "1", "2", "2", "3", "47"}, RowOf(l, "Italien"))
        Assert.Equal({"3)", "Frankreich", "0", "1", "1", "1", "33"}, RowOf(l, "Frankreich"))
        ' Alle Fahrer again while Suchen has the focus, then of a second series.
        Find(Of Button)(f, "Suchen").Select()
        ClickButton(s.TabControl1, "Alle Fahrer")
        ' A second, empty series named Zweitserie is created through the edit window. Its tab is
        ' then index 1.
        s.NeueRennserieToolStripMenuItem1.PerformClick()
        Forms.Frame_Edit_RS.TextBox1.Text = "Zweitserie"
        Forms.Frame_Edit_RS.Button1.PerformClick()
        ClickButton(s.TabControl1, "Alle Fahrer")
        f = Forms.Frame_AllDrivers
        s.TabControl1.SelectedIndex = 1
        ClickButton(s.TabControl1.TabPages(1), "Alle Fahrer")
        ' Alle Fahrer of the second series selects that series' tab in the already open window.
        Assert.Equal(1, f.TabControl1.SelectedIndex)
    End Sub

    ''' <summary>Frame_AllDrivers passes the index of the last nation, so it must be compared too.</summary>
    <Fact>
    Public Sub LaenderwertungSortsLastNation()
        Dim s As Start = StartWithTestSeries()
        ' Only row 0 of the array is filled, and it holds two nations. The {1} passed to init
        ' below is the index of the last nation, Frankreich.
        Dim nations(50, 1) As Nation
        Dim names() As String = {"Belgien", "Frankreich"}
        For i = 0 To 1
            nations(0, i) = New Nation
            nations(0, i).setNation(names(i))
            ' Belgien gets 1 and Frankreich gets 2 in the third argument, with all else equal.
            ' Frankreich then ranks first only if the nation at the last index takes part in the
            ' sort.
            nations(0, i).addEntry(0, 0, i + 1, 0, 10)
        Next
        Forms.Frame_Laenderwertung.Show()
        Forms.Frame_Laenderwertung.init(DbOf(s), nations, {1}, 0)
        Assert.Equal({"1)", "Frankreich", "0", "2", "0", "0", "10"}, RowOf(Forms.Frame_Laenderwertung, "Frankreich"))
    End Sub

    <Fact>
    Public Sub AllTeamsListCareer()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Alle Teams")
        Dim f As Frame_AllTeams = Forms.Frame_AllTeams
        Assert.Equal({"1)", "Rot Racing", "3", "56"}, RowOf(f, "Rot Racing"))
        Assert.Equal({"2)", "Blau Motorsport", "2", "58"}, RowOf(f, "Blau Motorsport"))
        Assert.Equal({"3)", "Grün GP", "1", "40"}, RowOf(f, "Grün GP"))
    End Sub

    <Fact>
    Public Sub ChampionsListTitles()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Alle Meister")
        Assert.Equal({"2026", "Luca Rossi", "Blau Motorsport"}, RowOf(Forms.Frame_Champions, "2026"))
        Assert.Equal({"2025", "Max Muster", "Rot Racing"}, RowOf(Forms.Frame_Champions, "2025"))
    End Sub

    <Fact>
    Public Sub AllChampionsStepsThroughYears()
        Dim s As Start = StartWithTestSeries()
        s.Button1.PerformClick()
        Dim f As Frame_AllChampions = Forms.Frame_AllChampions
        ' The window opens on 2030, which has no champion, so the panel is empty. Button1 then
        ' steps to 2026, and Button3 steps on to 2025.
        Assert.Equal("2030", f.TextBox1.Text)
        Assert.Empty(TextsOf(f.Panel1))
        f.Button1.PerformClick()
        Assert.Equal("2026", f.TextBox1.Text)
        Assert.Equal({"Testserie", "Luca Rossi", "Blau Motorsport"}, TextsOf(f.Panel1))
        f.Button3.PerformClick()
        Assert.Equal("2025", f.TextBox1.Text)
        Assert.Equal({"Testserie", "Max Muster", "Rot Racing"}, TextsOf(f.Panel1))
    End Sub

    <Fact>
    Public Sub FahrerdetailsShowCareerAndHistory()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Alle Fahrer")
        ClickOn(Find(Of Label)(Forms.Frame_AllDrivers, "Jean Dupont"))
        Dim f As Frame_Fahrerdetails = Forms.Frame_Fahrerdetails
        Assert.True(f.Visible)
        Assert.Equal("Jean Dupont", f.Text)
        ' Superset checks only that these texts are present, so their order and any other texts do
        ' not matter.
        Assert.Superset(New HashSet(Of String)({"30.09.1993", "Frankreich", "3 Jahre Testserie", "1 Sieg", "33 Punkte", "1 Pole", "1 Schn.Rund."}),
                        New HashSet(Of String)(TextsOf(f)))
        Assert.Equal({"2026", "Testserie", "Grün GP", "22", "3. Platz"}, RowOf(f, "2026"))
        Assert.Equal({"2025", "Testserie", "Rot Racing", "11", "3. Platz"}, RowOf(f, "2025"))
    End Sub

    <Fact>
    Public Sub TeamdetailsShowHistoryAndDriversOfYear()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Alle Teams")
        ClickOn(Find(Of Label)(Forms.Frame_AllTeams, "Blau Motorsport"))
        Dim f As Frame_Teamdetails = Forms.Frame_Teamdetails
        Assert.True(f.Visible)
        Assert.Equal("Blau Motorsport", f.Text)
        Assert.Superset(New HashSet(Of String)({"3 Jahre Testserie", "2 Siege", "58 Punkte"}), New HashSet(Of String)(TextsOf(f)))
        Assert.Equal({"2025", "29", "2. Platz"}, RowOf(f, "2025"))
        ' The years of the team are listed newest first. Selecting index 2 picks 2025 and fills
        ' GroupBox3 and Panel2 with that year's drivers.
        Assert.Equal({2030, 2026, 2025}, f.ListBox1.Items.Cast(Of Object)().Select(Function(y) CInt(y)))
        f.ListBox1.SelectedIndex = 2
        Assert.Equal("Fahrer 2025", f.GroupBox3.Text)
        Assert.Equal({"Luca Rossi", "Tom Schmidt"}, TextsOf(f.Panel2))
    End Sub

    <Fact>
    Public Sub StreckendetailsShowWinnersAndRecords()
        Dim s As Start = StartWithTestSeries()
        ClickButton(s.TabControl1, "Strecken")
        ' One step back to 2026 is needed because the Hockenheim label is shown only in that
        ' season.
        ClickButton(Forms.Frame_Strecken, "<")
        ClickOn(Find(Of Label)(Forms.Frame_Strecken, "Deutschland / Hockenheim"))
        Dim f As Frame_Streckendetails = Forms.Frame_Streckendetails
        Assert.True(f.Visible)
        Assert.Equal("Hockenheim GP", f.Text)
        Assert.Equal({"2026", "Luca Rossi", "2026", "Max Muster", "2025", "Max Muster"}, TextsOf(Find(Of GroupBox)(f, "Alle Sieger des Hockenheim GP")))
        Assert.Equal({"1)", "Max Muster", "2 Siege", "2)", "Luca Rossi", "1 Sieg"}, TextsOf(Find(Of GroupBox)(f, "Rekordsieger")))
        Assert.Equal({"1)", "Max Muster", "3 Poles"}, TextsOf(Find(Of GroupBox)(f, "Meiste Poles")))
        Assert.Equal({"1)", "Luca Rossi", "3 x"}, TextsOf(Find(Of GroupBox)(f, "Meiste Schnellste Runden")))
        Assert.Contains("Rundenlänge: 5 km", TextsOf(f))
        ' A second track while the details are open.
        ClickOn(Find(Of Label)(Forms.Frame_Strecken, "Belgien / Spa"))
        Assert.Equal("Spa GP", f.Text)
        Assert.Contains("Rundenlänge: 7 km", TextsOf(f))
    End Sub
End Class
