''' <summary>
''' Lets the user choose a skin for each race series. init builds one label and one drop-down list
''' per series, preselecting its current skin. The save button writes every selection back to the
''' database, flushes it, refreshes the start frame and closes. init must run before saving, since
''' it sizes the arrays that the save loop indexes.
''' </summary>
Public Class Frame_EditSkinsToRS
    Private database As Database
    Private rennserie() As Label = New Label(0) {}
    Private skin() As ComboBox = New ComboBox(0) {}
    Private super As Object

    Public Sub init(ByVal datab As Database, ByVal s As Object)
        Me.database = datab
        Me.super = s
        Me.Opacity = database.getTools.getOpacity
        ReDim Preserve Me.rennserie(database.getNrOfRaceSeries - 1)
        ReDim Preserve Me.skin(database.getNrOfRaceSeries - 1)
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            Me.rennserie(i) = New Label
            Me.skin(i) = New ComboBox
            With Me.rennserie(i)
                .Text = database.getRaceSerie(i).getName
                ' Rows are 30 pixels apart, with the label 3 pixels below its list; for example, i
                ' = 2 puts the label at y 68 and the list at y 65.
                .SetBounds(5, 30 * i + 8, 135, 20)
            End With
            With Me.skin(i)
                .SetBounds(150, 30 * i + 5, 135, 20)
                .DropDownStyle = ComboBoxStyle.DropDownList
            End With
            Dim f() As String = database.getAllSkins
            ' "default" takes item 0, so skin j sits at item j + 1. If no skin matches, "default"
            ' is selected; if several match, the last one wins.
            Me.skin(i).Items.Add("default")
            Dim index As Integer = -1
            For j As Integer = 0 To f.Length - 1
                Me.skin(i).Items.Add(f(j))
                If f(j) = database.getRaceSerie(i).getSkin Then
                    index = j
                End If
            Next
            If index <> -1 Then
                Me.skin(i).SelectedIndex = index + 1
            Else
                Me.skin(i).SelectedIndex = 0
            End If
            Me.Panel1.Controls.Add(Me.rennserie(i))
            Me.Panel1.Controls.Add(Me.skin(i))
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For i As Integer = 0 To database.getNrOfRaceSeries - 1
            ' Choosing the first entry stores the literal text "default" as the skin.
            database.getRaceSerie(i).setSkin(CType(Me.skin(i).SelectedItem, String))
        Next
        database.flush()
        Start.initStartframe()
        Me.Close()
        MsgBox("Änderungen gespeichert")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
