' Lets the user manage skins, each a folder under images\skins\ holding up to seven pictures and a
' pos.ini with six button positions. init must run first: it builds the paths, then loadAllSkins
' fills ListBox1 from the folder names and selects the first, which raises SelectedIndexChanged
' and calls loadSkin. loadSkin resets the form through setDefaultValues and then fills the picture
' fields, positions and previews from the skin's folder. The picture, delete and position handlers
' change only those fields and previews. Nothing reaches disk until saveSkin, which writes
' pos.ini, copies or deletes each picture by comparing its field with its target path, and calls
' initStartframe on the object given to init.
Imports System.IO

Partial Public Class Frame_EditSkins

    ''' <summary>
    ''' Folder names only, not full paths; index i matches item i of ListBox1 and is the id passed
    ''' to loadSkin and saveSkin.
    ''' </summary>
    Dim allSkins() As String

    Dim database As Database

    ''' <summary>
    ''' Root folder of all skins, ending in a backslash so that a skin name can be appended
    ''' directly; set in init.
    ''' </summary>
    Dim skinpfad As String

    ''' <summary>
    ''' Source path of the background picture for the next save. An empty string means none, and a
    ''' value equal to the skin's own titel.jpg path means the stored file is kept as it is.
    ''' </summary>
    Dim bgImg As String

    ''' <summary>
    ''' Each slot has a picture path with the same meaning as bgImg and the position its preview
    ''' button is placed at; all six positions are written to pos.ini.
    ''' </summary>
    Dim streckenImg As String, streckenPos As Point
    Dim ergebnisseImg As String, ergebnissePos As Point
    Dim saisonwertungImg As String, saisonwertungPos As Point
    Dim fahrerImg As String, fahrerPos As Point
    Dim teamsImg As String, teamsPos As Point
    Dim championsImg As String, championsPos As Point

    ''' <summary>
    ''' Placeholder picture for a preview button that has no picture of its own.
    ''' </summary>
    Dim empty As String
    ''' <summary>
    ''' Placeholder picture for PictureBox1 when the skin has no background.
    ''' </summary>
    Dim emptyBG As String

    ''' <summary>
    ''' Index of the shown skin, or -1 when none is shown; the picture-choosing handlers do nothing
    ''' while it is -1.
    ''' </summary>
    Dim aktSkin As Integer = -1

    ''' <summary>
    ''' Declared without a type, so it is Object and initStartframe is called on it late bound,
    ''' resolved only at run time.
    ''' </summary>
    Dim super

    Public Sub New()
        InitializeComponent()
        ' These six position buttons have no Handles clause, so they are wired here; every other
        ' handler in the class uses Handles.
        AddHandler Button9.Click, AddressOf Button9_Click
        AddHandler Button10.Click, AddressOf Button10_Click
        AddHandler Button13.Click, AddressOf Button13_Click
        AddHandler Button16.Click, AddressOf Button16_Click
        AddHandler Button19.Click, AddressOf Button19_Click
        AddHandler Button22.Click, AddressOf Button22_Click
    End Sub

    Public Sub init(ByVal d As Database, ByVal s As Object)
        Me.database = d
        super = s
        ' getTools.pfad is concatenated directly, so it must end in a separator for the three
        ' paths built here to be valid.
        skinpfad = database.getTools.pfad & "images\skins\"
        empty = database.getTools.pfad & "images\system\empty.gif"
        emptyBG = database.getTools.pfad & "images\system\defaultBG.jpg"
        Me.Opacity = database.getTools.getOpacity
        ' Runs last because it needs skinpfad, empty and emptyBG set above.
        loadAllSkins()
    End Sub

    Private Sub loadAllSkins()
        ' GetDirectories returns full paths; the loop cuts each down to its last segment, so a
        ' folder ...\images\skins\Blau becomes Blau.
        allSkins = Directory.GetDirectories(skinpfad)
        ListBox1.Items.Clear()
        'das obere weglassen
        For i = 0 To allSkins.Length - 1
            allSkins(i) = Path.GetFileName(allSkins(i))
            ListBox1.Items.Add(allSkins(i))
        Next

        ' Reset before the selection so that with no skin folders at all the form still shows
        ' placeholders and the default positions.
        setDefaultValues()
        If allSkins.Length > 0 Then
            ' Setting the index raises SelectedIndexChanged, which loads the first skin.
            ListBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub Frame_EditSkins_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub


    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' -1, which the list reports when nothing is selected, is skipped so loadSkin never gets
        ' an invalid index.
        If ListBox1.SelectedIndex <> -1 Then
            aktSkin = ListBox1.SelectedIndex
            loadSkin(ListBox1.SelectedIndex)
        End If
    End Sub


    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ' Only an empty box is refused here; a name of spaces alone passes this check.
        If TextBox13.Text <> "" Then
            Dim nameFrei As Boolean = True
            For i = 0 To allSkins.Length - 1
                ' Both sides are trimmed before they are compared, and the case is ignored, as
                ' the folder names are.
                If String.Compare(allSkins(i).Trim, TextBox13.Text.Trim, True) = 0 Then
                    nameFrei = False
                End If
            Next
            If nameFrei Then

                ' The new skin takes the next index: with three skins Length is 3, so ReDim
                ' Preserve allSkins(3) gives four entries and the new name goes to index 3.
                Dim newp As Integer = allSkins.Length
                ReDim Preserve allSkins(newp)

                allSkins(newp) = TextBox13.Text
                aktSkin = newp
                ' allSkins must already hold the name because loadSkin indexes it; the folder does
                ' not exist yet, so the form shows the defaults.
                loadSkin(newp)
                ListBox1.Items.Add(TextBox13.Text)
                ' The item is added first so this index is valid; changing the selection raises
                ' SelectedIndexChanged, which loads the same index once more.
                ListBox1.SelectedIndex = newp
                TextBox13.Text = ""
                ' Saving at once creates the folder and a pos.ini with the default positions;
                ' every picture field is empty after loadSkin, so nothing is copied.
                saveSkin(newp)
            Else
                MsgBox("Es existiert bereits ein Skin mit diesem Namen")
            End If
        Else
            MsgBox("Bitte geben Sie einen Namen für den Skin ein")
        End If

    End Sub

