''' <summary>
''' Main window: on load it checks the Windows version and sets up the database. It then either
''' shows the terms-of-use form or builds one tab per race series, each with a skin background and
''' six buttons placed from a per-skin position file. Tab, button and calendar arrays are parallel
''' arrays, and their position is the series index. Click handlers find that index again by
''' comparing references and hand it, along with the shared db, to the frame they open. Menu items
''' pass the selected tab index the same way. An optional calendar panel lists the upcoming races
''' from each series' last season, sorted by date.
''' </summary>
Public Class Start
    ''' <summary>
    ''' The one Database instance for this window; every frame opened from here receives this same
    ''' object, and all series counts, names and paths are read from it.
    ''' </summary>
    Dim db As New Database
    ''' <summary>
    ''' tabPages, bgimages and the six button arrays run in parallel: slot i of each belongs to the
    ''' race series at index i, and button_Click relies on that to map a clicked button back to its
    ''' series.
    ''' </summary>
    Dim tabPages(0) As TabPage
    Dim bgimages(0) As PictureBox
    Dim saisonwertungButton(0) As Button
    Dim champsButton(0) As Button
    Dim raceResultButton(0) As Button
    Dim streckenButton(0) As Button
    Dim fahrerButton(0) As Button
    Dim teamsButton(0) As Button
    ''' <summary>
    ''' Only the first allCalendarEntrysSize slots are valid; initCalendar leaves one empty slot
    ''' when there are no entries, so loops must use the size and not the array length.
    ''' </summary>
    Dim allCalendarEntrys(0) As CalendarEntry
    Dim allCalendarEntrysSize As Integer
    ''' <summary>
    ''' One control per calendar entry, with the same index as allCalendarEntrys; label_Click finds
    ''' the entry through racePlace.
    ''' </summary>
    Dim raceFlag(0) As PictureBox
    Dim raceDate(0) As Label
    Dim raceSerie(0) As Label
    Dim racePlace(0) As Label
    ''' <summary>
    ''' The two halves of the "no further races" message, used only when the calendar has no
    ''' entries.
    ''' </summary>
    Dim noRaces As Label
    Dim noRaces2 As Label

    Private Sub Start_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        Dim os As OperatingSystem
        os = Environment.OSVersion

        ' PlatformID values below 2 (Win32S, Win32Windows) are the non-NT Windows families, so the
        ' program closes before touching the database.
        If os.Platform < 2 Then
            MsgBox("Dieses Programm wurde nur für Windows Betriebssysteme ab XP entwickelt.")
            Me.Close()
        Else
            ' An NT major version below 5 is older than Windows 2000/XP, and the program refuses
            ' to start.
            If os.Version.Major < 5 Then
                MsgBox("Dieses Programm wurde nur für Windows Betriebssysteme ab XP entwickelt.")
                Me.Close()
            Else
                ' Only on major version 5 is the month calendar moved to (18, 17); newer versions
                ' keep its designer position.
                If os.Version.Major = 5 Then
                    MonthCalendar1.Location = New Point(18, 17)
                End If

                ' init_Database must run before any db.getTools call below, because the title, the
                ' terms check and the tab build all read from it.
                db.init_Database()
                DBToolStripMenuItem.Text = db.getTools.programName + " v" + db.getTools.version
                Me.Text = db.getTools.programName + " v" + db.getTools.version

                ' Until the terms are accepted the menu strip is taken off the form, so no menu
                ' action is reachable; acceptTOU puts it back and builds the tabs.
                If Not db.getAcceptTOU Then
                    'frame TERMS OF USE aufrufen
                    Me.Controls.Remove(MenuStrip1)
                    Frame_Nutzungsbedingungen.init(db, Me)
                    Frame_Nutzungsbedingungen.Show()
                Else
                    'start-frame
                    initStartframe()
                End If
            End If
        End If
        ' Brought to the front after the terms frame may have been shown.
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Accepts the terms: restores the menu strip removed in Start_Load, stores the flag that
    ''' Start_Load checks, flushes the database and only then builds the tabs.
    ''' </summary>
    Sub acceptTOU()
        Me.Controls.Add(MenuStrip1)
        db.setAcceptTOU(True)
        db.flush()
        initStartframe()
    End Sub

    ''' <summary>
    ''' Lets code outside this form close the main window.
    ''' </summary>
    Sub closeProgram()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Width 778 includes the calendar area and 572 leaves it out; the calendar is only rebuilt
    ''' when it is enabled, otherwise its panel is left as it was.
    ''' </summary>
    Sub checkAndShowCalendar()
        If db.getTools.showCalendar = True Then
            Me.Width = 778
            initCalendar()
        Else
            Me.Width = 572
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every tab from scratch and can run more than once: on load, after accepting the
    ''' terms and after an import. The old tab pages are disposed and removed, and the arrays are
    ''' resized to the current series count. With no series the arrays become empty and no tab is
    ''' added.
    ''' </summary>
    Sub initStartframe()


        ' getNrOfRaceSeries is read again on each line, so all eight arrays end up the same size
        ' only if the count stays the same during this block; slots kept by Preserve are all
        ' overwritten in the loop below.
        ReDim Preserve tabPages(db.getNrOfRaceSeries - 1)
        ReDim Preserve bgimages(db.getNrOfRaceSeries - 1)
        ReDim Preserve saisonwertungButton(db.getNrOfRaceSeries - 1)
        ReDim Preserve champsButton(db.getNrOfRaceSeries - 1)
        ReDim Preserve raceResultButton(db.getNrOfRaceSeries - 1)
        ReDim Preserve streckenButton(db.getNrOfRaceSeries - 1)
        ReDim Preserve fahrerButton(db.getNrOfRaceSeries - 1)
        ReDim Preserve teamsButton(db.getNrOfRaceSeries - 1)

        ' The width and calendar are set before the tabs are rebuilt, so the background bounds
        ' below use the current TabControl size.
        checkAndShowCalendar()
        Me.Opacity = db.getTools.getOpacity
        ' When the focus is on a tab page, Mono moves it to the TabControl on Clear, which then reads
        ' a tab from its empty list; a button outside the tabs takes the focus first.
        If Me.TabControl1.Contains(Me.ActiveControl) Then Me.Button1.Focus()
        ' A snapshot list is iterated because disposing a control takes it out of its parent's
        ' Controls collection, which would otherwise change while being enumerated; disposing a
        ' tab page also disposes its background and buttons.
        For Each c As Control In Me.TabControl1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Me.TabControl1.Controls.Clear()
        Dim i As Integer
        ' One tab per series, in database order; with three series the indices 0 to 2 become tabs
        ' 0 to 2.
        For i = 0 To db.getNrOfRaceSeries - 1
            tabPages(i) = New TabPage
            tabPages(i).Text = db.getRaceSerie(i).getName

            bgimages(i) = New PictureBox
            With bgimages(i)
                ' pfad is joined directly to "images\skins\", so it has to end with a path
                ' separator; for a skin named Classic the file is images\skins\Classic\titel.jpg
                ' under pfad.
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\titel.jpg"
                ' Each image is read into memory and copied through New Bitmap, so the skin file
                ' is closed again and the shown image does not depend on the file staying open.
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream(imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Dispose()
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the PictureBox control. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    ' The default background is opened without an existence check; if
                    ' defaultBG.jpg is missing, FileStream throws and the tabs from this series on
                    ' are not built.
                    imagePath = db.getTools.pfad + "images\system\defaultBG.jpg"
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream(imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the PictureBox control. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                End If

                ' The background covers the whole TabControl, and the buttons become its children,
                ' so the pos.ini coordinates count from the image's top-left corner.
                .SetBounds(0, 0, TabControl1.Width, TabControl1.Height)

            End With

            ' pos.ini is read as 18 lines in this order: a first line that is skipped, then X and
            ' Y for Strecken, then for each of Ergebnisse, Saisonwertung, Fahrer, Teams and
            ' Champions one skipped line followed by X and Y. Lines after the 18th are ignored. A
            ' missing or non-numeric coordinate line makes Integer.Parse throw, and the tab build
            ' stops there. The reader reads a copy in memory, so the file is not left open then.
            Dim Zeile As String
            Dim fileReader As System.IO.StreamReader
            Dim posIniPath As String

            ' A skin without its own pos.ini falls back to the shared default positions; that
            ' fallback is not checked, so ReadAllBytes throws if it is missing too.
            posIniPath = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\pos.ini"
            If Not System.IO.File.Exists(posIniPath) Then
                posIniPath = db.getTools.pfad + "images\system\defaultpos.ini"
            End If

            fileReader = New System.IO.StreamReader(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(posIniPath)))
            Zeile = fileReader.ReadLine

            'diverse buttons aufrufen
            'strecken
            streckenButton(i) = New Button
            With streckenButton(i)
                ' Arguments are evaluated left to right, so the first ReadLine is X and the second
                ' Y; lines "40" and "200" put the 120 by 30 button at (40, 200).
                .SetBounds(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine), 120, 30)
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\Strecken.jpg"
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream _
                        (imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the button. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    ' Without a skin image the button shows plain text instead.
                    .Text = "Strecken"
                End If

                ' All six buttons of every tab share button_Click, which tells them apart only by
                ' object reference.
                AddHandler .Click, AddressOf button_Click
            End With

            'RacesResults
            Zeile = fileReader.ReadLine
            raceResultButton(i) = New Button
            With raceResultButton(i)
                .SetBounds(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine), 120, 30)
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\Ergebnisse.jpg"
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream _
                        (imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the button. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    .Text = "Ergebnisse"
                End If
                AddHandler .Click, AddressOf button_Click
            End With

            'Saisonwertung
            Zeile = fileReader.ReadLine
            saisonwertungButton(i) = New Button
            With saisonwertungButton(i)
                .SetBounds(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine), 120, 30)
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\Saisonwertung.jpg"
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream _
                        (imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the button. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    .Text = "Saisonwertung"
                End If
                AddHandler .Click, AddressOf button_Click
            End With

            'Fahrer
            Zeile = fileReader.ReadLine
            fahrerButton(i) = New Button
            With fahrerButton(i)
                .SetBounds(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine), 120, 30)
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\Fahrer.jpg"
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream _
                        (imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the button. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    .Text = "Alle Fahrer"
                End If
                AddHandler .Click, AddressOf button_Click
            End With

            ' Teams block: skipped line, then X and Y, as for the other buttons.
            Zeile = fileReader.ReadLine
            teamsButton(i) = New Button
            With teamsButton(i)
                .SetBounds(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine), 120, 30)
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\Teams.jpg"
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream _
                        (imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the button. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    .Text = "Alle Teams"
                End If
                AddHandler .Click, AddressOf button_Click
            End With

            'Champs
            Zeile = fileReader.ReadLine
            champsButton(i) = New Button
            With champsButton(i)
                .SetBounds(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine), 120, 30)
                Dim imagePath As String = db.getTools.pfad + "images\skins\" + db.getRaceSerie(i).getSkin + "\Champions.jpg"
                If System.IO.File.Exists(imagePath) Then
                    ' Attach a file stream to a file. 
                    Dim fsImage As New System.IO.FileStream _
                        (imagePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    ' Attach a reader to the file stream. 
                    Dim rdrImage As New System.IO.BinaryReader(fsImage)

                    ' Get the file length in bytes. 
                    Dim bytImageLength As Long = fsImage.Length

                    ' Allocate memory for a byte array and read the image 
                    ' into it. 
                    Dim bytImage(bytImageLength) As Byte
                    rdrImage.Read(bytImage, 0, bytImageLength)
                    fsImage.Close()
                    rdrImage.Close()

                    ' Attach the byte array into a memory stream. 
                    Dim memImage As New System.IO.MemoryStream
                    memImage.Write(bytImage, 0, bytImage.Length)
                    memImage.Position = 0

                    ' Attach the memory stream containing the image 
                    ' to the button. 
                    .Image = New Bitmap(Image.FromStream(memImage))
                Else
                    .Text = "Alle Meister"
                End If
                AddHandler .Click, AddressOf button_Click
            End With

            ' The reader only wraps an in-memory copy, so closing it here releases no file.
            fileReader.Close()

            'zusammenbauen
            TabControl1.Controls.Add(tabPages(i))
            tabPages(i).Controls.Add(bgimages(i))
            bgimages(i).Controls.Add(saisonwertungButton(i))
            bgimages(i).Controls.Add(champsButton(i))
            bgimages(i).Controls.Add(raceResultButton(i))
            bgimages(i).Controls.Add(fahrerButton(i))
            bgimages(i).Controls.Add(teamsButton(i))
            bgimages(i).Controls.Add(streckenButton(i))

        Next

    End Sub

    Private Sub button_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        ' The cast succeeds because this handler is only attached to the Buttons created in
        ' initStartframe.
        Dim buttonClicked As Button = DirectCast(sender, Button)
        ' Each button object is unique, so at most one comparison matches; close_InFrames runs
        ' just before the frame opens, and i tells the frame which series to show.
        For i As Integer = 0 To db.getNrOfRaceSeries - 1
            If (saisonwertungButton(i) Is buttonClicked) Then
                db.getTools.close_InFrames()
                Frame_SaisonPoints.init(db, i)
                Frame_SaisonPoints.Show()
            End If
            If (champsButton(i) Is buttonClicked) Then
                db.getTools.close_InFrames()
                Frame_Champions.init(db, i)
                Frame_Champions.Show()
            End If
            If (raceResultButton(i) Is buttonClicked) Then
                db.getTools.close_InFrames()
                Frame_Results.init(db, i)
                Frame_Results.Show()
            End If
            If (fahrerButton(i) Is buttonClicked) Then
                db.getTools.close_InFrames()
                Frame_AllDrivers.init(db, i)
                Frame_AllDrivers.Show()
            End If
            If (teamsButton(i) Is buttonClicked) Then
                db.getTools.close_InFrames()
                Frame_AllTeams.init(db, i)
                Frame_AllTeams.Show()
            End If
            If (streckenButton(i) Is buttonClicked) Then
                db.getTools.close_InFrames()
                Frame_Strecken.init(db, i)
                Frame_Strecken.Show()
            End If
        Next
    End Sub

    Private Sub BeendenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem1.Click
        Me.Close()
    End Sub


    Private Sub NeueRennserieToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeueRennserieToolStripMenuItem1.Click
        ' At most 50 series; the new series gets the current count as its id, the next free index,
        ' so with 3 series it becomes 3.
        If 50 > db.getNrOfRaceSeries Then
            'id vergeben
            db.getTools.closeAllFrames()
            Dim id As Integer
            id = db.getNrOfRaceSeries
            Frame_Edit_RS.init(True, id, db, Me)
            Frame_Edit_RS.Show()
        Else
            MsgBox("Es können keine weiteren Rennserien erstellt werden, da bereits 50 Rennserien existieren")
        End If
    End Sub

    ''' <summary>
    ''' Edits the series of the selected tab; with no tabs SelectedIndex is -1 and is passed on
    ''' unchanged, as in the other menu handlers that use it.
    ''' </summary>
    Private Sub RennserieBearbeitenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RennserieBearbeitenToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_Edit_RS.init(False, Me.TabControl1.SelectedIndex, db, Me)
        Frame_Edit_RS.Show()
    End Sub

    Private Sub RennserieExportierenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RennserieExportierenToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_Edit_Export.init(db, Me.TabControl1.SelectedIndex)
        Frame_Edit_Export.Show()
    End Sub

    ''' <summary>
    ''' The same 50-series limit applies; the import only runs when the dialog returns OK.
    ''' </summary>
    Private Sub RennserieImportierenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RennserieImportierenToolStripMenuItem1.Click
        If 50 > db.getNrOfRaceSeries Then
            db.getTools.closeAllFrames()
            Dim oFileDialog As New OpenFileDialog
            oFileDialog.AddExtension = True
            ' With AddExtension set, a name typed without an extension gets ".xrdb" appended.
            oFileDialog.DefaultExt = "xrdb"
            Dim result As Windows.Forms.DialogResult
            result = oFileDialog.ShowDialog
            If result = System.Windows.Forms.DialogResult.OK Then
                Dim importPfad As String
                importPfad = oFileDialog.FileName
                ' Only on success is the database flushed and the tab set rebuilt so the new
                ' series shows up; a False result gives no message here.
                If db.importSerie(importPfad, True) Then
                    MsgBox("Daten wurden erfolgreich importiert")
                    db.flush()
                    initStartframe()
                End If
            End If
        Else
            MsgBox("Es können keine weiteren Rennserien importiert werden, da bereits 50 Rennserien existieren")
        End If
    End Sub

    ''' <summary>
    ''' The edit menus below first call closeAllFrames and then pass the selected tab index as the
    ''' series.
    ''' </summary>
    Private Sub FahrerlisteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FahrerlisteToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditAllDrivers.init(db, Me.TabControl1.SelectedIndex)
        Frame_EditAllDrivers.Show()
    End Sub

    Private Sub TeamlisteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeamlisteToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditAllTeams.init(db, Me.TabControl1.SelectedIndex)
        Frame_EditAllTeams.Show()
    End Sub

    Private Sub StreckenlisteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StreckenlisteToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditAllTracks.init(db, Me.TabControl1.SelectedIndex)
        Frame_EditAllTracks.Show()
    End Sub

    Private Sub LänderlisteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LänderlisteToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditLaenderliste.init(db)
        Frame_EditLaenderliste.Show()
    End Sub

    Private Sub BearbeitenToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BearbeitenToolStripMenuItem2.Click
        db.getTools.closeAllFrames()
        Frame_EditSaison.init(db, Me.TabControl1.SelectedIndex, Me)
        Frame_EditSaison.Show()
    End Sub

    Private Sub NeuToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditNewSaison.init(db, Me.TabControl1.SelectedIndex, Me)
        Frame_EditNewSaison.Show()
    End Sub


    Private Sub PunktekorrekturToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PunktekorrekturToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditKorrektPoints.init(db, Me.TabControl1.SelectedIndex)
        Frame_EditKorrektPoints.Show()
    End Sub

    Private Sub PunktabzugToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PunktabzugToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditRemovePoints.init(db, Me.TabControl1.SelectedIndex)
        Frame_EditRemovePoints.Show()
    End Sub

    Private Sub RennergebnisEingebenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RennergebnisEingebenToolStripMenuItem.Click
        db.getTools.closeAllFrames()
        Frame_EditAllRaces.init(db, Me.TabControl1.SelectedIndex)
        Frame_EditAllRaces.Show()
    End Sub

    Private Sub OptionenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionenToolStripMenuItem1.Click
        db.getTools.closeAllFrames()
        Frame_EditOptions.init(db, Me)
        Frame_EditOptions.Show()
    End Sub

    ''' <summary>
    ''' Applies the stored opacity again without rebuilding any tabs.
    ''' </summary>
    Sub updateOpacity()
        Me.Opacity = db.getTools.getOpacity
    End Sub

    ''' <summary>
    ''' The skin menus, the detail buttons and the terms item call close_InFrames instead of
    ''' closeAllFrames.
    ''' </summary>
    Private Sub SkinsBearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkinsBearbeitenToolStripMenuItem.Click
        db.getTools.close_InFrames()
        Frame_EditSkins.init(db, Me)
        Frame_EditSkins.Show()
    End Sub

    Private Sub SkinsZuRennserienZuordnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkinsZuRennserienZuordnenToolStripMenuItem.Click
        db.getTools.close_InFrames()
        Frame_EditSkinsToRS.init(db, Me)
        Frame_EditSkinsToRS.Show()
    End Sub

    ''' <summary>
    ''' Opens the terms frame again from the menu; acceptance was already handled in Start_Load.
    ''' </summary>
    Private Sub NutzungsbedingungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NutzungsbedingungenToolStripMenuItem.Click
        db.getTools.close_InFrames()
        Frame_Nutzungsbedingungen.init(db, Me)
        Frame_Nutzungsbedingungen.Show()
    End Sub

    ''' <summary>
    ''' The about item opens its frame without closing any other frame first.
    ''' </summary>
    Private Sub DBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DBToolStripMenuItem.Click
        Frame_About.init(db)
        Frame_About.Show()
    End Sub

    ''' <summary>
    ''' Only the last season of each series is scanned: every race date is bolded in the month
    ''' calendar, and races dated today or later go into the upcoming list.
    ''' </summary>
    Private Sub initCalendar()
        Dim dtToday As Date = Date.Today

        ' Resets the list to zero entries with one spare slot before filling it again.
        allCalendarEntrysSize = 0
        ReDim allCalendarEntrys(allCalendarEntrysSize)

        For i As Integer = 0 To db.getNrOfRaceSeries - 1
            If db.getRaceSerie(i).getNrOfSaisons > 0 Then
                Dim lastSaison As Integer = db.getRaceSerie(i).getNrOfSaisons - 1

                If db.getRaceSerie(i).getSaison(lastSaison).getNrOfRaces > 0 Then
                    For j As Integer = 0 To db.getRaceSerie(i).getSaison(lastSaison).getNrOfRaces - 1
                        Dim actRace As Track = db.getRaceSerie(i).getSaison(lastSaison).getRace(j)

                        Try
                            Dim raceDateTime As Date
                            ' The TryParse result is ignored; an unparsable date leaves
                            ' raceDateTime at Date.MinValue, which is bolded but, being earlier
                            ' than today, is not listed.
                            Date.TryParse(actRace.getDate, raceDateTime)
                            'Set Bold Dates
                            Me.MonthCalendar1.AddBoldedDate(raceDateTime)

                            'Set List with next races
                            If raceDateTime.CompareTo(dtToday) >= 0 Then
                                ' The array grows by one slot per entry; after n entries it holds
                                ' exactly n slots.
                                ReDim Preserve allCalendarEntrys(allCalendarEntrysSize)
                                allCalendarEntrys(allCalendarEntrysSize) = New CalendarEntry
                                allCalendarEntrys(allCalendarEntrysSize).raceID = actRace.getID
                                allCalendarEntrys(allCalendarEntrysSize).country = actRace.getCountry
                                allCalendarEntrys(allCalendarEntrysSize).addDatum(actRace.getDate)
                                allCalendarEntrys(allCalendarEntrysSize).raceSerie = i
                                allCalendarEntrysSize = allCalendarEntrysSize + 1
                            End If
                        Catch exc As Exception

                        End Try

                    Next
                End If
            End If
        Next

        ' Sets the highlighted today date and redraws so the newly bolded dates appear.
        Me.MonthCalendar1.TodayDate = Date.Today
        Me.MonthCalendar1.Refresh()

        'allCalendarEntrys sortieren
        If allCalendarEntrysSize > 1 Then
            Dim [continue] As Boolean = False
            While [continue] = False
                [continue] = True
                Dim j As Integer
                For j = 0 To allCalendarEntrysSize - 2
                    If allCalendarEntrys(j).Year > allCalendarEntrys(j + 1).Year Then
                        Dim temp As CalendarEntry = allCalendarEntrys(j)
                        allCalendarEntrys(j) = allCalendarEntrys(j + 1)
                        allCalendarEntrys(j + 1) = temp
                        [continue] = False
                    End If
                    If (allCalendarEntrys(j).Year = allCalendarEntrys(j + 1).Year) Then
                        If allCalendarEntrys(j).Month > allCalendarEntrys(j + 1).Month Then
                            Dim temp As CalendarEntry = allCalendarEntrys(j)
                            allCalendarEntrys(j) = allCalendarEntrys(j + 1)
                            allCalendarEntrys(j + 1) = temp
                            [continue] = False
                        End If

                        If (allCalendarEntrys(j).Month = allCalendarEntrys(j + 1).Month) Then
                            If allCalendarEntrys(j).Day > allCalendarEntrys(j + 1).Day Then
                                Dim temp As CalendarEntry = allCalendarEntrys(j)
                                allCalendarEntrys(j) = allCalendarEntrys(j + 1)
                                allCalendarEntrys(j + 1) = temp
                                [continue] = False
                            End If
                        End If
                    End If
                Next
            End While
        End If

        ' The panel is drawn only after sorting, so row order follows date order.
        showCalendar()
    End Sub

    ''' <summary>
    ''' Builds one block of four controls per calendar entry in Panel1, or the "no races" message
    ''' when the list is empty.
    ''' </summary>
    Private Sub showCalendar()
        'richtige anzahl instanziieren:
        ReDim Preserve raceFlag(allCalendarEntrysSize - 1)
        ReDim Preserve raceDate(allCalendarEntrysSize - 1)
        ReDim Preserve raceSerie(allCalendarEntrysSize - 1)
        ReDim Preserve racePlace(allCalendarEntrysSize - 1)

        ' The same snapshot-and-dispose approach as for the tabs, so repeated calls do not pile up
        ' labels.
        For Each c As Control In Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Panel1.Controls.Clear()

        If allCalendarEntrysSize > 0 Then
            For i As Integer = 0 To allCalendarEntrysSize - 1
                'DATUM
                raceDate(i) = New Label
                With raceDate(i)
                    ' Each entry uses a 43-pixel row: date and series on the first line and the
                    ' flag and place 15 pixels lower, so entry 2 sits at y 86 and 101.
                    .SetBounds(0, 43 * i, 65, 13)
                    .Text = allCalendarEntrys(i).getDatum
                End With
                Panel1.Controls.Add(raceDate(i))
                'RENNSERIE
                raceSerie(i) = New Label
                With raceSerie(i)
                    .SetBounds(65, 43 * i, 104, 13)
                    .Text = db.getRaceSerie(allCalendarEntrys(i).raceSerie).getName
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                End With
                Panel1.Controls.Add(raceSerie(i))
                'bundesland_flag
                raceFlag(i) = New PictureBox
                With raceFlag(i)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .SetBounds(3, 43 * i + 15, 20, 13)
                    ' The flag file is named after the country text; if that file is missing,
                    ' default.jpg is used, and if neither exists the picture box stays empty.
                    Dim imagePath As String = db.getTools.pfad + "images\" + allCalendarEntrys(i).country + ".jpg"
                    If System.IO.File.Exists(imagePath) Then
                        .ImageLocation = imagePath
                        .Load()
                    Else
                        imagePath = db.getTools.pfad + "images\default.jpg"
                        If System.IO.File.Exists(imagePath) Then
                            .ImageLocation = imagePath
                            .Load()
                        End If
                    End If
                End With
                Panel1.Controls.Add(raceFlag(i))
                'bundesland_text
                racePlace(i) = New Label
                With racePlace(i)
                    .SetBounds(25, 43 * i + 15, 144, 13)
                    Dim country As String = allCalendarEntrys(i).country
                    ' raceID holds the race's getID, and the track is looked up by that id in the
                    ' series, not in the season.
                    Dim streckenname As String = db.getRaceSerie(allCalendarEntrys(i).raceSerie).getTrack(allCalendarEntrys(i).raceID).getName

                    .Text = streckenname & " (" & country & ")"
                    .ForeColor = System.Drawing.Color.Green
                    ' Only the place label is clickable; it opens the track details for this
                    ' entry.
                    AddHandler .Click, AddressOf label_Click
                End With
                Panel1.Controls.Add(racePlace(i))
            Next
        Else
            ' Two centred lines together form the message "Keine weiteren Rennen geplant".
            noRaces = New Label
            With noRaces
                .SetBounds(0, 50, 190, 13)
                .Text = "Keine weiteren"
                .TextAlign = ContentAlignment.TopCenter
            End With
            Panel1.Controls.Add(noRaces)
            noRaces2 = New Label
            With noRaces2
                .SetBounds(0, 65, 190, 13)
                .Text = "Rennen geplant"
                .TextAlign = ContentAlignment.TopCenter
            End With
            Panel1.Controls.Add(noRaces2)
        End If

    End Sub

    ''' <summary>
    ''' Finds the clicked label by reference among the current entries and opens the track details
    ''' with that entry's race id and series index.
    ''' </summary>
    Private Sub label_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim labelClicked As Label = DirectCast(sender, Label)
        For i As Integer = 0 To allCalendarEntrysSize - 1
            If (racePlace(i) Is labelClicked) Then
                'Streckenerläuterung
                Frame_Streckendetails.init(db, allCalendarEntrys(i).raceID, allCalendarEntrys(i).raceSerie)
                Frame_Streckendetails.Show()
            End If
        Next
    End Sub


    ''' <summary>
    ''' The update menu item and Button2 open the same update frame.
    ''' </summary>
    Private Sub OnlineNachUpdatesSuchenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineNachUpdatesSuchenToolStripMenuItem.Click
        db.getTools.closeAllFrames()
        Frame_Update.init(db, Me)
        Frame_Update.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        db.getTools.closeAllFrames()
        Frame_Update.init(db, Me)
        Frame_Update.Show()
    End Sub

    ''' <summary>
    ''' Button3 opens the same options frame as the options menu item.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        db.getTools.closeAllFrames()
        Frame_EditOptions.init(db, Me)
        Frame_EditOptions.Show()
    End Sub

    ''' <summary>
    ''' Opens the champions across all series, so no series index is passed; Button1 is also the
    ''' control that takes the focus before the tabs are cleared.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        db.getTools.close_InFrames()
        Frame_AllChampions.init(db)
        Frame_AllChampions.Show()
    End Sub
End Class
