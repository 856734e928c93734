Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out the program's data folder and starts the program as a user does. Tools.pfad is the
''' data folder next to RacingDB.exe, so every test starts from the folder as it ships.
''' </summary>
Friend Module TestEnv

    Public Function DataDir() As String
        Return Path.Combine(Path.GetDirectoryName(GetType(Database).Assembly.Location), "data")
    End Function

    Public Function TestData(ByVal name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(TestEnv).Assembly.Location), "testdata", name)
    End Function

    Public Function Forms() As Racing_DB.My.MyProject.MyForms
        Return Racing_DB.My.MyProject.Forms
    End Function

    ''' <summary>Closes every window and puts back the data folder as it ships.</summary>
    Public Sub ResetData()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
            f.Dispose()
        Next
        Application.DoEvents()
        If Directory.Exists(DataDir) Then Directory.Delete(DataDir, True)
        CopyDir(Path.Combine(Path.GetDirectoryName(GetType(TestEnv).Assembly.Location), "pristine"), DataDir)
    End Sub

    Public Sub CopyDir(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)), True)
        Next
        For Each d In Directory.GetDirectories(source)
            CopyDir(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>
    ''' Starts the program's main window on the data folder as it is: the default instance, which
    ''' My.Application makes the main form and some windows call back.
    ''' </summary>
    Public Function StartProgram() As Start
        Dim s As Start = Forms.Start
        s.Show()
        Application.DoEvents()
        Return s
    End Function

    ''' <summary>The first start from a fresh data folder, with the terms accepted by Akzeptieren.</summary>
    Public Function AcceptedStart() As Start
        ResetData()
        Dim s As Start = StartProgram()
        Forms.Frame_Nutzungsbedingungen.Button1.PerformClick()
        Application.DoEvents()
        Return s
    End Function

    ''' <summary>
    ''' The terms accepted, four nations and the test series imported as Datei → Rennserie
    ''' importieren does it (importSerie, flush), then the program started again.
    ''' </summary>
    Public Function StartWithTestSeries() As Start
        AcceptedStart().Close()
        Dim db As New Database
        db.init_Database()
        For Each n In {"Belgien", "Deutschland", "Frankreich", "Italien"}
            db.addNation(n)
        Next
        Assert.True(db.importSerie(TestData("Testserie.xrdb"), False))
        db.flush()
        Return StartProgram()
    End Function

    ''' <summary>
    ''' Clicks the button or menu item and answers the file dialog it opens with path, as a user
    ''' types it: a timer finds the dialog's window (modal), types the path into its file name box
    ''' and presses its Open or Save button.
    ''' </summary>
    Public Sub ChooseFile(ByVal path As String, ByVal clickable As Object)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' Tried again at each tick while the dialog is open: a click that comes before the
                               ' dialog can take it is lost.
                               For Each d As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType.Name = "DialogForm" AndAlso x.Visible).ToList()
                                   d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   CType(d.AcceptButton, Button).PerformClick()
                               Next
                           End Sub
        t.Start()
        clickable.PerformClick()
        t.Dispose()
    End Sub

    ''' <summary>The database the running main window works on.</summary>
    Public Function DbOf(ByVal s As Start) As Database
        Return CType(GetType(Start).GetField("db", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(s), Database)
    End Function

    ''' <summary>A new Database read from the data folder, as the next start reads it.</summary>
    Public Function ReadAgain() As Database
        Dim db As New Database
        db.init_Database()
        Return db
    End Function

    ''' <summary>The text of a data file of the program, such as init.ini.</summary>
    Public Function DataFile(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(DataDir, name))
    End Function
End Module

''' <summary>
''' Answers the message boxes that open while it lives: each is closed with the given answer, and
''' its text is kept in Texts. A message box is modal, so a timer started before the click finds it.
''' </summary>
Friend Class MessageBoxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answer As DialogResult
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.answer = answer
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType.Name.Contains("MessageBox") AndAlso f.Visible Then
                Dim field As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Texts.Add(If(field Is Nothing, f.Text, CStr(field.GetValue(f))))
                f.DialogResult = answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