#Region "Pictures"

    Private Sub saveSkin(ByVal id As Integer)

        ' Any exception skips the rest of the method, including the success message and
        ' initStartframe; files written before the failure stay on disk.
        Try
            '-----------------------------Position----------------------------
            Dim dir As New DirectoryInfo(skinpfad & allSkins(id))
            ' Create does nothing when the folder already exists.
            dir.Create()
            Dim myTextWriter As New StreamWriter(skinpfad & allSkins(id) & "\pos.ini")

            ' Six blocks of label, X and Y in this order, the order readPositions reads them; the
            ' labels are not read back. For example streckenPos (120, 45) yields the lines
            ' Strecken, 120 and 45.
            myTextWriter.WriteLine("Strecken")
            myTextWriter.WriteLine(streckenPos.X)
            myTextWriter.WriteLine(streckenPos.Y)

            myTextWriter.WriteLine("Ergebnisse")
            myTextWriter.WriteLine(ergebnissePos.X)
            myTextWriter.WriteLine(ergebnissePos.Y)

            myTextWriter.WriteLine("Saisonwertung")
            myTextWriter.WriteLine(saisonwertungPos.X)
            myTextWriter.WriteLine(saisonwertungPos.Y)

            myTextWriter.WriteLine("Alle Fahrer")
            myTextWriter.WriteLine(fahrerPos.X)
            myTextWriter.WriteLine(fahrerPos.Y)

            myTextWriter.WriteLine("Alle Teams")
            myTextWriter.WriteLine(teamsPos.X)
            myTextWriter.WriteLine(teamsPos.Y)

            myTextWriter.WriteLine("Champions")
            myTextWriter.WriteLine(championsPos.X)
            myTextWriter.WriteLine(championsPos.Y)

            myTextWriter.Close()

            '-----------BG ---------------
            Dim target As String = skinpfad & allSkins(id) & "\titel.jpg"
            ' Three cases: a field equal to the target, as after loadSkin, does nothing; another
            ' path deletes the old file first, because File.Copy without overwrite fails on an
            ' existing target, then copies; an empty field deletes any stored file. Deleting and
            ' copying when the field equals the target would remove the source before copying it.
            If bgImg <> target Then
                If bgImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If

                    ' The field keeps the source path after the copy, so a later save copies that
                    ' file again.
                    File.Copy(bgImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If

            '-----------------------------Champions----------------------------
            target = skinpfad & allSkins(id) & "\Champions.jpg"
            ' Each slot below follows the same three cases as the background, with its own file
            ' name in the skin's folder.
            If championsImg <> target Then
                If championsImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If

                    File.Copy(championsImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If

            '-----------------------------Ergebnisse----------------------------
            target = skinpfad & allSkins(id) & "\Ergebnisse.jpg"
            If ergebnisseImg <> target Then
                If ergebnisseImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If

                    File.Copy(ergebnisseImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If
            '-----------------------------Fahrer----------------------------
            target = skinpfad & allSkins(id) & "\Fahrer.jpg"
            If fahrerImg <> target Then
                If fahrerImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If

                    File.Copy(fahrerImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If
            '-----------------------------Saisonwertung----------------------------
            target = skinpfad & allSkins(id) & "\Saisonwertung.jpg"
            If saisonwertungImg <> target Then
                If saisonwertungImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                    File.Copy(saisonwertungImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If
            '-----------------------------Strecken----------------------------
            target = skinpfad & allSkins(id) & "\Strecken.jpg"
            If streckenImg <> target Then
                If streckenImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If

                    File.Copy(streckenImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If
            '-----------------------------Teams----------------------------
            target = skinpfad & allSkins(id) & "\Teams.jpg"
            If teamsImg <> target Then
                If teamsImg <> "" Then
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If

                    File.Copy(teamsImg, target)
                Else
                    If File.Exists(target) Then
                        File.Delete(target)
                    End If
                End If
            End If
            MsgBox("Skin erfolgreich gespeichert")
            ' Reached only when every step above succeeded.
            super.initStartframe()
        Catch ex As Exception
            MsgBox("Fehler beim Speichern")
        End Try
    End Sub
#Region "Load"
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Without a shown skin there is nowhere to save a picture, so the click is ignored.
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ' DefaultExt only affects names typed without an extension; no filter is set, so any
            ' file can be chosen and a file that is not a picture fails in FromStream.
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    With Button1
                        Dim fs As FileStream
                        ' The whole file is read into memory and the stream closed before
                        ' decoding, so the chosen file is not held open.
                        fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Dim binreader As BinaryReader
                        binreader = New BinaryReader(fs)
                        Dim length As Long
                        length = fs.Length
                        Dim bytImg(length) As Byte
                        binreader.Read(bytImg, 0, length)
                        fs.Dispose()
                        fs.Close()
                        binreader.Close()
                        Dim ms As MemoryStream = New MemoryStream()
                        ms.Write(bytImg, 0, bytImg.Length)
                        ms.Position = 0
                        ' New Bitmap copies the decoded picture into a bitmap of its own, which
                        ' replaces the button's picture.
                        .Image = New Bitmap(Image.FromStream(ms))
                        ' The path is stored only after decoding succeeded.
                        saisonwertungImg = ofd.FileName
                        ' Clearing the caption leaves the picture alone on the button; the
                        ' matching delete handler puts the caption back.
                        .Text = ""
                    End With
                Catch ex As Exception
                    ' After a failed load the field and the button keep what they held before,
                    ' so the next save leaves this slot's stored picture as it was.
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' Same steps as Button7_Click, for the Strecken slot shown on Button3.
                    With Button3
                        Dim fs As FileStream
                        fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Dim binreader As BinaryReader
                        binreader = New BinaryReader(fs)
                        Dim length As Long
                        length = fs.Length
                        Dim bytImg(length) As Byte
                        binreader.Read(bytImg, 0, length)
                        fs.Dispose()
                        fs.Close()
                        binreader.Close()
                        Dim ms As MemoryStream = New MemoryStream()
                        ms.Write(bytImg, 0, bytImg.Length)
                        ms.Position = 0
                        .Image = New Bitmap(Image.FromStream(ms))
                        streckenImg = ofd.FileName
                        .Text = ""
                    End With
                Catch ex As Exception
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' Same steps as Button7_Click, for the Fahrer slot shown on Button4.
                    With Button4
                        Dim fs As FileStream
                        fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Dim binreader As BinaryReader
                        binreader = New BinaryReader(fs)
                        Dim length As Long
                        length = fs.Length
                        Dim bytImg(length) As Byte
                        binreader.Read(bytImg, 0, length)
                        fs.Dispose()
                        fs.Close()
                        binreader.Close()
                        Dim ms As MemoryStream = New MemoryStream()
                        ms.Write(bytImg, 0, bytImg.Length)
                        ms.Position = 0
                        .Image = New Bitmap(Image.FromStream(ms))
                        fahrerImg = ofd.FileName
                        .Text = ""
                    End With
                Catch ex As Exception
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' Same steps as Button7_Click, for the Teams slot shown on Button5.
                    With Button5
                        Dim fs As FileStream
                        fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Dim binreader As BinaryReader
                        binreader = New BinaryReader(fs)
                        Dim length As Long
                        length = fs.Length
                        Dim bytImg(length) As Byte
                        binreader.Read(bytImg, 0, length)
                        fs.Dispose()
                        fs.Close()
                        binreader.Close()
                        Dim ms As MemoryStream = New MemoryStream()
                        ms.Write(bytImg, 0, bytImg.Length)
                        ms.Position = 0
                        .Image = New Bitmap(Image.FromStream(ms))
                        teamsImg = ofd.FileName
                        .Text = ""
                    End With
                Catch ex As Exception
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' Same steps as Button7_Click, for the Champions slot shown on Button6.
                    With Button6
                        Dim fs As FileStream
                        fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Dim binreader As BinaryReader
                        binreader = New BinaryReader(fs)
                        Dim length As Long
                        length = fs.Length
                        Dim bytImg(length) As Byte
                        binreader.Read(bytImg, 0, length)
                        fs.Dispose()
                        fs.Close()
                        binreader.Close()
                        Dim ms As MemoryStream = New MemoryStream()
                        ms.Write(bytImg, 0, bytImg.Length)
                        ms.Position = 0
                        .Image = New Bitmap(Image.FromStream(ms))
                        championsImg = ofd.FileName
                        .Text = ""
                    End With
                Catch ex As Exception
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' Same steps as Button7_Click, for the Ergebnisse slot shown on Button2.
                    With Button2
                        Dim fs As FileStream
                        fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Dim binreader As BinaryReader
                        binreader = New BinaryReader(fs)
                        Dim length As Long
                        length = fs.Length
                        Dim bytImg(length) As Byte
                        binreader.Read(bytImg, 0, length)
                        fs.Dispose()
                        fs.Close()
                        binreader.Close()
                        Dim ms As MemoryStream = New MemoryStream()
                        ms.Write(bytImg, 0, bytImg.Length)
                        ms.Position = 0
                        .Image = New Bitmap(Image.FromStream(ms))
                        ergebnisseImg = ofd.FileName
                        .Text = ""
                    End With
                Catch ex As Exception
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps for the background, shown in PictureBox1, which has no caption to clear.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        If aktSkin <> -1 Then
            Dim ofd As New OpenFileDialog
            ofd.AddExtension = True
            ofd.DefaultExt = "jpg"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    Dim fs As FileStream
                    fs = New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                    Dim binreader As BinaryReader
                    binreader = New BinaryReader(fs)
                    Dim length As Long
                    length = fs.Length
                    Dim bytImg(length) As Byte
                    binreader.Read(bytImg, 0, length)
                    fs.Dispose()
                    fs.Close()
                    binreader.Close()
                    Dim ms As MemoryStream = New MemoryStream()
                    ms.Write(bytImg, 0, bytImg.Length)
                    ms.Position = 0
                    PictureBox1.Image = New Bitmap(Image.FromStream(ms))
                    bgImg = ofd.FileName
                Catch ex As Exception
                    MsgBox("Fehler beim Laden des Bildes")
                End Try
            End If
        End If
    End Sub
#End Region
#Region "delete"
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' The old picture is disposed before it is replaced; setting ImageLocation and calling
        ' Load reads emptyBG at once.
        PictureBox1.Image.Dispose()
        PictureBox1.ImageLocation = emptyBG
        PictureBox1.Load()
        ' An empty field makes the next save delete titel.jpg from the skin's folder; these delete
        ' handlers do not check aktSkin and change nothing on disk themselves.
        bgImg = ""
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Each slot follows the same pattern: dispose, placeholder, caption restored, and the
        ' field emptied so the next save deletes Saisonwertung.jpg.
        Button1.Image.Dispose()
        Button1.Image = Image.FromFile(empty)
        Button1.Text = "Saisonwertung"
        saisonwertungImg = ""
    End Sub

    ''' <summary>
    ''' Emptying streckenImg makes the next save delete Strecken.jpg.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Button3.Image.Dispose()
        Button3.Image = Image.FromFile(empty)
        Button3.Text = "Strecken"
        streckenImg = ""
    End Sub

    ''' <summary>
    ''' Emptying fahrerImg makes the next save delete Fahrer.jpg.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Button4.Image.Dispose()
        Button4.Image = Image.FromFile(empty)
        Button4.Text = "Alle Fahrer"
        fahrerImg = ""
    End Sub

    ''' <summary>
    ''' Emptying ergebnisseImg makes the next save delete Ergebnisse.jpg.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Button2.Image.Dispose()
        Button2.Image = Image.FromFile(empty)
        Button2.Text = "Ergebnisse"
        ergebnisseImg = ""
    End Sub

    ''' <summary>
    ''' Emptying championsImg makes the next save delete Champions.jpg.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Button6.Image.Dispose()
        Button6.Image = Image.FromFile(empty)
        Button6.Text = "Alle Meister"
        championsImg = ""
    End Sub

    ''' <summary>
    ''' Emptying teamsImg makes the next save delete Teams.jpg.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Button5.Image.Dispose()
        Button5.Image = Image.FromFile(empty)
        Button5.Text = "Alle Teams"
        teamsImg = ""
    End Sub
#End Region


#End Region

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        If aktSkin <> -1 Then
            ' aktSkin is set from SelectedIndex by the selection handler, so both name the same
            ' skin here.
            saveSkin(ListBox1.SelectedIndex)
        Else
            MsgBox("Kein Skin ausgewählt")
        End If

    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Try

            If aktSkin <> -1 Then

                If MsgBox("Möchten Sie diesen Skin wirklich unwiderruflich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Löschen?") = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                    ' All seven shown pictures are disposed before the folder is removed;
                    ' loadAllSkins below gives the controls new placeholders.
                    Button1.Image.Dispose()
                    Button2.Image.Dispose()
                    Button3.Image.Dispose()
                    Button4.Image.Dispose()
                    Button5.Image.Dispose()
                    Button6.Image.Dispose()
                    PictureBox1.Image.Dispose()

                    ' SelectedItem is the folder name as it was added to the list.
                    Dim pfad As String = skinpfad & ListBox1.SelectedItem
                    If File.Exists(pfad & "\Champions.jpg") Then File.Delete(pfad & "\Champions.jpg")
                    If File.Exists(pfad & "\Ergebnisse.jpg") Then File.Delete(pfad & "\Ergebnisse.jpg")
                    If File.Exists(pfad & "\Fahrer.jpg") Then File.Delete(pfad & "\Fahrer.jpg")
                    If File.Exists(pfad & "\Saisonwertung.jpg") Then File.Delete(pfad & "\Saisonwertung.jpg")
                    If File.Exists(pfad & "\Strecken.jpg") Then File.Delete(pfad & "\Strecken.jpg")
                    If File.Exists(pfad & "\Teams.jpg") Then File.Delete(pfad & "\Teams.jpg")
                    If File.Exists(pfad & "\titel.jpg") Then File.Delete(pfad & "\titel.jpg")
                    File.Delete(pfad & "\pos.ini")
                    Dim dir As New DirectoryInfo(pfad)
                    ' The delete is recursive, so any other file the folder still holds goes with
                    ' it.
                    dir.Delete(True)
                    ' Shifts later names down by one. Deleting index 1 of A, B, C, D gives A, C,
                    ' D, D, and ReDim Preserve allSkins(2) drops the last, leaving A, C, D; with a
                    ' single skin the bound becomes -1, an empty array.
                    For i = ListBox1.SelectedIndex To allSkins.Length - 2
                        allSkins(i) = allSkins(i + 1)
                    Next

                    Dim newp As Integer = allSkins.Length
                    ReDim Preserve allSkins(newp - 2)
                    aktSkin = -1
                    ' loadAllSkins reads the folders again and replaces the array, then selects
                    ' the first remaining skin if there is one; until that selection, aktSkin
                    ' stays -1.
                    loadAllSkins()
                    super.initStartframe

                    MsgBox("Skin wurde gelöscht")

                End If
            Else
                MsgBox("Es wurde kein Skin ausgewählt")

            End If
        Catch ex As Exception
            ' Whatever was deleted before the failure stays deleted.
            MsgBox("Fehler beim Löschen")
        End Try
    End Sub
    ''' <summary>
    ''' Empties every picture field and shows the placeholders: emptyBG in PictureBox1 and empty
    ''' with its caption on each preview button, so the delete handlers always find an image to
    ''' dispose. The positions come from images\system\defaultpos.ini, which Start also uses for a
    ''' skin without pos.ini.
    ''' </summary>
    Private Sub setDefaultValues()
        ' Emptying every field first means a following save deletes any picture that loadSkin does
        ' not find again.
        bgImg = ""
        saisonwertungImg = ""
        ergebnisseImg = ""
        streckenImg = ""
        championsImg = ""
        fahrerImg = ""
        teamsImg = ""

        PictureBox1.Image = Image.FromFile(emptyBG)
        Button1.Image = Image.FromFile(empty)
        ' Each caption is restored because the picture handlers clear it when a picture is shown.
        Button1.Text = "Saisonwertung"
        Button2.Image = Image.FromFile(empty)
        Button2.Text = "Ergebnisse"
        Button3.Image = Image.FromFile(empty)
        Button3.Text = "Strecken"
        Button4.Image = Image.FromFile(empty)
        Button4.Text = "Alle Fahrer"
        Button5.Image = Image.FromFile(empty)
        Button5.Text = "Alle Teams"
        Button6.Image = Image.FromFile(empty)
        Button6.Text = "Alle Meister"

        ' Read last, so the default positions overwrite the previous skin's positions, text boxes
        ' and button locations.
        readPositions(database.getTools.pfad & "images\system\defaultpos.ini")
    End Sub

    ''' <summary>
    ''' Reads six blocks of label, X and Y in the order saveSkin writes them, keeps each position in
    ''' its field, puts it into its group's text boxes and moves the preview button there.
    ''' </summary>
    Private Sub readPositions(ByVal datei As String)
        ' A copy in memory is read, so the file is not left open when a line does not parse.
        Dim fileReader As New StreamReader(New MemoryStream(File.ReadAllBytes(datei)))
        ' Each label line is skipped. The X line is read before the Y line, because arguments are
        ' evaluated left to right.
        fileReader.ReadLine()
        ' Every coordinate line must hold a whole number and the file must have all 18 lines;
        ' otherwise Parse throws out of this method and the positions set before the failing line
        ' stay.
        streckenPos = New Point(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine))
        fileReader.ReadLine()
        ergebnissePos = New Point(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine))
        fileReader.ReadLine()
        saisonwertungPos = New Point(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine))
        fileReader.ReadLine()
        fahrerPos = New Point(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine))
        fileReader.ReadLine()
        teamsPos = New Point(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine))
        fileReader.ReadLine()
        championsPos = New Point(Integer.Parse(fileReader.ReadLine), Integer.Parse(fileReader.ReadLine))
        fileReader.Close()

        ' The boxes pair up as X and Y: TextBox1 and TextBox2 for Saisonwertung, but for the
        ' others the higher number holds X (4 and 3, 6 and 5, 8 and 7, 10 and 9, 12 and 11),
        ' matching the pairs the position handlers pass to uebernehmen.
        TextBox1.Text = saisonwertungPos.X
        TextBox2.Text = saisonwertungPos.Y
        Button1.Location = saisonwertungPos
        TextBox4.Text = ergebnissePos.X
        TextBox3.Text = ergebnissePos.Y
        Button2.Location = ergebnissePos
        TextBox6.Text = streckenPos.X
        TextBox5.Text = streckenPos.Y
        Button3.Location = streckenPos
        TextBox8.Text = championsPos.X
        TextBox7.Text = championsPos.Y
        Button6.Location = championsPos
        TextBox10.Text = fahrerPos.X
        TextBox9.Text = fahrerPos.Y
        Button4.Location = fahrerPos
        TextBox12.Text = teamsPos.X
        TextBox11.Text = teamsPos.Y
        Button5.Location = teamsPos
    End Sub

    ''' <summary>
    ''' Reads a picture through a MemoryStream, as Button7_Click does, so the file is not held open
    ''' and saveSkin can still replace it.
    ''' </summary>
    Private Function readImage(ByVal datei As String) As Image
        Dim fs As FileStream
        fs = New FileStream(datei, FileMode.Open, FileAccess.Read)
        Dim binreader As BinaryReader
        binreader = New BinaryReader(fs)
        Dim length As Long
        length = fs.Length
        Dim bytImg(length) As Byte
        binreader.Read(bytImg, 0, length)
        fs.Dispose()
        fs.Close()
        binreader.Close()
        Dim ms As MemoryStream = New MemoryStream()
        ms.Write(bytImg, 0, bytImg.Length)
        ms.Position = 0
        ' Assigning to the function name sets its return value; the new Bitmap is a copy, so the
        ' returned picture does not depend on ms.
        readImage = New Bitmap(Image.FromStream(ms))
    End Function

    ''' <summary>
    ''' Starts from the defaults and then shows what the skin's folder holds. A picture field gets
    ''' exactly the path saveSkin builds for it, so saving again leaves that file alone. A folder
    ''' that does not exist yet (Neu) just keeps the defaults.
    ''' </summary>
    Private Sub loadSkin(ByVal id As Integer)
        ' Resetting first matters: a slot whose file is missing must not keep the previous skin's
        ' path, or the next save would copy that skin's picture into this folder.
        setDefaultValues()
        Dim pfad As String = skinpfad & allSkins(id)
        If File.Exists(pfad & "\pos.ini") Then
            ' Only a skin with its own pos.ini replaces the default positions.
            readPositions(pfad & "\pos.ini")
        End If

        If File.Exists(pfad & "\titel.jpg") Then
            ' The background goes to PictureBox1 and has no caption, so it is handled here and not
            ' through showButtonImage.
            bgImg = pfad & "\titel.jpg"
            PictureBox1.Image = readImage(bgImg)
        End If
        ' The fields are passed ByRef, so showButtonImage sets them directly.
        showButtonImage(pfad & "\Saisonwertung.jpg", Button1, saisonwertungImg)
        showButtonImage(pfad & "\Ergebnisse.jpg", Button2, ergebnisseImg)
        showButtonImage(pfad & "\Strecken.jpg", Button3, streckenImg)
        showButtonImage(pfad & "\Fahrer.jpg", Button4, fahrerImg)
        showButtonImage(pfad & "\Teams.jpg", Button5, teamsImg)
        showButtonImage(pfad & "\Champions.jpg", Button6, championsImg)
    End Sub

    ''' <summary>
    ''' Shows the picture in a preview button in place of its caption when the file exists, and
    ''' keeps its path in feld.
    ''' </summary>
    Private Sub showButtonImage(ByVal datei As String, ByVal vorschau As Button, ByRef feld As String)
        ' When the file is missing, the field stays empty and the button keeps its placeholder and
        ' caption from setDefaultValues.
        If File.Exists(datei) Then
            feld = datei
            vorschau.Image = readImage(datei)
            vorschau.Text = ""
        End If
    End Sub

#Region "Position"
    ''' <summary>
    ''' Takes X and Y from a group's text boxes, keeps the position in pos and moves the preview
    ''' there. Nothing is written until Speichern. When a box does not hold a whole number, Parse
    ''' throws before pos is set, so the position stays as it was.
    ''' </summary>
    Private Sub uebernehmen(ByVal x As TextBox, ByVal y As TextBox, ByVal vorschau As Button, ByRef pos As Point)
        Try
            pos = New Point(Integer.Parse(x.Text), Integer.Parse(y.Text))
            vorschau.Location = pos
        Catch ex As Exception
            MsgBox("Fehler beim Übernehmen der Position")
        End Try
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Saisonwertung: X from TextBox1, Y from TextBox2, preview Button1.
        uebernehmen(TextBox1, TextBox2, Button1, saisonwertungPos)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Ergebnisse: X from TextBox4, Y from TextBox3, preview Button2.
        uebernehmen(TextBox4, TextBox3, Button2, ergebnissePos)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Strecken: X from TextBox6, Y from TextBox5, preview Button3.
        uebernehmen(TextBox6, TextBox5, Button3, streckenPos)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Champions: X from TextBox8, Y from TextBox7, preview Button6.
        uebernehmen(TextBox8, TextBox7, Button6, championsPos)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Fahrer: X from TextBox10, Y from TextBox9, preview Button4.
        uebernehmen(TextBox10, TextBox9, Button4, fahrerPos)
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Teams: X from TextBox12, Y from TextBox11, preview Button5.
        uebernehmen(TextBox12, TextBox11, Button5, teamsPos)
    End Sub
#End Region
End Class
