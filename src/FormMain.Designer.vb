<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.miExcelfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.miEDOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.miEDRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.miExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.miExportStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.miReceiver = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRecShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRecEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRecCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.miEinstellungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.miLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.miLangD = New System.Windows.Forms.ToolStripMenuItem()
        Me.miLangE = New System.Windows.Forms.ToolStripMenuItem()
        Me.miZugriff = New System.Windows.Forms.ToolStripMenuItem()
        Me.miExchange = New System.Windows.Forms.ToolStripMenuItem()
        Me.miLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.miLicence = New System.Windows.Forms.ToolStripMenuItem()
        Me.miEnterLK = New System.Windows.Forms.ToolStripMenuItem()
        Me.miHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lbAdressen = New System.Windows.Forms.Label()
        Me.lboxAdressen = New System.Windows.Forms.ListBox()
        Me.lbPerson01 = New System.Windows.Forms.Label()
        Me.tbPerson01 = New System.Windows.Forms.TextBox()
        Me.lbPerson02 = New System.Windows.Forms.Label()
        Me.tbPerson02 = New System.Windows.Forms.TextBox()
        Me.lbPerson03 = New System.Windows.Forms.Label()
        Me.tbPerson03 = New System.Windows.Forms.TextBox()
        Me.lbPerson04 = New System.Windows.Forms.Label()
        Me.tbPerson04 = New System.Windows.Forms.TextBox()
        Me.lbPerson05 = New System.Windows.Forms.Label()
        Me.tbPerson05 = New System.Windows.Forms.TextBox()
        Me.lbPerson06 = New System.Windows.Forms.Label()
        Me.tbPerson06 = New System.Windows.Forms.TextBox()
        Me.lbPerson07 = New System.Windows.Forms.Label()
        Me.tbPerson07 = New System.Windows.Forms.TextBox()
        Me.lbPerson08 = New System.Windows.Forms.Label()
        Me.tbPerson08 = New System.Windows.Forms.TextBox()
        Me.lbPerson09 = New System.Windows.Forms.Label()
        Me.tbPerson09 = New System.Windows.Forms.TextBox()
        Me.lbPerson10 = New System.Windows.Forms.Label()
        Me.tbPerson10 = New System.Windows.Forms.TextBox()
        Me.lbPerson11 = New System.Windows.Forms.Label()
        Me.tbPerson11 = New System.Windows.Forms.TextBox()
        Me.lbPerson12 = New System.Windows.Forms.Label()
        Me.tbPerson12 = New System.Windows.Forms.TextBox()
        Me.lbPerson13 = New System.Windows.Forms.Label()
        Me.tbPerson13 = New System.Windows.Forms.TextBox()
        Me.lbPerson14 = New System.Windows.Forms.Label()
        Me.tbPerson14 = New System.Windows.Forms.TextBox()
        Me.lbPerson15 = New System.Windows.Forms.Label()
        Me.tbPerson15 = New System.Windows.Forms.TextBox()
        Me.lbPerson16 = New System.Windows.Forms.Label()
        Me.tbPerson16 = New System.Windows.Forms.TextBox()
        Me.lbPerson17 = New System.Windows.Forms.Label()
        Me.tbPerson17 = New System.Windows.Forms.TextBox()
        Me.lbPerson18 = New System.Windows.Forms.Label()
        Me.tbPerson18 = New System.Windows.Forms.TextBox()
        Me.lbPerson19 = New System.Windows.Forms.Label()
        Me.tbPerson19 = New System.Windows.Forms.TextBox()
        Me.lbPerson20 = New System.Windows.Forms.Label()
        Me.tbPerson20 = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miExcelfile, Me.miExport, Me.miReceiver, Me.miEinstellungen, Me.miLicence, Me.miHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(560, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'miExcelfile
        '
        Me.miExcelfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miEDOpen, Me.miEDRead})
        Me.miExcelfile.Name = "miExcelfile"
        Me.miExcelfile.Text = "Excel-Datei"
        '
        'miEDOpen
        '
        Me.miEDOpen.Name = "miEDOpen"
        Me.miEDOpen.Text = "Öffnen"
        '
        'miEDRead
        '
        Me.miEDRead.Name = "miEDRead"
        Me.miEDRead.Text = "Einlesen"
        '
        'miExport
        '
        Me.miExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miExportStart})
        Me.miExport.Name = "miExport"
        Me.miExport.Text = "Export"
        '
        'miExportStart
        '
        Me.miExportStart.Enabled = False
        Me.miExportStart.Name = "miExportStart"
        Me.miExportStart.Text = "Start"
        '
        'miReceiver
        '
        Me.miReceiver.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miRecShow, Me.miRecEdit, Me.miRecCheck})
        Me.miReceiver.Name = "miReceiver"
        Me.miReceiver.Text = "Empfänger"
        '
        'miRecShow
        '
        Me.miRecShow.Name = "miRecShow"
        Me.miRecShow.Text = "Anzeigen"
        '
        'miRecEdit
        '
        Me.miRecEdit.Name = "miRecEdit"
        Me.miRecEdit.Text = "Bearbeiten"
        '
        'miRecCheck
        '
        Me.miRecCheck.Name = "miRecCheck"
        Me.miRecCheck.Text = "Prüfen"
        '
        'miEinstellungen
        '
        Me.miEinstellungen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miLanguage, Me.miZugriff})
        Me.miEinstellungen.Name = "miEinstellungen"
        Me.miEinstellungen.Text = "Einstellungen"
        '
        'miLanguage
        '
        Me.miLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miLangD, Me.miLangE})
        Me.miLanguage.Name = "miLanguage"
        Me.miLanguage.Text = "Sprache"
        '
        'miLangD
        '
        Me.miLangD.Name = "miLangD"
        Me.miLangD.Text = "Deutsch"
        '
        'miLangE
        '
        Me.miLangE.Name = "miLangE"
        Me.miLangE.Text = "Englisch"
        '
        'miZugriff
        '
        Me.miZugriff.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miExchange, Me.miLocal})
        Me.miZugriff.Name = "miZugriff"
        Me.miZugriff.Text = "Zugriff"
        '
        'miExchange
        '
        Me.miExchange.Name = "miExchange"
        Me.miExchange.Text = "Exchange"
        '
        'miLocal
        '
        Me.miLocal.Name = "miLocal"
        Me.miLocal.Text = "Lokal"
        '
        'miLicence
        '
        Me.miLicence.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miEnterLK})
        Me.miLicence.Name = "miLicence"
        Me.miLicence.Text = "Lizenz"
        '
        'miEnterLK
        '
        Me.miEnterLK.Name = "miEnterLK"
        Me.miEnterLK.Text = "Lizenzschlüssel"
        '
        'miHelp
        '
        Me.miHelp.Name = "miHelp"
        Me.miHelp.Text = "Hilfe"
        '
        'lblFilename
        '
        Me.lblFilename.Location = New System.Drawing.Point(12, 32)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(536, 30)
        Me.lblFilename.TabIndex = 1
        Me.lblFilename.Text = "Excel-Datei:"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 66)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(536, 44)
        Me.lblInfo.TabIndex = 2
        Me.lblInfo.Text = "Info:"
        '
        'lbAdressen
        '
        Me.lbAdressen.Location = New System.Drawing.Point(12, 114)
        Me.lbAdressen.Name = "lbAdressen"
        Me.lbAdressen.Size = New System.Drawing.Size(536, 16)
        Me.lbAdressen.TabIndex = 3
        Me.lbAdressen.Text = "Adressen"
        '
        'lboxAdressen
        '
        Me.lboxAdressen.FormattingEnabled = True
        Me.lboxAdressen.Location = New System.Drawing.Point(12, 134)
        Me.lboxAdressen.Name = "lboxAdressen"
        Me.lboxAdressen.Size = New System.Drawing.Size(536, 334)
        Me.lboxAdressen.TabIndex = 4
        '
        'lbPerson01
        '
        Me.lbPerson01.Location = New System.Drawing.Point(12, 139)
        Me.lbPerson01.Name = "lbPerson01"
        Me.lbPerson01.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson01.TabIndex = 5
        Me.lbPerson01.Text = "Empfänger 1:"
        '
        'tbPerson01
        '
        Me.tbPerson01.Location = New System.Drawing.Point(104, 136)
        Me.tbPerson01.Name = "tbPerson01"
        Me.tbPerson01.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson01.TabIndex = 6
        '
        'lbPerson02
        '
        Me.lbPerson02.Location = New System.Drawing.Point(12, 172)
        Me.lbPerson02.Name = "lbPerson02"
        Me.lbPerson02.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson02.TabIndex = 7
        Me.lbPerson02.Text = "Empfänger 2:"
        '
        'tbPerson02
        '
        Me.tbPerson02.Location = New System.Drawing.Point(104, 169)
        Me.tbPerson02.Name = "tbPerson02"
        Me.tbPerson02.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson02.TabIndex = 8
        '
        'lbPerson03
        '
        Me.lbPerson03.Location = New System.Drawing.Point(12, 205)
        Me.lbPerson03.Name = "lbPerson03"
        Me.lbPerson03.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson03.TabIndex = 9
        Me.lbPerson03.Text = "Empfänger 3:"
        '
        'tbPerson03
        '
        Me.tbPerson03.Location = New System.Drawing.Point(104, 202)
        Me.tbPerson03.Name = "tbPerson03"
        Me.tbPerson03.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson03.TabIndex = 10
        '
        'lbPerson04
        '
        Me.lbPerson04.Location = New System.Drawing.Point(12, 238)
        Me.lbPerson04.Name = "lbPerson04"
        Me.lbPerson04.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson04.TabIndex = 11
        Me.lbPerson04.Text = "Empfänger 4:"
        '
        'tbPerson04
        '
        Me.tbPerson04.Location = New System.Drawing.Point(104, 235)
        Me.tbPerson04.Name = "tbPerson04"
        Me.tbPerson04.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson04.TabIndex = 12
        '
        'lbPerson05
        '
        Me.lbPerson05.Location = New System.Drawing.Point(12, 271)
        Me.lbPerson05.Name = "lbPerson05"
        Me.lbPerson05.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson05.TabIndex = 13
        Me.lbPerson05.Text = "Empfänger 5:"
        '
        'tbPerson05
        '
        Me.tbPerson05.Location = New System.Drawing.Point(104, 268)
        Me.tbPerson05.Name = "tbPerson05"
        Me.tbPerson05.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson05.TabIndex = 14
        '
        'lbPerson06
        '
        Me.lbPerson06.Location = New System.Drawing.Point(12, 304)
        Me.lbPerson06.Name = "lbPerson06"
        Me.lbPerson06.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson06.TabIndex = 15
        Me.lbPerson06.Text = "Empfänger 6:"
        '
        'tbPerson06
        '
        Me.tbPerson06.Location = New System.Drawing.Point(104, 301)
        Me.tbPerson06.Name = "tbPerson06"
        Me.tbPerson06.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson06.TabIndex = 16
        '
        'lbPerson07
        '
        Me.lbPerson07.Location = New System.Drawing.Point(12, 337)
        Me.lbPerson07.Name = "lbPerson07"
        Me.lbPerson07.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson07.TabIndex = 17
        Me.lbPerson07.Text = "Empfänger 7:"
        '
        'tbPerson07
        '
        Me.tbPerson07.Location = New System.Drawing.Point(104, 334)
        Me.tbPerson07.Name = "tbPerson07"
        Me.tbPerson07.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson07.TabIndex = 18
        '
        'lbPerson08
        '
        Me.lbPerson08.Location = New System.Drawing.Point(12, 370)
        Me.lbPerson08.Name = "lbPerson08"
        Me.lbPerson08.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson08.TabIndex = 19
        Me.lbPerson08.Text = "Empfänger 8:"
        '
        'tbPerson08
        '
        Me.tbPerson08.Location = New System.Drawing.Point(104, 367)
        Me.tbPerson08.Name = "tbPerson08"
        Me.tbPerson08.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson08.TabIndex = 20
        '
        'lbPerson09
        '
        Me.lbPerson09.Location = New System.Drawing.Point(12, 403)
        Me.lbPerson09.Name = "lbPerson09"
        Me.lbPerson09.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson09.TabIndex = 21
        Me.lbPerson09.Text = "Empfänger 9:"
        '
        'tbPerson09
        '
        Me.tbPerson09.Location = New System.Drawing.Point(104, 400)
        Me.tbPerson09.Name = "tbPerson09"
        Me.tbPerson09.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson09.TabIndex = 22
        '
        'lbPerson10
        '
        Me.lbPerson10.Location = New System.Drawing.Point(12, 436)
        Me.lbPerson10.Name = "lbPerson10"
        Me.lbPerson10.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson10.TabIndex = 23
        Me.lbPerson10.Text = "Empfänger 10:"
        '
        'tbPerson10
        '
        Me.tbPerson10.Location = New System.Drawing.Point(104, 433)
        Me.tbPerson10.Name = "tbPerson10"
        Me.tbPerson10.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson10.TabIndex = 24
        '
        'lbPerson11
        '
        Me.lbPerson11.Location = New System.Drawing.Point(288, 139)
        Me.lbPerson11.Name = "lbPerson11"
        Me.lbPerson11.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson11.TabIndex = 25
        Me.lbPerson11.Text = "Empfänger 11:"
        '
        'tbPerson11
        '
        Me.tbPerson11.Location = New System.Drawing.Point(380, 136)
        Me.tbPerson11.Name = "tbPerson11"
        Me.tbPerson11.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson11.TabIndex = 26
        '
        'lbPerson12
        '
        Me.lbPerson12.Location = New System.Drawing.Point(288, 172)
        Me.lbPerson12.Name = "lbPerson12"
        Me.lbPerson12.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson12.TabIndex = 27
        Me.lbPerson12.Text = "Empfänger 12:"
        '
        'tbPerson12
        '
        Me.tbPerson12.Location = New System.Drawing.Point(380, 169)
        Me.tbPerson12.Name = "tbPerson12"
        Me.tbPerson12.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson12.TabIndex = 28
        '
        'lbPerson13
        '
        Me.lbPerson13.Location = New System.Drawing.Point(288, 205)
        Me.lbPerson13.Name = "lbPerson13"
        Me.lbPerson13.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson13.TabIndex = 29
        Me.lbPerson13.Text = "Empfänger 13:"
        '
        'tbPerson13
        '
        Me.tbPerson13.Location = New System.Drawing.Point(380, 202)
        Me.tbPerson13.Name = "tbPerson13"
        Me.tbPerson13.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson13.TabIndex = 30
        '
        'lbPerson14
        '
        Me.lbPerson14.Location = New System.Drawing.Point(288, 238)
        Me.lbPerson14.Name = "lbPerson14"
        Me.lbPerson14.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson14.TabIndex = 31
        Me.lbPerson14.Text = "Empfänger 14:"
        '
        'tbPerson14
        '
        Me.tbPerson14.Location = New System.Drawing.Point(380, 235)
        Me.tbPerson14.Name = "tbPerson14"
        Me.tbPerson14.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson14.TabIndex = 32
        '
        'lbPerson15
        '
        Me.lbPerson15.Location = New System.Drawing.Point(288, 271)
        Me.lbPerson15.Name = "lbPerson15"
        Me.lbPerson15.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson15.TabIndex = 33
        Me.lbPerson15.Text = "Empfänger 15:"
        '
        'tbPerson15
        '
        Me.tbPerson15.Location = New System.Drawing.Point(380, 268)
        Me.tbPerson15.Name = "tbPerson15"
        Me.tbPerson15.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson15.TabIndex = 34
        '
        'lbPerson16
        '
        Me.lbPerson16.Location = New System.Drawing.Point(288, 304)
        Me.lbPerson16.Name = "lbPerson16"
        Me.lbPerson16.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson16.TabIndex = 35
        Me.lbPerson16.Text = "Empfänger 16:"
        '
        'tbPerson16
        '
        Me.tbPerson16.Location = New System.Drawing.Point(380, 301)
        Me.tbPerson16.Name = "tbPerson16"
        Me.tbPerson16.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson16.TabIndex = 36
        '
        'lbPerson17
        '
        Me.lbPerson17.Location = New System.Drawing.Point(288, 337)
        Me.lbPerson17.Name = "lbPerson17"
        Me.lbPerson17.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson17.TabIndex = 37
        Me.lbPerson17.Text = "Empfänger 17:"
        '
        'tbPerson17
        '
        Me.tbPerson17.Location = New System.Drawing.Point(380, 334)
        Me.tbPerson17.Name = "tbPerson17"
        Me.tbPerson17.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson17.TabIndex = 38
        '
        'lbPerson18
        '
        Me.lbPerson18.Location = New System.Drawing.Point(288, 370)
        Me.lbPerson18.Name = "lbPerson18"
        Me.lbPerson18.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson18.TabIndex = 39
        Me.lbPerson18.Text = "Empfänger 18:"
        '
        'tbPerson18
        '
        Me.tbPerson18.Location = New System.Drawing.Point(380, 367)
        Me.tbPerson18.Name = "tbPerson18"
        Me.tbPerson18.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson18.TabIndex = 40
        '
        'lbPerson19
        '
        Me.lbPerson19.Location = New System.Drawing.Point(288, 403)
        Me.lbPerson19.Name = "lbPerson19"
        Me.lbPerson19.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson19.TabIndex = 41
        Me.lbPerson19.Text = "Empfänger 19:"
        '
        'tbPerson19
        '
        Me.tbPerson19.Location = New System.Drawing.Point(380, 400)
        Me.tbPerson19.Name = "tbPerson19"
        Me.tbPerson19.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson19.TabIndex = 42
        '
        'lbPerson20
        '
        Me.lbPerson20.Location = New System.Drawing.Point(288, 436)
        Me.lbPerson20.Name = "lbPerson20"
        Me.lbPerson20.Size = New System.Drawing.Size(90, 20)
        Me.lbPerson20.TabIndex = 43
        Me.lbPerson20.Text = "Empfänger 20:"
        '
        'tbPerson20
        '
        Me.tbPerson20.Location = New System.Drawing.Point(380, 433)
        Me.tbPerson20.Name = "tbPerson20"
        Me.tbPerson20.Size = New System.Drawing.Size(168, 20)
        Me.tbPerson20.TabIndex = 44
        '
        'btnSave
        '
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Location = New System.Drawing.Point(448, 480)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 28)
        Me.btnSave.TabIndex = 45
        Me.btnSave.Text = "Speichern"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 520)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tbPerson20)
        Me.Controls.Add(Me.lbPerson20)
        Me.Controls.Add(Me.tbPerson19)
        Me.Controls.Add(Me.lbPerson19)
        Me.Controls.Add(Me.tbPerson18)
        Me.Controls.Add(Me.lbPerson18)
        Me.Controls.Add(Me.tbPerson17)
        Me.Controls.Add(Me.lbPerson17)
        Me.Controls.Add(Me.tbPerson16)
        Me.Controls.Add(Me.lbPerson16)
        Me.Controls.Add(Me.tbPerson15)
        Me.Controls.Add(Me.lbPerson15)
        Me.Controls.Add(Me.tbPerson14)
        Me.Controls.Add(Me.lbPerson14)
        Me.Controls.Add(Me.tbPerson13)
        Me.Controls.Add(Me.lbPerson13)
        Me.Controls.Add(Me.tbPerson12)
        Me.Controls.Add(Me.lbPerson12)
        Me.Controls.Add(Me.tbPerson11)
        Me.Controls.Add(Me.lbPerson11)
        Me.Controls.Add(Me.tbPerson10)
        Me.Controls.Add(Me.lbPerson10)
        Me.Controls.Add(Me.tbPerson09)
        Me.Controls.Add(Me.lbPerson09)
        Me.Controls.Add(Me.tbPerson08)
        Me.Controls.Add(Me.lbPerson08)
        Me.Controls.Add(Me.tbPerson07)
        Me.Controls.Add(Me.lbPerson07)
        Me.Controls.Add(Me.tbPerson06)
        Me.Controls.Add(Me.lbPerson06)
        Me.Controls.Add(Me.tbPerson05)
        Me.Controls.Add(Me.lbPerson05)
        Me.Controls.Add(Me.tbPerson04)
        Me.Controls.Add(Me.lbPerson04)
        Me.Controls.Add(Me.tbPerson03)
        Me.Controls.Add(Me.lbPerson03)
        Me.Controls.Add(Me.tbPerson02)
        Me.Controls.Add(Me.lbPerson02)
        Me.Controls.Add(Me.tbPerson01)
        Me.Controls.Add(Me.lbPerson01)
        Me.Controls.Add(Me.lboxAdressen)
        Me.Controls.Add(Me.lbAdressen)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.Text = "Excel2Outlook"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents miExcelfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miEDOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miEDRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miExportStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miReceiver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miRecShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miRecEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miRecCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miEinstellungen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miLangD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miLangE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miZugriff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miExchange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miLicence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miEnterLK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lbAdressen As System.Windows.Forms.Label
    Friend WithEvents lboxAdressen As System.Windows.Forms.ListBox
    Friend WithEvents lbPerson01 As System.Windows.Forms.Label
    Friend WithEvents tbPerson01 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson02 As System.Windows.Forms.Label
    Friend WithEvents tbPerson02 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson03 As System.Windows.Forms.Label
    Friend WithEvents tbPerson03 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson04 As System.Windows.Forms.Label
    Friend WithEvents tbPerson04 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson05 As System.Windows.Forms.Label
    Friend WithEvents tbPerson05 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson06 As System.Windows.Forms.Label
    Friend WithEvents tbPerson06 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson07 As System.Windows.Forms.Label
    Friend WithEvents tbPerson07 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson08 As System.Windows.Forms.Label
    Friend WithEvents tbPerson08 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson09 As System.Windows.Forms.Label
    Friend WithEvents tbPerson09 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson10 As System.Windows.Forms.Label
    Friend WithEvents tbPerson10 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson11 As System.Windows.Forms.Label
    Friend WithEvents tbPerson11 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson12 As System.Windows.Forms.Label
    Friend WithEvents tbPerson12 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson13 As System.Windows.Forms.Label
    Friend WithEvents tbPerson13 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson14 As System.Windows.Forms.Label
    Friend WithEvents tbPerson14 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson15 As System.Windows.Forms.Label
    Friend WithEvents tbPerson15 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson16 As System.Windows.Forms.Label
    Friend WithEvents tbPerson16 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson17 As System.Windows.Forms.Label
    Friend WithEvents tbPerson17 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson18 As System.Windows.Forms.Label
    Friend WithEvents tbPerson18 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson19 As System.Windows.Forms.Label
    Friend WithEvents tbPerson19 As System.Windows.Forms.TextBox
    Friend WithEvents lbPerson20 As System.Windows.Forms.Label
    Friend WithEvents tbPerson20 As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button

End Class
