' Keeps the program's in-memory lists of race series and nations and moves them to and from text
' files under the base folder given by tools.pfad. init_Database reads init.ini, which holds the
' nations, the series folders with their skins and the display settings, and loads each series
' from its folder's data.xrdb through loadDataSet and the per-section loaders. flush writes
' init.ini back in the same block order and then calls saveSerie for every series, which writes it
' through flushSerie. Both lists are arrays grown with ReDim Preserve and paired with a counter,
' and only indexes below that counter are live. deleteSerie, sortNations and removeNation call
' flush themselves; adding, importing, reordering and load_old_Database leave saving to the
' caller.
Imports System.IO

Public Class Database

    ''' <summary>
    ''' Nation names in insertion order; only the first nrOfNations entries are live. The array
    ''' starts with one empty slot, and addNation and removeNation resize it so its length equals
    ''' the count.
    ''' </summary>
    Private Nations(0) As String
    Private nrOfNations As Integer = 0

    ''' <summary>
    ''' Loaded series, indexed by the numbers used throughout this class and by callers. Slots at or
    ''' beyond nrOfRaceSeries may still hold a series, for example after deleteSerie or a failed
    ''' load, and are not live.
    ''' </summary>
    Private allRaceSeries(0) As RaceSerie
    Private nrOfRaceSeries As Integer = 0

    ''' <summary>
    ''' Owned by this instance and handed out through getTools; its pfad is the base folder put in
    ''' front of every file and folder path here.
    ''' </summary>
    Private tools As New Tools

    ''' <summary>
    ''' Field initializers run in declaration order, so tools already exists when getTools is called
    ''' here. load_old_Database later points this field at a series folder.
    ''' </summary>
    Private workingpath As String = getTools.pfad

    ''' <summary>
    ''' Loaded from, and written as, the final line of init.ini.
    ''' </summary>
    Private acceptTOU As Boolean

    ''' <summary>
    ''' Global sort mode; init_Database re-sorts any series whose own flag differs from it.
    ''' </summary>
    Private sortByPoints As Boolean = False

    Public Sub setAcceptTOU(ByVal isAccept As Boolean)
        acceptTOU = isAccept
    End Sub

    Public Function getAcceptTOU() As Boolean
        Return acceptTOU
    End Function

    Public Sub setSortByPoints(ByVal isSortByPoints As Boolean)
        sortByPoints = isSortByPoints
    End Sub

    Public Function getSortByPoints() As Boolean
        Return sortByPoints
    End Function

    ''' <summary>
    ''' Returns the name of each subfolder of images\skins\ under the base folder. GetDirectories
    ''' yields full paths, so each entry is cut down to its last segment; a folder ending in
    ''' images\skins\Blue becomes Blue. A missing skins folder makes GetDirectories throw.
    ''' </summary>
    Public Function getAllSkins() As String()
        Dim Folders() As String
        Dim location As String = getTools.pfad & "images\skins\"
        Folders = Directory.GetDirectories(location)

        For i = 0 To Folders.Length - 1
            Folders(i) = Path.GetFileName(Folders(i))
        Next

        Return Folders
    End Function

    ''' <summary>
    ''' newNr gives, for each new position k, the current index of the series to put there, so it
    ''' must be a permutation of 0 to nrOfRaceSeries - 1. With series A, B, C and newNr = {2, 0, 1}
    ''' the new order is C, A, B. Nothing is flushed here.
    ''' </summary>
    Public Sub switchRaceSeries(ByVal newNr() As Integer)
        Dim templist(nrOfRaceSeries) As RaceSerie

        ' Snapshot first, because the loop below overwrites allRaceSeries in place and would
        ' otherwise read entries that were already moved.
        For i = 0 To nrOfRaceSeries - 1
            templist(i) = allRaceSeries(i)
        Next

        ' For each old index i, finds every position k that asks for it; a value missing from
        ' newNr leaves that position unchanged, and a repeated value places the same series twice.
        For i = 0 To nrOfRaceSeries - 1
            For k = 0 To nrOfRaceSeries - 1
                If i = newNr(k) Then
                    allRaceSeries(k) = templist(i)
                End If
            Next
        Next


    End Sub

    ''' <summary>
    ''' Reads init.ini as a fixed sequence of blocks: nations, series, opacity, calendar, sort mode,
    ''' then the terms-of-use line. Each block header is read whether or not it matches, so the
    ''' blocks must appear in exactly the order flush writes them. Any series whose stored sort mode
    ''' differs from the global one is re-sorted, and everything is then flushed.
    ''' </summary>
    Public Sub init_Database()
        Dim reader As New StreamReader(getTools.pfad & "init.ini")
        Dim record As String = ""
        Dim success As Boolean = True
        Dim location As String
        Dim arrPfad() As String

        'Laden der Nationen
        record = reader.ReadLine
        ' Each line up to !Nations is one nation name; an empty block adds none.
        If (String.Compare(record, "#Nations") = 0) Then
            record = reader.ReadLine
            While (String.Compare(record, "!Nations") <> 0)
                addNation(record)
                record = reader.ReadLine
            End While
        End If


        record = reader.ReadLine
        ' Each series takes two lines, Name=folder and Skin=skin, as flush writes them; only the
        ' text after the first = is used.
        If (String.Compare(record, "#Series") = 0) Then
            record = reader.ReadLine
            While (String.Compare(record, "!Series") <> 0)
                arrPfad = record.Split("=")
                'Erst mal Daten der zu importierenden Rennserie Namen und Pfad auslesen
                location = getTools.pfad & arrPfad(1) & "\data.xrdb"
                'RaceSeries-Objekt für diese Rennserie anlegen
                ReDim Preserve allRaceSeries(nrOfRaceSeries)
                'importieren
                Try
                    ' The series is loaded into slot nrOfRaceSeries. When loadDataSet returns
                    ' False the counter is not advanced below, so the next series in the list
                    ' reuses and replaces that slot. Exceptions, such as a missing data.xrdb
                    ' raised by the StreamReader constructor, close init.ini and propagate.
                    success = loadDataSet(location, arrPfad(1), nrOfRaceSeries)
                Catch ex As Exception
                    reader.Close()
                    ' A bare Throw keeps the original exception and its stack trace.
                    Throw
                End Try

                'Skin einlesen
                record = reader.ReadLine
                ' The skin is applied even when the load failed; that slot is then reused by the
                ' next series.
                arrPfad = record.Split("=")
                allRaceSeries(nrOfRaceSeries).setSkin(arrPfad(1))

                If success = True Then
                    nrOfRaceSeries = nrOfRaceSeries + 1
                End If
                record = reader.ReadLine
            End While
        End If

        ' The opacity is parsed with the current culture, the same culture flush writes it with;
        ' unparsable text falls back to 1.
        record = reader.ReadLine
        If (String.Compare(record, "#Opacity") = 0) Then
            record = reader.ReadLine
            Dim opacity As Double
            Try
                opacity = Double.Parse(record)
            Catch e As Exception
                opacity = 1
            End Try
            Me.tools.setOpacity(opacity)

            ' Consumes the !Opacity closing line so the next read lands on #Calendar.
            record = reader.ReadLine
        End If

        record = reader.ReadLine
        If (String.Compare(record, "#Calendar") = 0) Then
            record = reader.ReadLine
            Dim showCal As Boolean
            Try
                ' Boolean.Parse accepts True or False in any case, as written by
                ' WriteLine(Boolean); anything else shows the calendar.
                showCal = Boolean.Parse(record)
            Catch e As Exception
                showCal = True
            End Try
            tools.showCalendar = showCal
            ' Consumes the !Calendar closing line.
            record = reader.ReadLine
        End If

        record = reader.ReadLine
        If (String.Compare(record, "#SortByPoints") = 0) Then
            record = reader.ReadLine
            Try
                ' Unparsable text leaves sort by points off.
                sortByPoints = Boolean.Parse(record)
            Catch e As Exception
                sortByPoints = False
            End Try
            ' Consumes the !SortByPoints closing line.
            record = reader.ReadLine
        End If

        ' Terms-of-use marker: a single space means not accepted; any other line, including an
        ' empty one or the end of the file (Nothing), counts as accepted.
        record = reader.ReadLine
        If (String.Compare(record, " ") = 0) Then
            acceptTOU = False
        Else
            acceptTOU = True
        End If

        reader.Close()

        ' Brings each series in line with the global sort mode. With the global flag True and a
        ' series saved with False, that series' drivers and teams are re-sorted, its flag is set
        ' to True, and the whole database is flushed once after the loop.
        Dim isChanged As Boolean = False
        For i = 0 To nrOfRaceSeries - 1
            If (Me.getRaceSerie(i).getSortByPoints <> sortByPoints) Then
                Me.getRaceSerie(i).sortDrivers(sortByPoints)
                Me.getRaceSerie(i).sortTeams(sortByPoints)
                Me.getRaceSerie(i).setSortByPoints(sortByPoints)
                isChanged = True
            End If
        Next
        If isChanged = True Then
            flush()
        End If

    End Sub

    Public Function getTools() As Tools
        Return tools
    End Function

    ''' <summary>
    ''' Removes series nr by shifting the later ones down one place, then rewrites init.ini and
    ''' every remaining series file; the removed series' folder stays on disk. With A, B, C and nr =
    ''' 1 the live list becomes A, C.
    ''' </summary>
    Public Sub deleteSerie(ByVal nr As Integer)
        If (nrOfRaceSeries > 1) Then
            For i = nr To nrOfRaceSeries - 2
                allRaceSeries(i) = allRaceSeries(i + 1)
            Next
            nrOfRaceSeries = nrOfRaceSeries - 1
            ' The upper bound equals the new count, so the array keeps one slot beyond the live
            ' ones.
            ReDim Preserve allRaceSeries(nrOfRaceSeries)
        Else
            ' With one or no series the count drops to 0, whatever nr is.
            nrOfRaceSeries = 0
            ReDim Preserve allRaceSeries(nrOfRaceSeries)
        End If
        flush()
    End Sub

    ''' <summary>
    ''' Imports a data.xrdb-style file whose first two lines are #Name and the series name. Returns
    ''' False when that header is missing or the name would put the series folder outside the base
    ''' folder. A series with the same name is replaced in place, after a Yes from the user when
    ''' showMsgBox is True; otherwise the file becomes a new series at the end. True means the given
    ''' file itself was loaded; nothing is flushed here.
    ''' </summary>
    Public Function importSerie(ByVal location As String, ByVal showMsgBox As Boolean) As Boolean
        Dim lines As String
        Dim serieName As String
        Dim success As Boolean = False
        ' This reader only takes the name and is closed once the name is checked, before
        ' loadDataSet opens the same file again with its own reader.
        Dim reader As New StreamReader(location)
        Dim nameExists As Boolean

        'Erst mal Namen auslesen
        lines = reader.ReadLine
        nameExists = False
        If (String.Compare(lines, "#Name") = 0) Then
            lines = reader.ReadLine
            serieName = lines
            'Der Name bestimmt den Ordner der Serie und muss im Datenordner bleiben
            If Not isInsideDataFolder(serieName) Then
                reader.Close()
                Return False
            End If
            reader.Close()
            'Testen ob Serie bereits existiert
            For i = 0 To nrOfRaceSeries - 1
                ' String.Compare is case-sensitive, so names that differ only in case are separate
                ' series. Every matching slot is handled, not only the first.
                If (String.Compare(allRaceSeries(i).getName, serieName) = 0) Then
                    nameExists = True
                    Dim confirm As Boolean = False
                    'Nachfragen ob überschrieben werden soll
                    If showMsgBox = True Then
                        If MsgBox("Diese Rennserie existiert bereits. Soll sie überschrieben werden?", _
                                  MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Überschreiben?") = MsgBoxResult.Yes Then
                            confirm = True
                        End If
                    Else
                        confirm = True
                    End If
                    If confirm = True Then
                        ' loadDataSet replaces the RaceSerie object, so the skin is kept here and
                        ' put back after the load.
                        Dim skin As String = allRaceSeries(i).getSkin
                        'Rennserie-Variable initialisieren
                        If (loadDataSet(location, serieName, i) = True) Then
                            addRaceSerieFolders(i)
                            success = True
                        Else
                            Dim defaultFile As String = tools.pfad & "\" & serieName & "\data.xrdb"
                            If (loadDataSet(defaultFile, serieName, i) = True) Then
                                addRaceSerieFolders(i)
                                success = False
                            Else
                                Dim backupFile As String = tools.pfad & "\" & serieName & "\databkup.xrdb"
                                If (loadDataSet(backupFile, serieName, i) = True) Then
                                    addRaceSerieFolders(i)
                                    success = False
                                End If
                            End If
                        End If
                        allRaceSeries(i).setSkin(skin)
                    End If
                End If
            Next

            ' A new series goes into the next free slot. The counter grows only on success, so a
            ' failed load leaves a partly filled slot past the live range, which the next addition
            ' replaces.
            If nameExists = False Then
                ReDim Preserve allRaceSeries(nrOfRaceSeries)
                If (loadDataSet(location, serieName, nrOfRaceSeries) = True) Then
                    addRaceSerieFolders(nrOfRaceSeries)
                    nrOfRaceSeries = nrOfRaceSeries + 1
                    success = True
                End If
            End If
        End If
        ' Closes the reader when the first line is not #Name; on the other paths it is already
        ' closed, and a second Close has no effect.
        reader.Close()

        Return success
    End Function

    ''' <summary>
    ''' Resolves the base folder and the folder that name would get to absolute paths and checks,
    ''' ignoring case, that the second starts with the first plus a separator. With base C:\data\
    ''' the name F1 resolves to C:\data\F1\ and passes, while ..\x resolves to C:\x\ and fails. Any
    ''' exception while resolving the paths gives False.
    ''' </summary>
    Friend Function isInsideDataFolder(ByVal name As String) As Boolean
        Try
            ' An empty base falls back to the current directory.
            Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(tools.pfad), ".", tools.pfad))
            ' The trailing separator stops a sibling folder such as C:\data2\ from matching the
            ' prefix C:\data.
            If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                baseFull = baseFull & Path.DirectorySeparatorChar
            End If
            Dim target As String = Path.GetFullPath(tools.pfad & name & Path.DirectorySeparatorChar)
            Return target.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends an empty series named na and creates its folder with the images, images\fahrer,
    ''' images\strecken and images\teams subfolders under the base folder; DirectoryInfo.Create
    ''' leaves existing folders as they are. Nothing is flushed, so the series reaches init.ini only
    ''' at the next flush.
    ''' </summary>
    Public Sub addRaceSerie(ByVal na As String)
        ReDim Preserve allRaceSeries(nrOfRaceSeries)
        allRaceSeries(nrOfRaceSeries) = New RaceSerie
        allRaceSeries(nrOfRaceSeries).setName(na)
        nrOfRaceSeries = nrOfRaceSeries + 1

        Dim newdir As New DirectoryInfo(tools.pfad & na & "")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & na & "\" & "images")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & na & "\" & "images" & "\fahrer")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & na & "\" & "images" & "\strecken")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & na & "\" & "images" & "\teams")
        newdir.Create()
    End Sub

    ''' <summary>
    ''' Linear search with the culture-sensitive String.CompareTo; returns the last matching index,
    ''' or -1 when no live series matches.
    ''' </summary>
    Public Function getRaceSerieNrByName(ByVal name As String) As Integer
        Dim nr As Integer = -1
        For i = 0 To nrOfRaceSeries - 1
            If allRaceSeries(i).getName.CompareTo(name) = 0 Then
                nr = i
            End If
        Next
        Return nr
    End Function

    ''' <summary>
    ''' Creates the same folder tree as addRaceSerie for the existing series nr, using its current
    ''' name; importSerie calls it after each successful load.
    ''' </summary>
    Public Sub addRaceSerieFolders(ByVal nr As Integer)
        Dim newdir As New DirectoryInfo(tools.pfad & getRaceSerie(nr).getName & "")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & getRaceSerie(nr).getName & "\" & "images")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & getRaceSerie(nr).getName & "\" & "images\fahrer")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & getRaceSerie(nr).getName & "\" & "images\strecken")
        newdir.Create()
        newdir = New DirectoryInfo(tools.pfad & getRaceSerie(nr).getName & "\" & "images\teams")
        newdir.Create()
    End Sub

    ''' <summary>
    ''' Replaces slot nr with a new RaceSerie named SeriesName before reading, so after a failed
    ''' load the slot holds whatever was read up to the error. Sections may come in any order and
    ''' unknown lines such as the #Name block are skipped. Each loader consumes its section through
    ''' its closing "!" line. Reading stops at "!Dataset"; a file that ends before it fails to load.
    ''' </summary>
    Private Function loadDataSet(ByVal location As String, ByVal SeriesName As String, ByVal nr As Integer) As Boolean
        Dim success As Boolean = True
        Dim FileReader As StreamReader
        Dim FileContent As String
        allRaceSeries(nr) = New RaceSerie
        allRaceSeries(nr).setName(SeriesName)

        ' Opened outside the Try, so a missing or unreadable file raises to the caller instead of
        ' returning False, and the slot keeps the empty series created above.
        FileReader = New StreamReader(location)

        FileContent = ""

        Try
            FileContent = FileReader.ReadLine
            While (String.Compare(FileContent, "!Dataset") <> 0)
                ' End of file without "!Dataset"
                If FileContent Is Nothing Then Throw New EndOfStreamException()

                ' Each header is tested in turn against the same line. After a loader returns,
                ' FileContent still holds the header, so at most one branch runs, and the read at
                ' the end of the loop fetches the line after that section.
                If (String.Compare(FileContent, "#LastUpdate") = 0) Then
                    loadLastUpdate(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#SortByPoints") = 0) Then
                    loadSortByPoints(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#Teams") = 0) Then
                    loadDataTeams(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#Drivers") = 0) Then
                    loadDataDrivers(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#Tracks") = 0) Then
                    loadDataTracks(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#Champions") = 0) Then
                    loadDataChamps(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#Points") = 0) Then
                    loadDataPoints(FileReader, nr)
                End If

                If (String.Compare(FileContent, "#Saisons") = 0) Then
                    loadDataSaison(FileReader, nr)
                End If

                FileContent = FileReader.ReadLine
            End While
        Catch ex As Exception
            success = False
            MessageBox.Show("Fehler beim Laden der Rennserie: " & SeriesName)
        End Try

        FileReader.Close()


        Return success
    End Function

    ''' <summary>
    ''' Reads seasons until !Saisons. Each season is its year, an &amp;Drivers block of
    ''' DriverID/TeamID/Points triples, an &amp;Teams block of TeamID/Points pairs, the
    ''' races-per-weekend count, then one &amp;Track block per race up to the line /year, as
    ''' flushSerie writes them. Marker lines are skipped by position rather than checked, so every
    ''' line must appear in exactly that order.
    ''' </summary>
    Private Sub loadDataSaison(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim Year As Integer
        Dim record As String
        Dim splitter() As String = New String(1) {}
        Dim sid, tid, trackid, fastest, pole As Integer
        Dim points As Double
        Dim pole2, fastest2, pole3, fastest3 As Integer
        record = FileReader.ReadLine()
        While (String.Compare(record, "!Saisons") <> 0)
            ' The season is created before anything is attached, since every later call looks it
            ' up by year.
            Year = Integer.Parse(record)
            allRaceSeries(nr).createSaison(Year)
            ' Skips &Drivers; the next read gets the first DriverID line or !Drivers.
            record = FileReader.ReadLine()

            record = FileReader.ReadLine()
            While (String.Compare(record, "!Drivers") <> 0)
                ReDim splitter(1)
                splitter = Split(record, "=")
                ' Only the text between the first and second = is used; the key name is not
                ' checked.
                sid = Integer.Parse(splitter(1))

                record = FileReader.ReadLine
                splitter = Split(record, "=")
                tid = Integer.Parse(splitter(1))

                record = FileReader.ReadLine
                splitter = Split(record, "=")
                points = Double.Parse(splitter(1))
                allRaceSeries(nr).getSaisonByYear(Year).addActiveDriver(sid, tid, points)
                record = FileReader.ReadLine()
            End While

            'Teams
            record = FileReader.ReadLine()
            record = FileReader.ReadLine()
            While (String.Compare(record, "!Teams") <> 0)
                ReDim splitter(1)
                splitter = Split(record, "=")
                tid = Integer.Parse(splitter(1))

                record = FileReader.ReadLine
                splitter = Split(record, "=")
                points = Double.Parse(splitter(1))
                allRaceSeries(nr).getSaisonByYear(Year).addActiveTeam(tid, points)
                record = FileReader.ReadLine()
            End While

            'Nr of Races per Weekend
            record = FileReader.ReadLine() 'NrOfReces
            record = FileReader.ReadLine()
            allRaceSeries(nr).getSaisonByYear(Year).setRacesPerWeekend(Integer.Parse(record))


            'Ergebnisse
            record = FileReader.ReadLine()
            record = FileReader.ReadLine()
            Dim rennnr As Integer = 0
            ' Ends at / followed by the year read above, so for 1998 the loop stops at /1998.
            ' record holds &Track on entry, so the first read inside gets the ID line.
            While (String.Compare(record, "/" & Year) <> 0)
                Dim date1, country As String
                Dim Result1() As Integer
                Dim index As Integer
                ReDim splitter(1)
                record = FileReader.ReadLine()
                splitter = Split(record, "=")
                trackid = Integer.Parse(splitter(1))

                record = FileReader.ReadLine()
                splitter = Split(record, "=")
                country = splitter(1)

                record = FileReader.ReadLine()
                splitter = Split(record, "=")
                date1 = splitter(1)

                record = FileReader.ReadLine()
                splitter = Split(record, "=")
                pole = Integer.Parse(splitter(1))

                record = FileReader.ReadLine()
                splitter = Split(record, "=")
                fastest = Integer.Parse(splitter(1))

                ' Skips +Result1; the lines up to -Result1 are result entries in order.
                record = FileReader.ReadLine()
                record = FileReader.ReadLine()
                ' An empty result block still leaves a one-element array holding 0.
                ReDim Result1(0)
                index = 0
                While (String.Compare(record, "-Result1") <> 0)
                    ReDim Preserve Result1(index)
                    Result1(index) = Integer.Parse(record)
                    index = index + 1
                    record = FileReader.ReadLine
                End While
                ' rennnr is the zero-based position of this race in the season's file order, and
                ' the result is stored against that number right after the race is added.
                allRaceSeries(nr).getSaisonByYear(Year).addRace(date1, country, trackid)
                allRaceSeries(nr).getSaisonByYear(Year).addRaceResult(rennnr, Result1, pole, fastest)

                ' With one race per weekend this reads !Track; otherwise it reads the Pole2 line.
                record = FileReader.ReadLine

                If allRaceSeries(nr).getSaisonByYear(Year).getRacesPerWeekend > 1 Then
                    splitter = Split(record, "=")
                    pole2 = Integer.Parse(splitter(1))

                    record = FileReader.ReadLine
                    splitter = Split(record, "=")
                    fastest2 = Integer.Parse(splitter(1))

                    record = FileReader.ReadLine
                    record = FileReader.ReadLine
                    Dim Result2(0) As Integer
                    Dim i As Integer = 0
                    While (String.Compare(record, "-Result2") <> 0)
                        ReDim Preserve Result2(i)
                        Result2(i) = Integer.Parse(record)
                        i = i + 1
                        record = FileReader.ReadLine
                    End While
                    allRaceSeries(nr).getSaisonByYear(Year).addRaceResult2(rennnr, Result2, pole2, fastest2)
                    record = FileReader.ReadLine
                End If

                ' Three races per weekend add a third block; counts above 3 read no further
                ' blocks.
                If allRaceSeries(nr).getSaisonByYear(Year).getRacesPerWeekend > 2 Then
                    splitter = Split(record, "=")
                    pole3 = Integer.Parse(splitter(1))

                    record = FileReader.ReadLine
                    splitter = Split(record, "=")
                    fastest3 = Integer.Parse(splitter(1))

                    record = FileReader.ReadLine
                    record = FileReader.ReadLine
                    Dim Result3(0) As Integer
                    Dim i As Integer = 0
                    While (String.Compare(record, "-Result3") <> 0)
                        ReDim Preserve Result3(i)
                        Result3(i) = Integer.Parse(record)
                        i = i + 1
                        record = FileReader.ReadLine
                    End While
                    allRaceSeries(nr).getSaisonByYear(Year).addRaceResult3(rennnr, Result3, pole3, fastest3)
                    record = FileReader.ReadLine
                End If

                ' Reads the line after !Track: another &Track or the closing /year.
                record = FileReader.ReadLine

                rennnr = rennnr + 1
            End While

            ' Reads the line after /year: the next season's year or !Saisons.
            record = FileReader.ReadLine 'Ende Saison
        End While

    End Sub

    ''' <summary>
    ''' Stores the single value line unchanged and reads past !LastUpdate.
    ''' </summary>
    Private Sub loadLastUpdate(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim record As String = FileReader.ReadLine
        allRaceSeries(nr).setLastUpdated(record)
        record = FileReader.ReadLine
    End Sub

    ''' <summary>
    ''' Unlike the global setting, an unparsable value here means sort by points. The closing
    ''' !SortByPoints line is consumed.
    ''' </summary>
    Private Sub loadSortByPoints(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim record As String = FileReader.ReadLine
        Dim sortByPoints As Boolean = True
        Try
            sortByPoints = Boolean.Parse(record)
        Catch e As Exception
            sortByPoints = True
        End Try
        allRaceSeries(nr).setSortByPoints(sortByPoints)
        record = FileReader.ReadLine
    End Sub

    ''' <summary>
    ''' Reads ID, Name, Won and Points lines for each team until !Teams. A name containing = keeps
    ''' only the part before that =, so Name=A=B gives A.
    ''' </summary>
    Private Sub loadDataTeams(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim id, wins As Integer
        Dim points As Double
        Dim name As String = ""
        Dim record As String
        Dim splitter() As String = New String(1) {}
        record = FileReader.ReadLine()
        While (String.Compare(record, "!Teams") <> 0)

            splitter = Split(record, "=")
            id = Integer.Parse(splitter(1))

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            name = splitter(1)

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            wins = Integer.Parse(splitter(1))

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            points = Double.Parse(splitter(1))

            allRaceSeries(nr).addTeam(id, name, wins, points)

            record = FileReader.ReadLine
        End While
    End Sub

    ''' <summary>
    ''' Reads nine lines per driver: ID, PreName, Name, Birthday, Nation, Won, Poles, F_Rounds and
    ''' Points, until !Drivers.
    ''' </summary>
    Private Sub loadDataDrivers(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim id As Integer
        Dim record As String
        Dim splitter() As String = New String(1) {}


        record = FileReader.ReadLine()
        While (String.Compare(record, "!Drivers") <> 0)
            Dim vname As String = ""
            Dim nname As String = ""
            Dim ngeb As String = ""
            Dim nCountry As String = ""
            Dim nwins As Integer
            Dim nPoints As Double
            Dim npoles, nfastround As Integer

            splitter = Split(record, "=")
            id = Integer.Parse(splitter(1))

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            vname = splitter(1)

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            nname = splitter(1)

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            ngeb = splitter(1)

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            nCountry = splitter(1)

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            nwins = Integer.Parse(splitter(1))

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            npoles = Integer.Parse(splitter(1))

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            nfastround = Integer.Parse(splitter(1))

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            nPoints = Double.Parse(splitter(1))

            ' addDriver takes the fastest-round count before the pole count, the reverse of their
            ' order in the file.
            allRaceSeries(nr).addDriver(id, vname, nname, ngeb, nCountry, nwins, nfastround, npoles, nPoints)

            record = FileReader.ReadLine
        End While
    End Sub

    ''' <summary>
    ''' Bubble sort with the culture-sensitive String.Compare, repeating passes until one makes no
    ''' swap, then flushes. With Spain, Austria, Italy the first pass gives Austria, Italy, Spain
    ''' and the second confirms it. With zero or one nation the inner loop body never runs.
    ''' </summary>
    Public Sub sortNations()
        Dim i As Integer
        Dim tmp As String
        Dim sorted As Boolean = False

        While (sorted = False)
            sorted = True
            For i = 0 To nrOfNations - 2
                If (String.Compare(Nations(i), _
                        Nations(i + 1)) > 0) Then
                    'swapping
                    tmp = Nations(i)
                    Nations(i) = Nations(i + 1)
                    Nations(i + 1) = tmp
                    sorted = False
                End If
            Next
        End While
        flush()
    End Sub

    ''' <summary>
    ''' Shifts the nations after id down one place, shrinks the array to the new count and flushes.
    ''' Removing the only nation leaves an empty array, which addNation can grow again.
    ''' </summary>
    Public Sub removeNation(ByVal id As Integer)
        For i = id To nrOfNations - 2
            Nations(i) = Nations(i + 1)
        Next
        nrOfNations = nrOfNations - 1
        ReDim Preserve Nations(nrOfNations - 1)
        flush()
    End Sub

    ''' <summary>
    ''' Reads ID, Name and Length lines for each track until !Tracks; Length is parsed with the
    ''' current culture, as flushSerie wrote it.
    ''' </summary>
    Private Sub loadDataTracks(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim id As Integer
        Dim name As String = ""
        Dim record As String
        Dim splitter() As String = New String(1) {}
        Dim lenght As Double
        record = FileReader.ReadLine()
        While (String.Compare(record, "!Tracks") <> 0)

            splitter = Split(record, "=")
            id = Integer.Parse(splitter(1))

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            name = splitter(1)

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            lenght = Double.Parse(splitter(1))


            allRaceSeries(nr).addTrack(id, name, lenght)

            record = FileReader.ReadLine
        End While
    End Sub

    ''' <summary>
    ''' Reads Year, DriverID and TeamID lines for each champion until !Champions.
    ''' </summary>
    Private Sub loadDataChamps(ByVal FileReader As StreamReader, ByVal nr As Integer)
        Dim jahr, driverid, teamid As Integer
        Dim record As String
        Dim splitter() As String = New String(1) {}

        record = FileReader.ReadLine()
        While (String.Compare(record, "!Champions") <> 0)

            splitter = Split(record, "=")
            jahr = Integer.Parse(splitter(1))

            record = FileReader.ReadLine()
            splitter = Split(record, "=")
            driverid = Integer.Parse(splitter(1))

            record = FileReader.ReadLine
            splitter = Split(record, "=")
            teamid = Integer.Parse(splitter(1))

            allRaceSeries(nr).addChampion(jahr, driverid, teamid)

            record = FileReader.ReadLine
        End While
    End Sub

    ''' <summary>
    ''' Reads the points tables for up to three races per weekend. The first line is &amp;Race1 and
    ''' is skipped; each table is a list of values up to its ! line, followed by the pole and
    ''' fastest-lap bonuses. The third table is optional: without &amp;Race3 its array stays {0},
    ''' its bonuses stay 0, and the line read in its place is consumed here.
    ''' </summary>
    Private Sub loadDataPoints(ByVal FileReader As StreamReader, ByVal nr As Integer)

        Dim record As String = FileReader.ReadLine
        record = FileReader.ReadLine
        Dim points1(0) As Double
        Dim ptsP1, ptsF1, ptsP2, ptsF2, ptsP3, ptsF3 As Double
        Dim points2(0) As Double
        Dim points3(0) As Double
        Dim index As Integer
        Dim splitter() As String = New String(1) {}

        index = 0
        While (String.Compare(record, "!Race1") <> 0)
            ' Grows by one slot per value; an empty block leaves the {0} from the declaration.
            ReDim Preserve points1(index)
            points1(index) = Double.Parse(record)
            index = index + 1
            record = FileReader.ReadLine
        End While
        record = FileReader.ReadLine
        splitter = Split(record, "=")
        ptsP1 = Double.Parse(splitter(1))
        record = FileReader.ReadLine
        splitter = Split(record, "=")
        ptsF1 = Double.Parse(splitter(1))

        ' Skips &Race2; the next read gets the first value or !Race2.
        record = FileReader.ReadLine
        record = FileReader.ReadLine
        index = 0
        While (String.Compare(record, "!Race2") <> 0)
            ReDim Preserve points2(index)
            points2(index) = Double.Parse(record)
            index = index + 1
            record = FileReader.ReadLine
        End While
        record = FileReader.ReadLine
        splitter = Split(record, "=")
        ptsP2 = Double.Parse(splitter(1))
        record = FileReader.ReadLine
        splitter = Split(record, "=")
        ptsF2 = Double.Parse(splitter(1))

        record = FileReader.ReadLine
        index = 0
        If String.Compare(record, "&Race3") = 0 Then
            record = FileReader.ReadLine
            While (String.Compare(record, "!Race3") <> 0)
                ReDim Preserve points3(index)
                points3(index) = Double.Parse(record)
                index = index + 1
                record = FileReader.ReadLine
            End While
            record = FileReader.ReadLine
            splitter = Split(record, "=")
            ptsP3 = Double.Parse(splitter(1))
            record = FileReader.ReadLine
            splitter = Split(record, "=")
            ptsF3 = Double.Parse(splitter(1))
            ' Consumes the line after the third table's bonuses, which is !Points in files written
            ' by flushSerie.
            record = FileReader.ReadLine
        End If

        allRaceSeries(nr).setPoints(points1, ptsP1, ptsF1, points2, ptsP2, ptsF2, points3, ptsP3, ptsF3)
    End Sub

    ''' <summary>
    ''' Builds a new series from an older multi-file layout in the folder named seriesname under the
    ''' base folder: team and driver lists, per-season files for 1950 to 2009, nation and track
    ''' lists, champions, the race calendar and race results. An empty name still reads from the
    ''' base folder itself but names the series Formel 1. Nothing is wrapped in Try, so a missing
    ''' file or a bad number raises to the caller, and the counter is only advanced at the end.
    ''' </summary>
    Public Sub load_old_Database(ByVal seriesname As String)
        Dim FileReader As StreamReader
        Dim Anzahl As Integer = 0
        Dim saison As Integer
        'Variablen für die Teams
        Dim i As Integer, tid As Integer, tname As String, twin As Integer, tpoints As Double
        'Variablen für die Fahrer
        Dim fid As Integer, vname As String, nname As String, geb As String, country As String, won As Integer, polerounds As Integer, fastestrounds As Integer, points As Double
        Dim tempFahrerID, tempTeamID As Integer
        'Variablen für die Strecken
        Dim sname As String

        ReDim Preserve allRaceSeries(nrOfRaceSeries)
        allRaceSeries(nrOfRaceSeries) = New RaceSerie
        If String.Compare(seriesname, "") = 0 Then
            allRaceSeries(nrOfRaceSeries).setName("Formel 1")
        Else
            allRaceSeries(nrOfRaceSeries).setName(seriesname)
        End If

        ' Overwrites the shared workingpath field, which keeps pointing at this folder afterwards.
        workingpath = getTools.pfad & seriesname & "\"

        allRaceSeries(nrOfRaceSeries).setDefaultPoints()

        ' Each team takes four lines: name, wins, points and one line that is read and dropped.
        ' IDs are assigned 0, 1, 2 and so on in file order.
        FileReader = New StreamReader(workingpath & "Teams\index.wf1")
        'Zuerst alle Teams einlesen
        i = 0
        While FileReader.EndOfStream = False
            tname = FileReader.ReadLine()
            twin = Integer.Parse(FileReader.ReadLine())
            tpoints = Double.Parse(FileReader.ReadLine())
            allRaceSeries(nrOfRaceSeries).addTeam(i, tname, twin, tpoints)
            tname = FileReader.ReadLine
            i = i + 1
        End While
        FileReader.Close()

        'Jetzt die einzelnen Saisondaten der Teams einlesen
        'Die alten Daten von der Formel 1 einlesen
        For saison = 1950 To 2009
            If (File.Exists(workingpath & "Teams\Saison " & saison & ".wf1")) Then
                'Eine neue Saison anlegen, bevor die Details hinzugefügt werden
                allRaceSeries(nrOfRaceSeries).createSaison(saison)
                FileReader = New StreamReader(workingpath & "Teams\Saison " & saison & ".wf1")
                ' The first line counts lines, two per team (name, points). Division with / gives
                ' a Double that is rounded back to Integer, to even on .5, so 6 gives 3 teams and
                ' 7 gives 4.
                Anzahl = Integer.Parse(FileReader.ReadLine)
                Dim tempInt As Integer
                Dim tempDouble As Double
                Dim tempString As String
                Anzahl = Anzahl / 2
                For i = 0 To Anzahl - 1
                    tempString = FileReader.ReadLine()
                    tid = 0
                    ' Linear search by exact name; if none matches, tid ends equal to the team
                    ' count.
                    While (tid < allRaceSeries(nrOfRaceSeries).getNrOfTeams) AndAlso (String.Compare(tempString, allRaceSeries(nrOfRaceSeries).getTeamAt(tid).getName) <> 0)
                        tid += 1
                    End While
                    If tid < allRaceSeries(nrOfRaceSeries).getNrOfTeams Then
                        tempInt = tid
                        tempDouble = Double.Parse(FileReader.ReadLine())
                    Else
                        'Team wurde nicht gefunden also hinzufügen
                        tempInt = tid
                        tempDouble = Double.Parse(FileReader.ReadLine())
                        ' An unknown team is appended with id tid, the old team count, and zero
                        ' wins and points, so the season entry below refers to it.
                        allRaceSeries(nrOfRaceSeries).addTeam(tid, tempString, 0, 0)
                    End If


                    allRaceSeries(nrOfRaceSeries).getSaisonByYear(saison).addActiveTeam(tempInt, tempDouble)
                Next
                FileReader.Close()
            End If
        Next

        'Jetzt die Daten von den Fahrern einlesen
        FileReader = New StreamReader(workingpath & "Fahrer\index.wf1")
        'Zuerst alle Anmelden
        i = 0
        ' Each driver takes nine lines: first name, last name, birthday, country, wins, poles,
        ' fastest laps, points and one dropped line; IDs follow file order.
        While FileReader.EndOfStream = False
            vname = FileReader.ReadLine()
            nname = FileReader.ReadLine()
            geb = FileReader.ReadLine()
            country = FileReader.ReadLine()
            won = Integer.Parse(FileReader.ReadLine())
            polerounds = Integer.Parse(FileReader.ReadLine())
            fastestrounds = Integer.Parse(FileReader.ReadLine())
            points = Double.Parse(FileReader.ReadLine())
            allRaceSeries(nrOfRaceSeries).addDriver(i, vname, nname, geb, country, won, fastestrounds, polerounds, points)
            vname = FileReader.ReadLine
            i = i + 1
        End While
        FileReader.Close()

        'Jetzt die einzelnen Daten einlesen

        Dim tempD As Double
        'Die alten Daten von der Formel 1 einlesen Zeilen pro Fahrer: Name, Team, Wagen
        For saison = 1950 To 2009
            If (File.Exists(workingpath & "Fahrer\Saison " & saison & ".wf1")) Then
                FileReader = New StreamReader(workingpath & "Fahrer\Saison " & saison & ".wf1")
                Anzahl = Integer.Parse(FileReader.ReadLine)
                ' Three lines per entry: driver name, team name and points; the count is divided
                ' and rounded as for the team files.
                Anzahl = Anzahl / 3
                Dim tempName As String
                For i = 0 To Anzahl - 1
                    tempName = FileReader.ReadLine
                    fid = 0
                    'Wenn Fahrer gefunden wird dann Fahrerid speichern
                    While (fid < allRaceSeries(nrOfRaceSeries).getNrOfDrivers) AndAlso (String.Compare(tempName, allRaceSeries(nrOfRaceSeries).getDriver(fid).getName) <> 0)
                        fid += 1
                    End While
                    ' An unknown driver only triggers a message; fid then equals the driver count
                    ' and is still stored for the season.
                    If fid >= allRaceSeries(nrOfRaceSeries).getNrOfDrivers Then
                        MessageBox.Show("Den Fahrer " & tempName & " gibt es nicht!!")
                    End If
                    tempFahrerID = fid

                    'jetzt Team einlesen
                    tempName = FileReader.ReadLine
                    tid = 0
                    While (tid < allRaceSeries(nrOfRaceSeries).getNrOfTeams) AndAlso (String.Compare(tempName, allRaceSeries(nrOfRaceSeries).getTeamAt(tid).getName) <> 0)
                        tid += 1
                    End While
                    ' An unknown team is reported but, unlike in the team season files above, not
                    ' added; tid equals the team count and is stored anyway.
                    If tid >= allRaceSeries(nrOfRaceSeries).getNrOfTeams Then
                        MessageBox.Show("Das Team " & tempName & " gibt es net!!", _
                                        "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    tempTeamID = tid
                    tempD = Double.Parse(FileReader.ReadLine)
                    allRaceSeries(nrOfRaceSeries).getSaisonByYear(saison).addActiveDriver(tempFahrerID, tempTeamID, tempD)
                Next
                FileReader.Close()
            End If
        Next

        'jetzt die Strecken einlesen
        FileReader = New StreamReader(workingpath & "Strecken\llist.wf1")
        ' The count on the first line is not used by the loop; every following line up to the end
        ' is added to the global nation list, not to the series.
        Anzahl = Integer.Parse(FileReader.ReadLine)
        While FileReader.EndOfStream = False
            vname = FileReader.ReadLine()
            addNation(vname)
        End While
        FileReader.Close()

        FileReader = New StreamReader(workingpath & "Strecken\slist.wf1")
        ' Track names follow the count line; each becomes a track with its id in file order and
        ' length 0.
        Anzahl = Integer.Parse(FileReader.ReadLine)
        i = 0
        While FileReader.EndOfStream = False
            sname = FileReader.ReadLine()
            allRaceSeries(nrOfRaceSeries).addTrack(i, sname, 0)
            i = i + 1
        End While
        FileReader.Close()

        'jetzt die Weltmeister einlesen
        FileReader = New StreamReader(workingpath & "Saison\Weltmeister.wf1")
        ' Four lines per champion: year, driver name, team name and one unused line; names are
        ' turned into ids through getDriverID and getTeamID.
        While FileReader.EndOfStream = False
            fid = Integer.Parse(FileReader.ReadLine())
            vname = FileReader.ReadLine()
            nname = FileReader.ReadLine()
            geb = FileReader.ReadLine()
            tempFahrerID = allRaceSeries(nrOfRaceSeries).getDriverID(vname)
            tempTeamID = allRaceSeries(nrOfRaceSeries).getTeamID(nname)


            allRaceSeries(nrOfRaceSeries).addChampion(fid, tempFahrerID, tempTeamID)

        End While
        FileReader.Close()

        Dim countrycode As String
        Dim trackid As Integer
        Dim trackdate As String
        Dim racename As String
        Dim race As Integer
        Dim fastestID As Integer

        'Rennergebnisse einlesen
        For saison = 1950 To 2009
            If (File.Exists(workingpath & "Saison\Saison " & saison & ".wf1")) Then
                FileReader = New StreamReader(workingpath & "Saison\Saison " & saison & ".wf1")
                ' Three lines per race: a value stored as the race date, a name, and a code whose
                ' track id comes from getTrackID.
                Anzahl = Integer.Parse(FileReader.ReadLine)
                Anzahl = Anzahl / 3
                For i = 0 To Anzahl - 1
                    trackdate = FileReader.ReadLine
                    racename = FileReader.ReadLine
                    countrycode = FileReader.ReadLine
                    trackid = allRaceSeries(nrOfRaceSeries).getTrackID(countrycode)
                    allRaceSeries(nrOfRaceSeries).getSaisonByYear(saison).addRace(trackdate, racename, trackid)
                Next
                FileReader.Close()
            End If

        Next

        'Rennergebnisse einlesen
        For saison = 1950 To 2009
            If (File.Exists(workingpath & "Saison\Saison " & saison & ".wf1")) Then
                ' A second pass over the same seasons: for each race added above, the value stored
                ' as its date names a file under Strecken that holds that race's result.
                For race = 0 To allRaceSeries(nrOfRaceSeries).getSaisonByYear(saison).getNrOfRaces - 1
                    countrycode = allRaceSeries(nrOfRaceSeries).getSaisonByYear(saison).getRace(race).getDate
                    FileReader = New StreamReader(workingpath & "Strecken\" & countrycode & ".wf1")
                    racename = FileReader.ReadLine
                    racename = FileReader.ReadLine
                    'Hier gibt es noch zwei Versionen der Ergebnisse
                    'In der ersten Version wird zuerst das Ergebnis ausgeschrieben zum Beispiel: Michael Schumacher und dann kommen die Punkte
                    'In der zweiten Version stehen tabelleriert der Fahrer das Team die Punke mit einem "=" dazwischen
                    Dim fahrer(0) As Integer
                    i = 0
                    ' Only a second line of true leads to a result; any other value leaves the
                    ' race without one.
                    If (String.Compare(racename, "true") = 0) Then
                        racename = FileReader.ReadLine
                        Dim tempID As Integer
                        ' Driver names in finishing order up to #, each turned into an id. The
                        ' line after # goes in the third argument of addRaceResult, the slot
                        ' loadDataSaison fills with the pole; one line is skipped, and the next is
                        ' the fastest-lap driver.
                        While String.Compare(racename, "#") <> 0
                            ReDim Preserve fahrer(i)
                            fahrer(i) = allRaceSeries(nrOfRaceSeries).getDriverID(racename)
                            i = i + 1
                            racename = FileReader.ReadLine
                        End While
                        racename = FileReader.ReadLine
                        tempID = allRaceSeries(nrOfRaceSeries).getDriverID(racename)
                        racename = FileReader.ReadLine
                        racename = FileReader.ReadLine
                        fastestID = allRaceSeries(nrOfRaceSeries).getDriverID(racename)
                        allRaceSeries(nrOfRaceSeries).getSaisonByYear(saison).addRaceResult(race, fahrer, tempID, fastestID)
                    End If
                    FileReader.Close()
                Next
            End If
        Next

        ' Only now does the new series become live.
        nrOfRaceSeries = nrOfRaceSeries + 1
    End Sub

    Public Function getNrOfNations() As Integer
        Return nrOfNations
    End Function

    ''' <summary>
    ''' Indexes up to getNrOfNations - 1 are meaningful; only the array's own bounds are checked.
    ''' </summary>
    Public Function getNation(ByVal n As Integer) As String
        Return Nations(n)
    End Function

    ''' <summary>
    ''' Returns the backing array itself, so changes the caller makes show up here; before any
    ''' nation is added it still has one Nothing slot while the count is 0.
    ''' </summary>
    Public Function getNations() As String()
        Return Nations
    End Function

    ''' <summary>
    ''' Grows the array by exactly one slot each time; duplicate names are accepted.
    ''' </summary>
    Public Sub addNation(ByVal n As String)
        ReDim Preserve Nations(nrOfNations)
        Nations(nrOfNations) = n
        nrOfNations = nrOfNations + 1
    End Sub

    ''' <summary>
    ''' No check against nrOfRaceSeries, so an index beyond the live range can still return a
    ''' leftover series.
    ''' </summary>
    Public Function getRaceSerie(ByVal id As Integer) As RaceSerie
        Return allRaceSeries(id)
    End Function

    ''' <summary>
    ''' Declared without a return type, so the count comes back as Object.
    ''' </summary>
    Public Function getNrOfRaceSeries()
        Return nrOfRaceSeries
    End Function

    ''' <summary>
    ''' Rewrites init.ini in the block order init_Database reads, including the closing lines of the
    ''' opacity, calendar and sort blocks that it reads past, then saves every live series through
    ''' saveSerie. Booleans are written as True or False, which Boolean.Parse reads back.
    ''' </summary>
    Public Sub flush()
        Dim FileWriter As New StreamWriter(getTools.pfad & "init.ini")
        FileWriter.WriteLine("#Nations")
        For i = 0 To nrOfNations - 1
            FileWriter.WriteLine(Nations(i))
        Next
        FileWriter.WriteLine("!Nations")

        FileWriter.WriteLine("#Series")
        ' Two lines per series, matching the Name= and Skin= pair init_Database expects.
        For i = 0 To nrOfRaceSeries - 1
            FileWriter.WriteLine("Name=" & allRaceSeries(i).getName)
            FileWriter.WriteLine("Skin=" & allRaceSeries(i).getSkin)
        Next
        FileWriter.WriteLine("!Series")

        FileWriter.WriteLine("#Opacity")
        FileWriter.WriteLine(tools.getOpacity)
        FileWriter.WriteLine("!Opacity")

        FileWriter.WriteLine("#Calendar")
        FileWriter.WriteLine(tools.showCalendar)
        FileWriter.WriteLine("!Calendar")

        FileWriter.WriteLine("#SortByPoints")
        FileWriter.WriteLine(sortByPoints)
        FileWriter.WriteLine("!SortByPoints")

        ' The terms-of-use marker is the last line init_Database reads: one space while the terms
        ' are not accepted.
        If acceptTOU = False Then
            FileWriter.WriteLine(" ")
        Else
            FileWriter.WriteLine("")
        End If

        FileWriter.Close()

        ' Every flush also rewrites every series file and rotates its backup, however small the
        ' change.
        For i = 0 To nrOfRaceSeries - 1
            saveSerie(i)
        Next

    End Sub

    ''' <summary>
    ''' Writes series nr to data.xrdb in its own folder, creating the folder if needed. The previous
    ''' data.xrdb is first copied to databkup.xrdb, which importSerie falls back on; the old backup
    ''' is deleted first because File.Copy without the overwrite flag throws when the target exists.
    ''' </summary>
    Private Sub saveSerie(ByVal nr As Integer)
        Dim Pfad As String = getTools.pfad & allRaceSeries(nr).getName & "\"
        Dim newdir As New DirectoryInfo(Pfad)
        newdir.Create()
        If (File.Exists(Pfad & "data.xrdb")) Then
            If (File.Exists(Pfad & "databkup.xrdb")) Then
                File.Delete(Pfad & "databkup.xrdb")
            End If
            File.Copy(Pfad & "data.xrdb", Pfad & "databkup.xrdb")
        End If
        Pfad = Pfad & "data.xrdb"

        flushSerie(nr, Pfad)
    End Sub

    ''' <summary>
    ''' location is the full path of the file to write, not a directory; an existing file there is
    ''' overwritten.
    ''' </summary>
    Public Sub exportSerie(ByVal nr As Integer, ByVal location As String)
        ' Unlike saveSerie, this creates no folder and keeps no backup.
        flushSerie(nr, location)
    End Sub

    ''' <summary>
    ''' Writes the format loadDataSet reads: the #Name, #LastUpdate and #SortByPoints blocks, then
    ''' Teams, Drivers, Tracks, Champions, Points and Saisons, ending with !Dataset. The #Name block
    ''' is read only by importSerie and skipped by loadDataSet.
    ''' </summary>
    Private Sub flushSerie(ByVal nr As Integer, ByVal location As String)
        Dim FileWriter As New StreamWriter(location)
        FileWriter.WriteLine("#Name")
        FileWriter.WriteLine(allRaceSeries(nr).getName)
        FileWriter.WriteLine("!Name")

        FileWriter.WriteLine("#LastUpdate")
        FileWriter.WriteLine(allRaceSeries(nr).getLastUpdated)
        FileWriter.WriteLine("!LastUpdate")

        FileWriter.WriteLine("#SortByPoints")
        FileWriter.WriteLine(allRaceSeries(nr).getSortByPoints)
        FileWriter.WriteLine("!SortByPoints")

        'Teams
        FileWriter.WriteLine("#Teams")
        ' Four lines per team, in the order loadDataTeams reads them.
        For i = 0 To allRaceSeries(nr).getNrOfTeams() - 1
            FileWriter.WriteLine("ID=" & allRaceSeries(nr).getTeamAt(i).getID())
            FileWriter.WriteLine("Name=" & allRaceSeries(nr).getTeamAt(i).getName)
            FileWriter.WriteLine("Won=" & allRaceSeries(nr).getTeamAt(i).getWins)
            FileWriter.WriteLine("Points=" & allRaceSeries(nr).getTeamAt(i).getPoints)
        Next
        FileWriter.WriteLine("!Teams")
        'Fahrer
        FileWriter.WriteLine("#Drivers")
        ' Nine lines per driver, in the order loadDataDrivers reads them.
        For i = 0 To allRaceSeries(nr).getNrOfDrivers() - 1
            FileWriter.WriteLine("ID=" & allRaceSeries(nr).getDriverAt(i).getID())
            FileWriter.WriteLine("PreName=" & allRaceSeries(nr).getDriverAt(i).getPreName)
            FileWriter.WriteLine("Name=" & allRaceSeries(nr).getDriverAt(i).getPostName)
            FileWriter.WriteLine("Birthday=" & allRaceSeries(nr).getDriverAt(i).getBirthday)
            FileWriter.WriteLine("Nation=" & allRaceSeries(nr).getDriverAt(i).getNation)
            FileWriter.WriteLine("Won=" & allRaceSeries(nr).getDriverAt(i).getWins)
            FileWriter.WriteLine("Poles=" & allRaceSeries(nr).getDriverAt(i).getPoles)
            FileWriter.WriteLine("F_Rounds=" & allRaceSeries(nr).getDriverAt(i).getFRounds)
            FileWriter.WriteLine("Points=" & allRaceSeries(nr).getDriverAt(i).getPoints)
        Next
        FileWriter.WriteLine("!Drivers")
        'Strecken
        FileWriter.WriteLine("#Tracks")
        For i = 0 To allRaceSeries(nr).getNrOfTracks() - 1
            FileWriter.WriteLine("ID=" & allRaceSeries(nr).getTrackAt(i).getID())
            FileWriter.WriteLine("Name=" & allRaceSeries(nr).getTrackAt(i).getName)
            FileWriter.WriteLine("Length=" & allRaceSeries(nr).getTrackAt(i).getLength)
        Next
        FileWriter.WriteLine("!Tracks")
        'Champions
        FileWriter.WriteLine("#Champions")
        For i = 0 To allRaceSeries(nr).getNrOfChampions() - 1
            FileWriter.WriteLine("Year=" & allRaceSeries(nr).getChampion(i).getYear)
            FileWriter.WriteLine("DriverID=" & allRaceSeries(nr).getChampion(i).getDriverID())
            FileWriter.WriteLine("TeamID=" & allRaceSeries(nr).getChampion(i).getTeamID())
        Next
        FileWriter.WriteLine("!Champions")
        'Points
        FileWriter.WriteLine("#Points")
        ' When read back, &Race1 and &Race2 are only skipped, but &Race3 is tested; since it is
        ' always written here, the third table is always reloaded.
        FileWriter.WriteLine("&Race1")
        For i = 0 To allRaceSeries(nr).getPoints1().Length - 1
            FileWriter.WriteLine(allRaceSeries(nr).getPoints1()(i))
        Next
        FileWriter.WriteLine("!Race1")
        FileWriter.WriteLine("Pole1=" & allRaceSeries(nr).getPointsP1)
        FileWriter.WriteLine("Fastest1=" & allRaceSeries(nr).getPointsF1)

        FileWriter.WriteLine("&Race2")
        For i = 0 To allRaceSeries(nr).getPoints2().Length - 1
            FileWriter.WriteLine(allRaceSeries(nr).getPoints2()(i))
        Next
        FileWriter.WriteLine("!Race2")
        FileWriter.WriteLine("Pole2=" & allRaceSeries(nr).getPointsP2)
        FileWriter.WriteLine("Fastest2=" & allRaceSeries(nr).getPointsF2)

        FileWriter.WriteLine("&Race3")
        For i = 0 To allRaceSeries(nr).getPoints3().Length - 1
            FileWriter.WriteLine(allRaceSeries(nr).getPoints3()(i))
        Next
        FileWriter.WriteLine("!Race3")
        FileWriter.WriteLine("Pole3=" & allRaceSeries(nr).getPointsP3)
        FileWriter.WriteLine("Fastest3=" & allRaceSeries(nr).getPointsF3)

        FileWriter.WriteLine("!Points")
        'Saisons und Ergebnisse
        FileWriter.WriteLine("#Saisons")
        ' Each season ends with / and its year, the line loadDataSaison stops at.
        For i = 0 To allRaceSeries(nr).getNrOfSaisons - 1
            FileWriter.WriteLine(allRaceSeries(nr).getSaison(i).getYear())
            FileWriter.WriteLine("&Drivers")
            For k = 0 To allRaceSeries(nr).getSaison(i).getNrOfDrivers - 1
                FileWriter.WriteLine("DriverID=" & allRaceSeries(nr).getSaison(i).getActiveDrivers()(k).getDriverID)
                FileWriter.WriteLine("TeamID=" & allRaceSeries(nr).getSaison(i).getActiveDrivers()(k).getTeamID)
                FileWriter.WriteLine("Points=" & allRaceSeries(nr).getSaison(i).getActiveDrivers()(k).getPoints)
            Next
            FileWriter.WriteLine("!Drivers")
            FileWriter.WriteLine("&Teams")
            For k = 0 To allRaceSeries(nr).getSaison(i).getNrOfTeams - 1
                FileWriter.WriteLine("TeamID=" & allRaceSeries(nr).getSaison(i).getActiveTeams()(k).getTeamID)
                FileWriter.WriteLine("Points=" & allRaceSeries(nr).getSaison(i).getActiveTeams()(k).getPoints)
            Next
            FileWriter.WriteLine("!Teams")

            'Save the number of races per weekend
            FileWriter.WriteLine("&NrOfRacesPerWeekend")
            ' This count must match the blocks written for each race below, because loadDataSaison
            ' uses it to decide how many result blocks to read.
            FileWriter.WriteLine(allRaceSeries(nr).getSaison(i).getRacesPerWeekend())
            FileWriter.WriteLine("!NrOfRacesPerWeekend")

            'Strecken
            For k = 0 To allRaceSeries(nr).getSaison(i).getNrOfRaces - 1
                ' Each race is framed by &Track and !Track, and loadDataSaison reads the lines in
                ' between by position, so their order here must not change.
                FileWriter.WriteLine("&Track")
                FileWriter.WriteLine("ID=" & allRaceSeries(nr).getSaison(i).getRace(k).getID)
                FileWriter.WriteLine("Country=" & allRaceSeries(nr).getSaison(i).getRace(k).getCountry)
                FileWriter.WriteLine("Date=" & allRaceSeries(nr).getSaison(i).getRace(k).getDate)
                FileWriter.WriteLine("Pole1=" & allRaceSeries(nr).getSaison(i).getRace(k).getPole1)
                FileWriter.WriteLine("Fastest1=" & allRaceSeries(nr).getSaison(i).getRace(k).getFastest1)
                FileWriter.WriteLine("+Result1")
                For o = 0 To allRaceSeries(nr).getSaison(i).getRace(k).getResult1.Length - 1
                    FileWriter.WriteLine(allRaceSeries(nr).getSaison(i).getRace(k).getResult1()(o))
                Next
                FileWriter.WriteLine("-Result1")
                If allRaceSeries(nr).getSaison(i).getRacesPerWeekend > 1 Then
                    'Save Result, Pole and Fastest lap data for the 2nd race of each Weekend
                    FileWriter.WriteLine("Pole2=" & allRaceSeries(nr).getSaison(i).getRace(k).getPole2)
                    FileWriter.WriteLine("Fastest2=" & allRaceSeries(nr).getSaison(i).getRace(k).getFastest2)
                    FileWriter.WriteLine("+Result2")
                    For o = 0 To allRaceSeries(nr).getSaison(i).getRace(k).getResult2.Length - 1
                        FileWriter.WriteLine(allRaceSeries(nr).getSaison(i).getRace(k).getResult2()(o))
                    Next
                    FileWriter.WriteLine("-Result2")
                End If
                If allRaceSeries(nr).getSaison(i).getRacesPerWeekend > 2 Then
                    'Save Result, Pole and Fastest lap data for the 3rd race of each Weekend
                    FileWriter.WriteLine("Pole3=" & allRaceSeries(nr).getSaison(i).getRace(k).getPole3)
                    FileWriter.WriteLine("Fastest3=" & allRaceSeries(nr).getSaison(i).getRace(k).getFastest3)
                    FileWriter.WriteLine("+Result3")
                    For o = 0 To allRaceSeries(nr).getSaison(i).getRace(k).getResult3.Length - 1
                        FileWriter.WriteLine(allRaceSeries(nr).getSaison(i).getRace(k).getResult3()(o))
                    Next
                    FileWriter.WriteLine("-Result3")
                End If
                FileWriter.WriteLine("!Track")
            Next
            FileWriter.WriteLine("/" & allRaceSeries(nr).getSaison(i).getYear())
        Next
        FileWriter.WriteLine("!Saisons")

        FileWriter.WriteLine("!Dataset")
        ' The terms-of-use line after !Dataset is never read by loadDataSet, which stops at
        ' !Dataset.
        If acceptTOU = False Then
            FileWriter.WriteLine(" ")
        Else
            FileWriter.WriteLine("")
        End If

        FileWriter.Close()
    End Sub

End Class
