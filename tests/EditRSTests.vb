''' <summary>Datei → Neue Rennserie / Rennserie bearbeiten (Frame_Edit_RS).</summary>
Public Class EditRSTests

    <Fact>
    Public Sub NewSerieAppearsAsTabAndIsSaved()
        Dim s As Start = AcceptedStart()
        s.NeueRennserieToolStripMenuItem1.PerformClick()
        Dim f As Frame_Edit_RS = Forms.Frame_Edit_RS
        ' A new series starts with the default points 10, 8, 6, 5, 4, 3, 2, 1 for places one to
        ' eight.
        Assert.Equal({"10", "8", "6", "5", "4", "3", "2", "1"}, f.TextBox2.Lines)
        f.TextBox1.Text = "Neue Serie"
        f.TextBox3.Lines = {"3", "2", "1"}
        ' TextBox7 is the pole points of the second scoring; it is checked as "Pole2=1" in
        ' data.xrdb and as getPointsP2 after reading again.
        f.TextBox7.Text = "1"
        f.Button1.PerformClick()
        Assert.False(f.Visible)
        ' AcceptedStart has no series yet, so the new one becomes the first and only tab.
        Assert.Equal("Neue Serie", s.TabControl1.TabPages(0).Text)
        Assert.Contains("Name=Neue Serie", DataFile("init.ini"))
        Assert.Contains("Pole2=1", DataFile(Path.Combine("Neue Serie", "data.xrdb")))
        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        Assert.Equal({10.0, 8, 6, 5, 4, 3, 2, 1}, rs.getPoints1)
        Assert.Equal({3.0, 2, 1}, rs.getPoints2)
        Assert.Equal(1.0, rs.getPointsP2)
        s.Close()
    End Sub

    <Fact>
    Public Sub NewSerieRefusesBadNameOrPoints()
        Dim s As Start = StartWithTestSeries()
        s.NeueRennserieToolStripMenuItem1.PerformClick()
        Dim f As Frame_Edit_RS = Forms.Frame_Edit_RS
        Using boxes As New MessageBoxes()
            ' An empty name, the name of the existing series and a name leaving the data folder
            ' are each refused, giving one message apiece.
            For Each name In {"", "Testserie", "..\x"}
                f.TextBox1.Text = name
                f.Button1.PerformClick()
            Next
            f.TextBox1.Text = "Neu"
            f.TextBox2.Text = "zehn"
            f.Button1.PerformClick()
            Assert.Equal(4, boxes.Texts.Count)
            ' The third message, for "..\x", names the folder name as the problem; the fourth
            ' comes from "zehn" in the points.
            Assert.Contains("Ordnername", boxes.Texts(2))
            Assert.Equal("Ungültige Eingaben", boxes.Texts(3))
        End Using
        Assert.True(f.Visible)
        Assert.Equal(1, DbOf(s).getNrOfRaceSeries)
        Assert.Equal(1, ReadAgain().getNrOfRaceSeries)
        ' The refused "..\x" must not create a folder x beside the data folder.
        Assert.False(Directory.Exists(Path.Combine(DataDir, "..", "x")))
        s.Close()
    End Sub

    <Fact>
    Public Sub ChangedPointsAreSaved()
        Dim s As Start = StartWithTestSeries()
        s.RennserieBearbeitenToolStripMenuItem1.PerformClick()
        Dim f As Frame_Edit_RS = Forms.Frame_Edit_RS
        Assert.Equal("Testserie", f.TextBox1.Text)
        f.TextBox2.Lines = {"25", "18", "15"}
        ' A decimal as the German user types it.
        f.TextBox6.Text = "0,5"
        f.Button1.PerformClick()
        Assert.Contains("Fastest1=0,5", DataFile(Path.Combine("Testserie", "data.xrdb")))
        Dim rs As RaceSerie = ReadAgain().getRaceSerie(0)
        Assert.Equal({25.0, 18, 15}, rs.getPoints1)
        Assert.Equal(0.5, rs.getPointsF1)
        ' Only the edited lists change: the second points list keeps its 5, 4, 3, 2, 1.
        Assert.Equal({5.0, 4, 3, 2, 1}, rs.getPoints2)
        ' Reopening refills the same default-instance form from the stored series, so the comma
        ' form "0,5" must come back unchanged.
        s.RennserieBearbeitenToolStripMenuItem1.PerformClick()
        Assert.Equal("0,5", f.TextBox6.Text)
        s.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesSerie()
        Dim s As Start = StartWithTestSeries()
        s.RennserieBearbeitenToolStripMenuItem1.PerformClick()
        Using boxes As New MessageBoxes(DialogResult.Yes)
            Forms.Frame_Edit_RS.Button2.PerformClick()
        End Using
        ' After confirming with Yes, the series leaves the tabs, the init.ini entry and the data
        ' that is read again.
        Assert.Equal(0, s.TabControl1.TabCount)
        Assert.DoesNotContain("Name=Testserie", DataFile("init.ini"))
        Assert.Equal(0, ReadAgain().getNrOfRaceSeries)
        s.Close()
    End Sub
End Class
