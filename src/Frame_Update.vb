Imports System.IO
Public Class Frame_Update
    Private database As Database
    Private info As String = ""
    Private orderedUpdateFiles(0) As UpdateInfo
    Private nrOfUpdateFiles As Integer = 0
    Private currentOnlineVersion As String = "1.2"
    Private newCountryFlags(0) As String
    Private super As Object

#Region "Interface"
    Private Sub Frame_Update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub init(ByVal data As Database, ByVal s As Object)
        database = data
        CheckedListBox1.Items.Clear()
        Me.super = s
        Opacity = database.getTools.getOpacity()
        BringToFront()
    End Sub

#End Region
#Region "Datei Laden"
    ' Funktion zum Runterladen einer Datei, die als Eingabe Dateiname hat und Typ, als Ausgabe
    ' Bei Erfolg kommt true, sonst false
    Private Function downloadImage(ByVal fileName As String, ByVal type As String) As Boolean
        Dim success As Boolean = True
        ' Ordner erzeugen, falls nicht vorhanden
        Try
            Dim directory As DirectoryInfo = New DirectoryInfo(database.getTools.getImagePfad())
            directory.Create()
            Dim target As String = database.getTools.getImagePfad() & fileName & type
            If Not isInsideFolder(database.getTools.getImagePfad(), target) Then
                Throw New ArgumentException("Ungültiger Dateiname: " & fileName & type)
            End If
            My.Computer.Network.DownloadFile("http://www.rennserien-update.example/updates/images/" & fileName & type, target, _
                                               "", "", True, 120, True)
        Catch ex As Exception
            success = False
        End Try
        Return success
    End Function

    ' Funktion zum Runterladen einer Datei, die als Eingabe Dateiname hat und Typ, als Ausgabe
    ' Bei Erfolg kommt true, sonst false
    Private Function downloadFile(ByVal fileName As String, ByVal type As String) As Boolean
        Dim success As Boolean = True
        ' Ordner erzeugen, falls nicht vorhanden
        Try
            Dim directory As DirectoryInfo = New DirectoryInfo(database.getTools.getUpdatePfad())
            directory.Create()
            Dim target As String = database.getTools.getUpdatePfad() & fileName & type
            If Not isInsideFolder(database.getTools.getUpdatePfad(), target) Then
                Throw New ArgumentException("Ungültiger Dateiname: " & fileName & type)
            End If
            My.Computer.Network.DownloadFile("http://www.rennserien-update.example/updates/" & fileName & type, target, _
                                               "", "", True, 120, True)
        Catch ex As Exception
            MsgBox("Verbindungsfehler zum Update Server")
            success = False
        End Try
        Return success
    End Function

    ' Prüft, ob der Zielpfad im Ordner des angegebenen Pfad-Präfixes liegt
    Private Function isInsideFolder(ByVal folder As String, ByVal target As String) As Boolean
        Dim baseDir As String = Path.GetDirectoryName(Path.GetFullPath(folder & "x"))
        If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            baseDir = baseDir & Path.DirectorySeparatorChar
        End If
        Return Path.GetFullPath(target).StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
    End Function
#End Region
#Region "Suchen initiieren"
    ' Suchen-Button wurde gedrückt
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fileDownloaded As Boolean = downloadFile("updates", ".ini")
        ' Datei wurde geladen
        If fileDownloaded Then
            ' lade updates.ini  und checke diese
            parseUpdateInfoFile()
        End If
    End Sub
#End Region
#Region "Datums / Versions vergleich"
    Private Function isNewer(ByVal offlineDate As String, ByVal onlineDate As String) As Boolean
        Dim newer As Boolean = False
        Dim offline As String() = offlineDate.Split(".")
        Dim online As String() = onlineDate.Split(".")
        ' Format: tag.monat.jahr
        If offline(2) < online(2) Then
            newer = True
        ElseIf offline(2) = online(2) Then
            If offline(1) < online(1) Then
                newer = True
            ElseIf offline(1) = online(1) Then
                If offline(0) < online(0) Then
                    newer = True
                End If
            End If
        End If
        Return newer
    End Function
    Private Function isNewerVersion(ByVal onlineVersion As String) As Boolean
        Dim newer As Boolean = False
        Dim offline As Double() = Array.ConvertAll(database.getTools.version().Split("."), Function(part) Val(part))
        Dim online As Double() = Array.ConvertAll(onlineVersion.Split("."), Function(part) Val(part))
        ' Formate verschiedener offline Versionen und online dort angleichen.
        If offline.Length = 2 Then
            ReDim Preserve offline(2)
            offline(2) = 0
        End If
        If offline.Length = 3 Then
            ReDim Preserve offline(3)
            offline(3) = 0
        End If
        If online.Length = 2 Then
            ReDim Preserve online(2)
            online(2) = 0
        End If
        If online.Length = 3 Then
            ReDim Preserve online(3)
            online(3) = 0
        End If
        ' Format: versionCode
        If offline(0) < online(0) Then
            newer = True
        ElseIf offline(0) = online(0) Then
            If offline(1) < online(1) Then
                newer = True
            ElseIf offline(1) = online(1) Then
                If offline(2) < online(2) Then
                    newer = True
                ElseIf offline(2) = online(2) Then
                    If offline(3) < online(3) Then
                        newer = True
                    End If
                End If
            End If
        End If
        Return newer
    End Function
