''' <summary>Bearbeiten → Datenbank bearbeiten → Länder (Frame_EditLaenderliste).</summary>
Public Class NationsTests

    ''' <summary>
    ''' Starts from the test series with the four nations Belgien, Deutschland, Frankreich and
    ''' Italien, clicks the menu item and returns the default form instance that the click showed.
    ''' </summary>
    Private Function OpenNations() As Frame_EditLaenderliste
        StartWithTestSeries().LänderlisteToolStripMenuItem1.PerformClick()
        Return Forms.Frame_EditLaenderliste
    End Function

    Private Function NationsInInitIni() As String()
        ' Splitting on both CRLF and LF finds the markers whatever line ending init.ini was
        ' written with; the result is the lines strictly between "#Nations" and "!Nations", or
        ' empty when "#Nations" is absent.
        Dim lines = DataFile("init.ini").Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Return lines.SkipWhile(Function(l) l <> "#Nations").Skip(1).TakeWhile(Function(l) l <> "!Nations").ToArray()
    End Function

    <Fact>
    Public Sub AddedNationIsInInitIniInSortedOrder()
        Dim f = OpenNations()
        f.TextBox1.Text = "England"
        f.Button1.PerformClick()
        ' England sorts between Deutschland and Frankreich, so the file must hold the nations in
        ' order rather than appended, and the new entry becomes the list's selection.
        Assert.Equal({"Belgien", "Deutschland", "England", "Frankreich", "Italien"}, NationsInInitIni())
        Assert.Equal("England", f.ListBox1.SelectedItem)
    End Sub

    <Fact>
    Public Sub RemovedNationIsGone()
        Dim f = OpenNations()
        f.ListBox1.SelectedItem = "Frankreich"
        Using boxes As New MessageBoxes(DialogResult.Yes)
            f.Button2.PerformClick()
        End Using
        Assert.Equal({"Belgien", "Deutschland", "Italien"}, NationsInInitIni())
        Assert.Equal({"Belgien", "Deutschland", "Italien"}, f.ListBox1.Items.Cast(Of String).ToArray())
    End Sub

    <Fact>
    Public Sub EmptyOrExistingNameChangesNothing()
        Dim f = OpenNations()
        Dim before As String = DataFile("init.ini")
        Using boxes As New MessageBoxes()
            ' A blank name and a name that differs from Deutschland only in case are each refused
            ' with one message box, hence the count of 2.
            For Each name In {"  ", "deutschland"}
                f.TextBox1.Text = name
                f.Button1.PerformClick()
            Next
            Assert.Equal(2, boxes.Texts.Count)
        End Using
        Assert.Equal(before, DataFile("init.ini"))
        Assert.Equal(4, f.ListBox1.Items.Count)
    End Sub

    <Fact>
    Public Sub FlagIsLoadedAndDeleted()
        Dim f = OpenNations()
        Dim flag As String = Path.Combine(DataDir, "images", "Italien.jpg")
        f.ListBox1.SelectedItem = "Italien"
        Assert.False(f.Button4.Enabled)
        ' The shipped driver.jpg serves as any picture; it is stored as images/Italien.jpg, named
        ' after the selected nation, and that enables Button4.
        ChooseFile(Path.Combine(DataDir, "images", "system", "driver.jpg"), f.Button3)
        Assert.True(File.Exists(flag))
        Assert.True(f.Button4.Enabled)
        Using boxes As New MessageBoxes(DialogResult.Yes)
            f.Button4.PerformClick()
        End Using
        Assert.False(File.Exists(flag))
        Assert.False(f.Button4.Enabled)
    End Sub
End Class
