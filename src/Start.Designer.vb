<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor is nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Start))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeueRennserieToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RennserieBearbeitenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.RennserieImportierenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RennserieExportierenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.BeendenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.DatenbankToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FahrerlisteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TeamlisteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.StreckenlisteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.LänderlisteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaisonToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.PunktekorrekturToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PunktabzugToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.RennergebnisEingebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SkinsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SkinsBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SkinsZuRennserienZuordnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnlineNachUpdatesSuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÜberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NutzungsbedingungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BearbeitenToolStripMenuItem1, Me.SkinsToolStripMenuItem, Me.UpdatesToolStripMenuItem, Me.ÜberToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(772, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueRennserieToolStripMenuItem1, Me.RennserieBearbeitenToolStripMenuItem1, Me.ToolStripSeparator6, Me.RennserieImportierenToolStripMenuItem1, Me.RennserieExportierenToolStripMenuItem1, Me.ToolStripSeparator7, Me.BeendenToolStripMenuItem1})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'NeueRennserieToolStripMenuItem1
        '
        Me.NeueRennserieToolStripMenuItem1.Name = "NeueRennserieToolStripMenuItem1"
        Me.NeueRennserieToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.NeueRennserieToolStripMenuItem1.Text = "Neue Rennserie"
        '
        'RennserieBearbeitenToolStripMenuItem1
        '
        Me.RennserieBearbeitenToolStripMenuItem1.Name = "RennserieBearbeitenToolStripMenuItem1"
        Me.RennserieBearbeitenToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.RennserieBearbeitenToolStripMenuItem1.Text = "Rennserie bearbeiten"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(187, 6)
        '
        'RennserieImportierenToolStripMenuItem1
        '
        Me.RennserieImportierenToolStripMenuItem1.Name = "RennserieImportierenToolStripMenuItem1"
        Me.RennserieImportierenToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.RennserieImportierenToolStripMenuItem1.Text = "Rennserie importieren"
        '
        'RennserieExportierenToolStripMenuItem1
        '
        Me.RennserieExportierenToolStripMenuItem1.Name = "RennserieExportierenToolStripMenuItem1"
        Me.RennserieExportierenToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.RennserieExportierenToolStripMenuItem1.Text = "Rennserie exportieren"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(187, 6)
        '
        'BeendenToolStripMenuItem1
        '
        Me.BeendenToolStripMenuItem1.Name = "BeendenToolStripMenuItem1"
        Me.BeendenToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.BeendenToolStripMenuItem1.Text = "Beenden"
        '
        'BearbeitenToolStripMenuItem1
        '
        Me.BearbeitenToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionenToolStripMenuItem1, Me.ToolStripSeparator10, Me.DatenbankToolStripMenuItem1, Me.SaisonToolStripMenuItem1, Me.ToolStripSeparator9, Me.PunktekorrekturToolStripMenuItem1, Me.PunktabzugToolStripMenuItem1, Me.ToolStripSeparator8, Me.RennergebnisEingebenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem1.Name = "BearbeitenToolStripMenuItem1"
        Me.BearbeitenToolStripMenuItem1.Size = New System.Drawing.Size(75, 20)
        Me.BearbeitenToolStripMenuItem1.Text = "Bearbeiten"
        '
        'OptionenToolStripMenuItem1
        '
        Me.OptionenToolStripMenuItem1.Name = "OptionenToolStripMenuItem1"
        Me.OptionenToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.OptionenToolStripMenuItem1.Text = "Optionen"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(196, 6)
        '
        'DatenbankToolStripMenuItem1
        '
        Me.DatenbankToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FahrerlisteToolStripMenuItem1, Me.TeamlisteToolStripMenuItem1, Me.StreckenlisteToolStripMenuItem1, Me.LänderlisteToolStripMenuItem1})
        Me.DatenbankToolStripMenuItem1.Name = "DatenbankToolStripMenuItem1"
        Me.DatenbankToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.DatenbankToolStripMenuItem1.Text = "Datenbank bearbeiten"
        '
        'FahrerlisteToolStripMenuItem1
        '
        Me.FahrerlisteToolStripMenuItem1.Name = "FahrerlisteToolStripMenuItem1"
        Me.FahrerlisteToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.FahrerlisteToolStripMenuItem1.Text = "Fahrer"
        '
        'TeamlisteToolStripMenuItem1
        '
        Me.TeamlisteToolStripMenuItem1.Name = "TeamlisteToolStripMenuItem1"
        Me.TeamlisteToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.TeamlisteToolStripMenuItem1.Text = "Teams"
        '
        'StreckenlisteToolStripMenuItem1
        '
        Me.StreckenlisteToolStripMenuItem1.Name = "StreckenlisteToolStripMenuItem1"
        Me.StreckenlisteToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.StreckenlisteToolStripMenuItem1.Text = "Strecken"
        '
        'LänderlisteToolStripMenuItem1
        '
        Me.LänderlisteToolStripMenuItem1.Name = "LänderlisteToolStripMenuItem1"
        Me.LänderlisteToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.LänderlisteToolStripMenuItem1.Text = "Länder"
        '
        'SaisonToolStripMenuItem1
        '
        Me.SaisonToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripMenuItem1, Me.BearbeitenToolStripMenuItem2})
        Me.SaisonToolStripMenuItem1.Name = "SaisonToolStripMenuItem1"
        Me.SaisonToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.SaisonToolStripMenuItem1.Text = "Saison"
        '
        'NeuToolStripMenuItem1
        '
        Me.NeuToolStripMenuItem1.Name = "NeuToolStripMenuItem1"
        Me.NeuToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.NeuToolStripMenuItem1.Text = "Neu"
        '
        'BearbeitenToolStripMenuItem2
        '
        Me.BearbeitenToolStripMenuItem2.Name = "BearbeitenToolStripMenuItem2"
        Me.BearbeitenToolStripMenuItem2.Size = New System.Drawing.Size(130, 22)
        Me.BearbeitenToolStripMenuItem2.Text = "Bearbeiten"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(196, 6)
        '
        'PunktekorrekturToolStripMenuItem1
        '
        Me.PunktekorrekturToolStripMenuItem1.Name = "PunktekorrekturToolStripMenuItem1"
        Me.PunktekorrekturToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.PunktekorrekturToolStripMenuItem1.Text = "Punktekorrektur"
        '
        'PunktabzugToolStripMenuItem1
        '
        Me.PunktabzugToolStripMenuItem1.Name = "PunktabzugToolStripMenuItem1"
        Me.PunktabzugToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.PunktabzugToolStripMenuItem1.Text = "Punktabzug"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(196, 6)
        '
        'RennergebnisEingebenToolStripMenuItem
        '
        Me.RennergebnisEingebenToolStripMenuItem.Name = "RennergebnisEingebenToolStripMenuItem"
        Me.RennergebnisEingebenToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RennergebnisEingebenToolStripMenuItem.Text = "Rennergebnis eintragen"
        '
        'SkinsToolStripMenuItem
        '
        Me.SkinsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SkinsBearbeitenToolStripMenuItem, Me.SkinsZuRennserienZuordnenToolStripMenuItem})
        Me.SkinsToolStripMenuItem.Name = "SkinsToolStripMenuItem"
        Me.SkinsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.SkinsToolStripMenuItem.Text = "Skins"
        '
        'SkinsBearbeitenToolStripMenuItem
        '
        Me.SkinsBearbeitenToolStripMenuItem.Name = "SkinsBearbeitenToolStripMenuItem"
        Me.SkinsBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.SkinsBearbeitenToolStripMenuItem.Text = "Skins bearbeiten"
        '
        'SkinsZuRennserienZuordnenToolStripMenuItem
        '
        Me.SkinsZuRennserienZuordnenToolStripMenuItem.Name = "SkinsZuRennserienZuordnenToolStripMenuItem"
        Me.SkinsZuRennserienZuordnenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.SkinsZuRennserienZuordnenToolStripMenuItem.Text = "Skins Rennserien zuordnen"
        '
        'UpdatesToolStripMenuItem
        '
        Me.UpdatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnlineNachUpdatesSuchenToolStripMenuItem})
        Me.UpdatesToolStripMenuItem.Name = "UpdatesToolStripMenuItem"
        Me.UpdatesToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.UpdatesToolStripMenuItem.Text = "Updates"
        '
        'OnlineNachUpdatesSuchenToolStripMenuItem
        '
        Me.OnlineNachUpdatesSuchenToolStripMenuItem.Name = "OnlineNachUpdatesSuchenToolStripMenuItem"
        Me.OnlineNachUpdatesSuchenToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.OnlineNachUpdatesSuchenToolStripMenuItem.Text = "Online nach Updates suchen"
        '
        'ÜberToolStripMenuItem
        '
        Me.ÜberToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DBToolStripMenuItem, Me.NutzungsbedingungenToolStripMenuItem})
        Me.ÜberToolStripMenuItem.Name = "ÜberToolStripMenuItem"
        Me.ÜberToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ÜberToolStripMenuItem.Text = "Über"
        '
        'DBToolStripMenuItem
        '
        Me.DBToolStripMenuItem.Name = "DBToolStripMenuItem"
        Me.DBToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DBToolStripMenuItem.Text = "DatenBank"
        '
        'NutzungsbedingungenToolStripMenuItem
        '
        Me.NutzungsbedingungenToolStripMenuItem.Name = "NutzungsbedingungenToolStripMenuItem"
        Me.NutzungsbedingungenToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.NutzungsbedingungenToolStripMenuItem.Text = "Nutzungsbedingungen"
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(582, 150)
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(566, 381)
        Me.TabControl1.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MonthCalendar1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Location = New System.Drawing.Point(570, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(198, 404)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kalender"
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(10, 15)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 180)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Nächste Rennen:"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Location = New System.Drawing.Point(4, 199)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(190, 205)
        Me.Panel1.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 406)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(259, 26)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Alle Champions - Rennserienübersicht"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(265, 406)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(182, 26)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Online Updates"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(453, 406)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(111, 26)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "Optionen"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 434)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Start"
        Me.Text = "DB"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeueRennserieToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RennserieBearbeitenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RennserieImportierenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RennserieExportierenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatenbankToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FahrerlisteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeamlisteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StreckenlisteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LänderlisteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaisonToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PunktekorrekturToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PunktabzugToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RennergebnisEingebenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SkinsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents SkinsBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SkinsZuRennserienZuordnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NutzungsbedingungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents UpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineNachUpdatesSuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