#End Region
#Region "Parsen der Einträge"
    Private Sub parseUpdateInfoFile()
        CheckedListBox1.Items.Clear()
        info = ""
        '  beginnt mit
        ' #Series
        ' !Series 
        '
        Dim nextEntry As String()
        Dim seriesList(0) As UpdateInfo
        nrOfUpdateFiles = 0
        Dim parser As New StreamReader(database.getTools.getUpdatePfad & "updates.ini")
        Dim line As String = ""

        ' Daten alle aus updates.ini einlesen
        If Not parser.EndOfStream Then
            line = parser.ReadLine()
        End If
        If (line.CompareTo("#Series") = 0) Then
            line = parser.ReadLine()
            While line.CompareTo("!Series") <> 0
                ReDim Preserve seriesList(nrOfUpdateFiles)
                Dim seriesInfo As New UpdateInfo
                nextEntry = line.Split("=")
                If nextEntry(0).CompareTo("name") = 0 Then
                    seriesInfo.setName(nextEntry(1))
                End If
                line = parser.ReadLine()

                nextEntry = line.Split("=")
                If nextEntry(0).CompareTo("date") = 0 Then
                    seriesInfo.setDate(nextEntry(1))
                End If
                line = parser.ReadLine()

                nextEntry = line.Split("=")
                If nextEntry(0).CompareTo("file") = 0 Then
                    seriesInfo.setFile(nextEntry(1))
                End If
                line = parser.ReadLine()
                ' Item hinzufügen
                seriesList(nrOfUpdateFiles) = seriesInfo
                nrOfUpdateFiles = nrOfUpdateFiles + 1
                ' Naechste Zeile nicht lesen, denn Schleifendurchlauf beginnt mit !Series
            End While
        End If
        '  beginnt mit
        ' #Series
        ' !Series
        ' name = 
        ' date = 
        ' file =
        ' #Info
        ' message 1
        ' message 2
        ' message 3 
        ' ... ignoriere auch mehrere Zeilen bei denen jeweils immer neue Message ist, diese bekommen einfach neue Zeile
        '!Info
        If Not parser.EndOfStream Then
            line = parser.ReadLine()
        End If
        If (line.CompareTo("#Info") = 0) Then
            line = parser.ReadLine()
            While line.CompareTo("!Info") <> 0
                ' Einfach gesamte Messages kopieren
                If info.CompareTo("") = 0 Then
                    info = line
                Else
                    info = info + vbNewLine + line
                End If
                line = parser.ReadLine()
                ' Naechste Zeile nicht lesen, denn Schleifendurchlauf beginnt mit !Info
            End While
        End If
        '  beginnt mit
        ' #Series
        ' !Series
        ' name = 
        ' date = 
        ' file =
        ' #Info
        ' message 1
        ' message 2
        ' message 3 
        ' ... ignoriere auch mehrere Zeilen bei denen jeweils immer neue Message ist, diese bekommen einfach neue Zeile
        '!Info
        ' #CurrentVersion
        ' 1.4.3.5
        ' !CurrentVersion

        ' Lese current Version online
        If Not parser.EndOfStream Then
            line = parser.ReadLine()
        End If
        If (line.CompareTo("#CurrentVersion") = 0) Then
            currentOnlineVersion = parser.ReadLine()
            line = parser.ReadLine()
        End If
        '  beginnt mit
        ' #Series
        ' !Series
        ' name = 
        ' date = 
        ' file =
        ' #Info
        ' message 1
        ' message 2
        ' message 3 
        ' ... ignoriere auch mehrere Zeilen bei denen jeweils immer neue Message ist, diese bekommen einfach neue Zeile
        '!Info
        ' #CurrentVersion
        ' 1.4.3.5
        ' !CurrentVersion
        ' #Series_Version_1.5
        ' !Series_Version_1.5
        '!Info
        If Not parser.EndOfStream Then
            line = parser.ReadLine()
        End If
        If (line.CompareTo("#Series_Version_1.5") = 0) Then
            line = parser.ReadLine()
            While line.CompareTo("!Series_Version_1.5") <> 0
                ReDim Preserve seriesList(nrOfUpdateFiles)
                Dim seriesInfo As New UpdateInfo
                nextEntry = line.Split("=")
                If nextEntry(0).CompareTo("name") = 0 Then
                    seriesInfo.setName(nextEntry(1))
                End If
                line = parser.ReadLine()

                nextEntry = line.Split("=")
                If nextEntry(0).CompareTo("date") = 0 Then
                    seriesInfo.setDate(nextEntry(1))
                End If
                line = parser.ReadLine()

                nextEntry = line.Split("=")
                If nextEntry(0).CompareTo("file") = 0 Then
                    seriesInfo.setFile(nextEntry(1))
                End If
                line = parser.ReadLine()
                ' Item hinzufügen
                seriesList(nrOfUpdateFiles) = seriesInfo
                nrOfUpdateFiles = nrOfUpdateFiles + 1
                ' Naechste Zeile nicht lesen, denn Schleifendurchlauf beginnt mit !Series
            End While
        End If
        '#CurrentVersion
        ' 1.4.3.5
        ' !CurrentVersion
        ' #Series_Version_1.5
        ' Framework
        ' 01.12.2010
        ' Serie.xrdb
        ' !Series_Version_1.5
        ' #Info_Version_1.5
        ' Message
        ' Message
        ' !Info_Version_1.5

        ' Lese aktuelle Meldung bei mehreren, Jede Message kommt in separate Zeile
        If Not parser.EndOfStream Then
            line = parser.ReadLine()
        End If
        If (line.CompareTo("#Info_Version_1.5") = 0) Then
            info = ""
            line = parser.ReadLine()
            While line.CompareTo("!Info_Version_1.5") <> 0
                ' Einfach gesamte Messages kopieren
                If info.CompareTo("") = 0 Then
                    info = line
                Else
                    info = info + vbNewLine + line
                End If
                line = parser.ReadLine()
                ' Naechste Zeile nicht lesen, denn Schleifendurchlauf beginnt mit !Info
            End While
        End If

        ' #CurrentVersion
        ' 1.4.3.5
        ' !CurrentVersion
        ' #Series_Version_1.5
        ' Framework
        ' 01.12.2010
        ' Serie.xrdb
        ' !Series_Version_1.5
        ' #Info_Version_1.5
        ' Message
        ' Message
        ' !Info_Version_1.5
        ' #Laender_Flaggen
        ' Flagge1
        ' Flagge2
        ' !Laender_Flaggen

        ' Lese Laender Flaggen, falls neues Land integriert
        If Not parser.EndOfStream Then
            line = parser.ReadLine()
        End If
        If (line.CompareTo("#Laender_Flaggen") = 0) Then
            line = parser.ReadLine()
            Dim i As Integer = 0
            While line.CompareTo("!Laender_Flaggen") <> 0
                ReDim Preserve newCountryFlags(i)
                newCountryFlags(i) = line
                i = i + 1
                line = parser.ReadLine()
            End While
        End If


        ' Prüfen ob DB version neuer verfügbar
        If isNewerVersion(currentOnlineVersion) Then
            MsgBox("Racing DB Version " + currentOnlineVersion + " ist online verfügbar." + vbNewLine + _
                   "Bitte besuchen sie www.rennserien-update.example um diese zu laden")
        End If
        parser.Close()

        ' Geladene Rennserien sortieren,
        ReDim orderedUpdateFiles(nrOfUpdateFiles - 1)
        Dim startdiff As Integer = 0
        ' Zunaechst nur die hinzufügen die sowieso vorhanden sind
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            Dim pos As Integer = hasListSeries(database.getRaceSerie(i).getName, seriesList)
            If pos <> -1 Then
                orderedUpdateFiles(startdiff) = seriesList(pos)
                seriesList(pos).setAddedToUpdateList()
                startdiff = startdiff + 1
            End If
        Next
        ' Dann andere updates auch hinzfügen
        If startdiff <= nrOfUpdateFiles - 1 Then
            For i As Integer = startdiff To nrOfUpdateFiles - 1
                Dim nextupdate As UpdateInfo = getNextNotAlreadyAddedUpdateItem(seriesList)
                If nextupdate IsNot Nothing Then
                    orderedUpdateFiles(i) = nextupdate
                End If
            Next
        End If
        ' Geladen Rennserien sortiert in Checkbox einfügen
        For i As Integer = 0 To nrOfUpdateFiles - 1
            If orderedUpdateFiles(i) IsNot Nothing Then
                ' Rennserie checkbox einfügen und wenn neuer automatisch vorselektieren
                Dim posInOfflineDb As Integer = database.getRaceSerieNrByName(orderedUpdateFiles(i).getName)
                Dim nameAndDate As String = orderedUpdateFiles(i).getName

                ' Name setzen (NEU falls nicht offline vorhanden, im Offline Fall das Offline Datum
                ' dahinter
                If posInOfflineDb = -1 Then
                    nameAndDate = nameAndDate & " <---- NEU"
                Else
                    nameAndDate = nameAndDate & "  (" + orderedUpdateFiles(i).getDate & ")"
                End If
                CheckedListBox1.Items.Add(nameAndDate)
                ' checken wenn neuer als im XRDB datum
                If posInOfflineDb <> -1 Then
                    If isNewer(database.getRaceSerie(posInOfflineDb).getLastUpdated, orderedUpdateFiles(i).getDate) Then
                        CheckedListBox1.SetItemChecked(i, True)
                    End If
                End If
            End If
        Next

        ' Message setzen
        TextBox1.Text = info
    End Sub

    Private Function getNextNotAlreadyAddedUpdateItem(ByVal seriesList() As UpdateInfo) As UpdateInfo
        For j As Integer = 0 To seriesList.Length - 1
            If (seriesList(j).isAddedToUpdateList() = False) Then
                seriesList(j).setAddedToUpdateList()
                Return seriesList(j)
            End If
        Next
        Return Nothing
    End Function

    Private Function hasListSeries(ByVal seriesName As String, ByVal seriesList() As UpdateInfo) As Integer
        For j As Integer = 0 To nrOfUpdateFiles - 1
            If (seriesList(j).getName() = seriesName) Then
                Return j
            End If
        Next
        Return -1
    End Function
