Imports System.Net

''' <summary>
''' Updates → Online nach Updates suchen against the stand-in update server in
''' stubs/updateserver, reached as the program reaches it: through the proxy setting.
''' </summary>
Public Class UpdateTests

    ''' <summary>
    ''' Serves the updates that lie beside the server assembly. Port is read only after Start and
    ''' set as the process-wide default proxy, so web requests that go through the default proxy
    ''' reach this server. Each test sets the proxy anew.
    ''' </summary>
    Private Function StartServer() As UpdateServer.Server
        Dim server As New UpdateServer.Server(Path.GetDirectoryName(GetType(UpdateServer.Server).Assembly.Location), 0)
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", server.Port)
        Return server
    End Function

    <Fact>
    Public Sub SearchListsSeriesAndDownloadImportsThem()
        Dim server As UpdateServer.Server = StartServer()
        ' The Finally stops the server even when an assertion fails, so no listener is left
        ' running for the next test.
        Try
            Dim s As Start = StartWithTestSeries()
            s.OnlineNachUpdatesSuchenToolStripMenuItem.PerformClick()
            Dim f As Frame_Update = Forms.Frame_Update
            ' The search must collect no message text inside this block.
            Using boxes As New MessageBoxes()
                f.Button1.PerformClick()
                Assert.Empty(boxes.Texts)
            End Using
            ' The series already imported is listed with a date and is checked. The series it
            ' lacks is marked NEU and is left unchecked.
            Assert.Equal({"Testserie  (01.12.2026)", "Nachwuchs Cup <---- NEU"}, f.CheckedListBox1.Items.Cast(Of String)().ToArray())
            Assert.True(f.CheckedListBox1.GetItemChecked(0))
            Assert.Contains("Neu: der Nachwuchs Cup", f.TextBox1.Text)

            ' Checking the new series as well makes Button2 download both series.
            f.CheckedListBox1.SetItemChecked(1, True)
            Using boxes As New MessageBoxes()
                ' Exactly one message is collected, and it names the new series.
                f.Button2.PerformClick()
                Assert.Contains("Nachwuchs Cup", boxes.Texts.Single())
            End Using
            Assert.Equal({"Testserie", "Nachwuchs Cup"}, s.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())

            ' The checks are run on a database read again, so they show what the import saved and
            ' not only what the window holds.
            Dim db As Database = ReadAgain()
            Assert.Equal("01.12.2026", db.getRaceSerie(0).getLastUpdated)
            Assert.Equal("Carlos Ruiz", db.getRaceSerie(0).getDriver(4).getName)
            Assert.Equal("Vogel", db.getRaceSerie(1).getDriver(0).getPostName)
            Assert.Contains("Spanien", db.getNations())
            ' Importing a series with a new nation also brings the image of that nation into the
            ' data folder.
            Assert.True(File.Exists(Path.Combine(DataDir, "images", "Spanien.jpg")))
        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>A new series whose file does not load is reported and not taken in.</summary>
    <Fact>
    Public Sub BrokenSeriesIsReportedAndNothingChanges()
        ' The updates folder is copied into a temp folder so the edit below leaves the server's
        ' own files as they are. The folder is deleted first so that files left by an earlier run
        ' cannot mix into the copy.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "RacingDB-Updateserver")
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        CopyDir(Path.Combine(Path.GetDirectoryName(GetType(UpdateServer.Server).Assembly.Location), "updates"), Path.Combine(folder, "updates"))
        Dim broken As String = Path.Combine(folder, "updates", "nachwuchs.xrdb")
        ' Points=abc turns a number into text, so the new series file fails to load.
        File.WriteAllText(broken, File.ReadAllText(broken).Replace("Points=18", "Points=abc"))
        Dim server As New UpdateServer.Server(folder, 0)
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", server.Port)
        Try
            Dim s As Start = StartWithTestSeries()
            s.Button2.PerformClick()
            Dim f As Frame_Update = Forms.Frame_Update
            f.Button1.PerformClick()
            ' Only the broken series stays checked, so any change afterwards could come only from
            ' it.
            f.CheckedListBox1.SetItemChecked(0, False)
            f.CheckedListBox1.SetItemChecked(1, True)
            Using boxes As New MessageBoxes()
                f.Button2.PerformClick()
                ' Two messages are expected in this order: first the load error, then the import
                ' error.
                Assert.Equal({"Fehler beim Laden der Rennserie: Nachwuchs Cup", "Fehler beim importieren der Nachwuchs Cup"}, boxes.Texts)
            End Using
            ' After the failure the update window stays open, no tab or series is added, and the
            ' saved date of Testserie keeps its old value 01.01.2026.
            Assert.True(f.Visible)
            Assert.Equal({"Testserie"}, s.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
            Assert.Equal(1, DbOf(s).getNrOfRaceSeries)
            Assert.Equal("01.01.2026", ReadAgain().getRaceSerie(0).getLastUpdated)
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SearchWithServerStoppedReportsConnectionError()
        ' The server is started only to point the proxy at its port and is stopped at once, so the
        ' search finds no server listening there.
        StartServer().Stop()
        Dim s As Start = StartWithTestSeries()
        s.Button2.PerformClick()
        Using boxes As New MessageBoxes()
            Forms.Frame_Update.Button1.PerformClick()
            Assert.Equal({"Verbindungsfehler zum Update Server"}, boxes.Texts)
        End Using
        ' A failed connection leaves the list of series empty.
        Assert.Equal(0, Forms.Frame_Update.CheckedListBox1.Items.Count)
    End Sub
End Class
