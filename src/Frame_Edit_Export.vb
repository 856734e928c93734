''' <summary>
''' Lets the user pick a race series and save it to a file through Database.exportSerie. init must
''' run before the button is used, because it stores the database and fills ComboBox1 with series
''' names in database order. That order makes the combo index equal to the series index passed to
''' exportSerie.
''' </summary>
Public Class Frame_Edit_Export
    Dim database As Database

    Private Sub Frame_Edit_Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Public Sub init(ByVal data As Database, ByVal r As Integer)
        database = data
        Me.Opacity = database.getTools.getOpacity
        'RatingSerie-ComboBox
        If database.getNrOfRaceSeries <> 0 Then
            For index As Integer = 0 To database.getNrOfRaceSeries - 1
                ComboBox1.Items.Add(database.getRaceSerie(index).getName())
            Next
            ' Selects the caller's series; with no series, the list stays empty and nothing is
            ' selected.
            ComboBox1.SelectedIndex = r

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim filedialog1 As New SaveFileDialog
        Dim dateiname As String
        filedialog1.AddExtension = True
        filedialog1.DefaultExt = "xrdb"
        ' Proposes the series name plus .xrdb as the file name.
        filedialog1.FileName = ComboBox1.SelectedItem + ".xrdb"
        ' Cancelling exports nothing and keeps the form open; OK exports, confirms and closes.
        If filedialog1.ShowDialog = DialogResult.OK Then
            dateiname = filedialog1.FileName
            database.exportSerie(ComboBox1.SelectedIndex, dateiname)
            MsgBox("Daten wurden erfolgreich exportiert")
            Me.Close()
        End If


    End Sub
End Class