#End Region
#Region "Download"
    ' Download des Updates
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim newFlaggenStr As String = ""
        ' Ausgewählte updates runterladen
        If CheckedListBox1.CheckedIndices.Count = 0 Then
            MsgBox("Bitte wählen Sie mindestens eine Rennserie aus")
        Else
            Dim allFilesDownloaded As Boolean = True
            For Each newFlag As String In newCountryFlags
                If database.getNations().Contains(newFlag) = False Then ' Flagge noch nicht vorhanden
                    ' runterladen
                    Dim chk As Boolean = downloadImage(newFlag, ".jpg")
                    If chk = True Then ' Erfolgreich runtergeladen
                        database.addNation(newFlag)
                        newFlaggenStr = newFlaggenStr + vbNewLine + newFlag
                    End If
                End If
                database.sortNations()
            Next
            ' Download Zeug
            For Each i As Object In CheckedListBox1.CheckedIndices
                ' Runterladen falls alle bisherigen downloads erfolgreich waren
                If allFilesDownloaded = True Then
                    allFilesDownloaded = downloadFile(orderedUpdateFiles(i).getFileName, ".xrdb")
                End If
            Next
            If allFilesDownloaded Then
                Dim chk As Boolean = True
                Dim updatedNames As String = ""
                For Each i As Object In CheckedListBox1.CheckedIndices
                    If chk = True Then ' Updates importieren , falls bisher noch nichts schief ging
                        updatedNames = updatedNames + vbNewLine + orderedUpdateFiles(i).getName
                        chk = database.importSerie(database.getTools.getUpdatePfad() & orderedUpdateFiles(i).getFileName & ".xrdb", False)
                        If chk = True Then ' nur eine importierte Serie bekommt das Datum des Updates
                            Dim pos As Integer = database.getRaceSerieNrByName(orderedUpdateFiles(i).getName)
                            database.getRaceSerie(pos).setLastUpdated(orderedUpdateFiles(i).getDate)
                        Else
                            MsgBox("Fehler beim importieren der " & orderedUpdateFiles(i).getName)
                        End If
                    End If
                Next
                ' Alles hat geklappt
                If chk = True Then
                    ' Neu sortieren, falls neue Rennbahnen oder Fahrer oder Teams importiert wurden
                    For i As Integer = 0 To database.getNrOfRaceSeries - 1
                        If (database.getRaceSerie(i).getSortByPoints() <> database.getSortByPoints()) Then
                            database.getRaceSerie(i).sortDrivers(database.getSortByPoints())
                            database.getRaceSerie(i).sortTeams(database.getSortByPoints())
                            database.getRaceSerie(i).setSortByPoints(database.getSortByPoints())
                        End If
                    Next
                    database.flush()
                    Call Me.super.initStartframe()
                    Dim outstr As String = "Folgende Rennserien wurden erfolgreich aktualisiert: " + updatedNames
                    If newFlaggenStr <> "" Then
                        outstr = outstr + vbNewLine + vbNewLine + "Neue Länderflaggen:" + newFlaggenStr
                    End If
                    MsgBox(outstr)
                    Me.Close()
                End If
            End If
        End If
    End Sub
#End Region
End Class
