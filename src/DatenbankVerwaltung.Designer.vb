<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatenbankVerwaltung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatenbankVerwaltung))
        Me.BTNWebDBLaden = New System.Windows.Forms.Button()
        Me.BTNtransfer = New System.Windows.Forms.Button()
        Me.BTNclose = New System.Windows.Forms.Button()
        Me.LBdb1 = New System.Windows.Forms.ListBox()
        Me.BTNDBspeichern = New System.Windows.Forms.Button()
        Me.BTNentfernen = New System.Windows.Forms.Button()
        Me.LBLDB1Info1 = New System.Windows.Forms.Label()
        Me.LBLDB2Info = New System.Windows.Forms.Label()
        Me.BTNrestore = New System.Windows.Forms.Button()
        Me.LBLDB2help = New System.Windows.Forms.Label()
        Me.BTNDBBackup = New System.Windows.Forms.Button()
        Me.SystemTimerBTN = New System.Timers.Timer()
        Me.BTNSortieren = New System.Windows.Forms.Button()
        Me.TabControlEditDB = New System.Windows.Forms.TabControl()
        Me.TabDBedit = New System.Windows.Forms.TabPage()
        Me.BTNHilfe = New System.Windows.Forms.Button()
        Me.CBsystemOrdner2 = New System.Windows.Forms.CheckBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.BTNtest = New System.Windows.Forms.Button()
        Me.CBsystemOrdner1 = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.BTNOrdner2 = New System.Windows.Forms.Button()
        Me.BTNOrdner1 = New System.Windows.Forms.Button()
        Me.CBMultiOrdner = New System.Windows.Forms.CheckBox()
        Me.lblProgrammOrdner2 = New System.Windows.Forms.Label()
        Me.TBProgrammOrdner2 = New System.Windows.Forms.TextBox()
        Me.lblProgrammOrdner1 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.TBProgrammOrdner1 = New System.Windows.Forms.TextBox()
        Me.TBName = New System.Windows.Forms.TextBox()
        Me.BTNdel = New System.Windows.Forms.Button()
        Me.BTNclear = New System.Windows.Forms.Button()
        Me.TabDBupdate = New System.Windows.Forms.TabPage()
        Me.BTNimportDB = New System.Windows.Forms.Button()
        Me.CBLdb2 = New System.Windows.Forms.CheckedListBox()
        Me.CBselectALL = New System.Windows.Forms.CheckBox()
        Me.TabSettings = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LBLsettingText = New System.Windows.Forms.Label()
        Me.CBNurUpdaten = New System.Windows.Forms.CheckBox()
        Me.BTNSaveSettings = New System.Windows.Forms.Button()
        Me.BTNSuchenBackupOrdner = New System.Windows.Forms.Button()
        Me.TBLockedBackupPath = New System.Windows.Forms.TextBox()
        Me.CBBackupOrdner = New System.Windows.Forms.CheckBox()
        Me.TabControlUserDB = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        CType(Me.SystemTimerBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlEditDB.SuspendLayout()
        Me.TabDBedit.SuspendLayout()
        Me.TabDBupdate.SuspendLayout()
        Me.TabSettings.SuspendLayout()
        Me.TabControlUserDB.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTNWebDBLaden
        '
        Me.BTNWebDBLaden.Location = New System.Drawing.Point(334, 6)
        Me.BTNWebDBLaden.Name = "BTNWebDBLaden"
        Me.BTNWebDBLaden.Size = New System.Drawing.Size(135, 23)
        Me.BTNWebDBLaden.TabIndex = 0
        Me.BTNWebDBLaden.Text = "Web D&atenbank laden"
        Me.BTNWebDBLaden.UseVisualStyleBackColor = True
        '
        'BTNtransfer
        '
        Me.BTNtransfer.Location = New System.Drawing.Point(334, 122)
        Me.BTNtransfer.Name = "BTNtransfer"
        Me.BTNtransfer.Size = New System.Drawing.Size(135, 23)
        Me.BTNtransfer.TabIndex = 3
        Me.BTNtransfer.Text = "Eintrag &hinzufügen (<<)"
        Me.BTNtransfer.UseVisualStyleBackColor = True
        '
        'BTNclose
        '
        Me.BTNclose.Location = New System.Drawing.Point(649, 431)
        Me.BTNclose.Name = "BTNclose"
        Me.BTNclose.Size = New System.Drawing.Size(135, 23)
        Me.BTNclose.TabIndex = 8
        Me.BTNclose.Text = "B&eenden"
        Me.BTNclose.UseVisualStyleBackColor = True
        '
        'LBdb1
        '
        Me.LBdb1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LBdb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBdb1.FormattingEnabled = True
        Me.LBdb1.Location = New System.Drawing.Point(3, 3)
        Me.LBdb1.Name = "LBdb1"
        Me.LBdb1.Size = New System.Drawing.Size(267, 364)
        Me.LBdb1.TabIndex = 0
        '
        'BTNDBspeichern
        '
        Me.BTNDBspeichern.Location = New System.Drawing.Point(334, 180)
        Me.BTNDBspeichern.Name = "BTNDBspeichern"
        Me.BTNDBspeichern.Size = New System.Drawing.Size(135, 23)
        Me.BTNDBspeichern.TabIndex = 6
        Me.BTNDBspeichern.Text = "Änderungen &Speichern"
        Me.BTNDBspeichern.UseVisualStyleBackColor = True
        '
        'BTNentfernen
        '
        Me.BTNentfernen.Location = New System.Drawing.Point(334, 151)
        Me.BTNentfernen.Name = "BTNentfernen"
        Me.BTNentfernen.Size = New System.Drawing.Size(135, 23)
        Me.BTNentfernen.TabIndex = 5
        Me.BTNentfernen.Text = "Eintrag entfernen (>>)"
        Me.BTNentfernen.UseVisualStyleBackColor = True
        '
        'LBLDB1Info1
        '
        Me.LBLDB1Info1.Location = New System.Drawing.Point(327, 248)
        Me.LBLDB1Info1.Name = "LBLDB1Info1"
        Me.LBLDB1Info1.Size = New System.Drawing.Size(150, 130)
        Me.LBLDB1Info1.TabIndex = 12
        Me.LBLDB1Info1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LBLDB2Info
        '
        Me.LBLDB2Info.Location = New System.Drawing.Point(327, 206)
        Me.LBLDB2Info.Name = "LBLDB2Info"
        Me.LBLDB2Info.Size = New System.Drawing.Size(150, 172)
        Me.LBLDB2Info.TabIndex = 13
        Me.LBLDB2Info.Tag = ""
        Me.LBLDB2Info.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'BTNrestore
        '
        Me.BTNrestore.Location = New System.Drawing.Point(447, 431)
        Me.BTNrestore.Name = "BTNrestore"
        Me.BTNrestore.Size = New System.Drawing.Size(135, 23)
        Me.BTNrestore.TabIndex = 7
        Me.BTNrestore.Text = "DB &Wiederherstellen"
        Me.BTNrestore.UseVisualStyleBackColor = True
        '
        'LBLDB2help
        '
        Me.LBLDB2help.BackColor = System.Drawing.Color.White
        Me.LBLDB2help.Location = New System.Drawing.Point(3, 27)
        Me.LBLDB2help.Name = "LBLDB2help"
        Me.LBLDB2help.Size = New System.Drawing.Size(318, 340)
        Me.LBLDB2help.TabIndex = 4
        Me.LBLDB2help.Text = "DB2Help"
        Me.LBLDB2help.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BTNDBBackup
        '
        Me.BTNDBBackup.Location = New System.Drawing.Point(306, 431)
        Me.BTNDBBackup.Name = "BTNDBBackup"
        Me.BTNDBBackup.Size = New System.Drawing.Size(135, 23)
        Me.BTNDBBackup.TabIndex = 1
        Me.BTNDBBackup.Text = "Daten&bank Backup"
        Me.BTNDBBackup.UseVisualStyleBackColor = True
        '
        'SystemTimerBTN
        '
        Me.SystemTimerBTN.Enabled = True
        Me.SystemTimerBTN.Interval = 1000.0R
        Me.SystemTimerBTN.SynchronizingObject = Me
        '
        'BTNSortieren
        '
        Me.BTNSortieren.Location = New System.Drawing.Point(88, 431)
        Me.BTNSortieren.Name = "BTNSortieren"
        Me.BTNSortieren.Size = New System.Drawing.Size(135, 23)
        Me.BTNSortieren.TabIndex = 28
        Me.BTNSortieren.Text = "Einträge S&ortieren (A-Z)"
        Me.BTNSortieren.UseVisualStyleBackColor = True
        '
        'TabControlEditDB
        '
        Me.TabControlEditDB.Controls.Add(Me.TabDBedit)
        Me.TabControlEditDB.Controls.Add(Me.TabDBupdate)
        Me.TabControlEditDB.Controls.Add(Me.TabSettings)
        Me.TabControlEditDB.Location = New System.Drawing.Point(302, 11)
        Me.TabControlEditDB.Name = "TabControlEditDB"
        Me.TabControlEditDB.SelectedIndex = 0
        Me.TabControlEditDB.Size = New System.Drawing.Size(486, 407)
        Me.TabControlEditDB.TabIndex = 29
        '
        'TabDBedit
        '
        Me.TabDBedit.Controls.Add(Me.LBLDB1Info1)
        Me.TabDBedit.Controls.Add(Me.BTNHilfe)
        Me.TabDBedit.Controls.Add(Me.CBsystemOrdner2)
        Me.TabDBedit.Controls.Add(Me.ComboBox2)
        Me.TabDBedit.Controls.Add(Me.BTNtest)
        Me.TabDBedit.Controls.Add(Me.CBsystemOrdner1)
        Me.TabDBedit.Controls.Add(Me.ComboBox1)
        Me.TabDBedit.Controls.Add(Me.BTNOrdner2)
        Me.TabDBedit.Controls.Add(Me.BTNOrdner1)
        Me.TabDBedit.Controls.Add(Me.CBMultiOrdner)
        Me.TabDBedit.Controls.Add(Me.lblProgrammOrdner2)
        Me.TabDBedit.Controls.Add(Me.TBProgrammOrdner2)
        Me.TabDBedit.Controls.Add(Me.lblProgrammOrdner1)
        Me.TabDBedit.Controls.Add(Me.lblName)
        Me.TabDBedit.Controls.Add(Me.TBProgrammOrdner1)
        Me.TabDBedit.Controls.Add(Me.TBName)
        Me.TabDBedit.Controls.Add(Me.BTNdel)
        Me.TabDBedit.Controls.Add(Me.BTNclear)
        Me.TabDBedit.Location = New System.Drawing.Point(4, 22)
        Me.TabDBedit.Name = "TabDBedit"
        Me.TabDBedit.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDBedit.Size = New System.Drawing.Size(478, 381)
        Me.TabDBedit.TabIndex = 1
        Me.TabDBedit.Text = "Datenbank Einträge bearbeiten"
        Me.TabDBedit.UseVisualStyleBackColor = True
        '
        'BTNHilfe
        '
        Me.BTNHilfe.Location = New System.Drawing.Point(333, 222)
        Me.BTNHilfe.Name = "BTNHilfe"
        Me.BTNHilfe.Size = New System.Drawing.Size(135, 23)
        Me.BTNHilfe.TabIndex = 48
        Me.BTNHilfe.Text = "&Hilfe"
        Me.BTNHilfe.UseVisualStyleBackColor = True
        '
        'CBsystemOrdner2
        '
        Me.CBsystemOrdner2.AutoSize = True
        Me.CBsystemOrdner2.Location = New System.Drawing.Point(333, 112)
        Me.CBsystemOrdner2.Name = "CBsystemOrdner2"
        Me.CBsystemOrdner2.Size = New System.Drawing.Size(120, 17)
        Me.CBsystemOrdner2.TabIndex = 37
        Me.CBsystemOrdner2.Text = "ist ein Systemordner"
        Me.CBsystemOrdner2.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(59, 110)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(268, 21)
        Me.ComboBox2.TabIndex = 38
        '
        'BTNtest
        '
        Me.BTNtest.Location = New System.Drawing.Point(333, 164)
        Me.BTNtest.Name = "BTNtest"
        Me.BTNtest.Size = New System.Drawing.Size(135, 23)
        Me.BTNtest.TabIndex = 39
        Me.BTNtest.Text = "Eingabe &prüfen"
        Me.BTNtest.UseVisualStyleBackColor = True
        '
        'CBsystemOrdner1
        '
        Me.CBsystemOrdner1.AutoSize = True
        Me.CBsystemOrdner1.Location = New System.Drawing.Point(334, 60)
        Me.CBsystemOrdner1.Name = "CBsystemOrdner1"
        Me.CBsystemOrdner1.Size = New System.Drawing.Size(120, 17)
        Me.CBsystemOrdner1.TabIndex = 32
        Me.CBsystemOrdner1.Text = "ist ein Systemordner"
        Me.CBsystemOrdner1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(59, 58)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(268, 21)
        Me.ComboBox1.TabIndex = 33
        '
        'BTNOrdner2
        '
        Me.BTNOrdner2.Location = New System.Drawing.Point(333, 85)
        Me.BTNOrdner2.Name = "BTNOrdner2"
        Me.BTNOrdner2.Size = New System.Drawing.Size(135, 23)
        Me.BTNOrdner2.TabIndex = 36
        Me.BTNOrdner2.Text = "Ordner Suchen"
        Me.BTNOrdner2.UseVisualStyleBackColor = True
        '
        'BTNOrdner1
        '
        Me.BTNOrdner1.Location = New System.Drawing.Point(333, 31)
        Me.BTNOrdner1.Name = "BTNOrdner1"
        Me.BTNOrdner1.Size = New System.Drawing.Size(135, 23)
        Me.BTNOrdner1.TabIndex = 31
        Me.BTNOrdner1.Text = "Ordner Suchen"
        Me.BTNOrdner1.UseVisualStyleBackColor = True
        '
        'CBMultiOrdner
        '
        Me.CBMultiOrdner.AutoSize = True
        Me.CBMultiOrdner.Location = New System.Drawing.Point(333, 8)
        Me.CBMultiOrdner.Name = "CBMultiOrdner"
        Me.CBMultiOrdner.Size = New System.Drawing.Size(93, 17)
        Me.CBMultiOrdner.TabIndex = 34
        Me.CBMultiOrdner.Text = "&Zusatz Ordner"
        Me.CBMultiOrdner.UseVisualStyleBackColor = True
        '
        'lblProgrammOrdner2
        '
        Me.lblProgrammOrdner2.AutoSize = True
        Me.lblProgrammOrdner2.Location = New System.Drawing.Point(5, 90)
        Me.lblProgrammOrdner2.Name = "lblProgrammOrdner2"
        Me.lblProgrammOrdner2.Size = New System.Drawing.Size(48, 13)
        Me.lblProgrammOrdner2.TabIndex = 47
        Me.lblProgrammOrdner2.Text = "Ordner2:"
        '
        'TBProgrammOrdner2
        '
        Me.TBProgrammOrdner2.Location = New System.Drawing.Point(59, 86)
        Me.TBProgrammOrdner2.Name = "TBProgrammOrdner2"
        Me.TBProgrammOrdner2.Size = New System.Drawing.Size(268, 20)
        Me.TBProgrammOrdner2.TabIndex = 35
        '
        'lblProgrammOrdner1
        '
        Me.lblProgrammOrdner1.AutoSize = True
        Me.lblProgrammOrdner1.Location = New System.Drawing.Point(5, 36)
        Me.lblProgrammOrdner1.Name = "lblProgrammOrdner1"
        Me.lblProgrammOrdner1.Size = New System.Drawing.Size(48, 13)
        Me.lblProgrammOrdner1.TabIndex = 46
        Me.lblProgrammOrdner1.Text = "Ordner1:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(5, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 45
        Me.lblName.Text = "Name:"
        '
        'TBProgrammOrdner1
        '
        Me.TBProgrammOrdner1.Location = New System.Drawing.Point(59, 32)
        Me.TBProgrammOrdner1.Name = "TBProgrammOrdner1"
        Me.TBProgrammOrdner1.Size = New System.Drawing.Size(268, 20)
        Me.TBProgrammOrdner1.TabIndex = 30
        '
        'TBName
        '
        Me.TBName.Location = New System.Drawing.Point(59, 6)
        Me.TBName.Name = "TBName"
        Me.TBName.Size = New System.Drawing.Size(269, 20)
        Me.TBName.TabIndex = 29
        '
        'BTNdel
        '
        Me.BTNdel.Location = New System.Drawing.Point(333, 193)
        Me.BTNdel.Name = "BTNdel"
        Me.BTNdel.Size = New System.Drawing.Size(135, 23)
        Me.BTNdel.TabIndex = 41
        Me.BTNdel.Text = "Eintrag Lösche&n"
        Me.BTNdel.UseVisualStyleBackColor = True
        '
        'BTNclear
        '
        Me.BTNclear.Location = New System.Drawing.Point(333, 135)
        Me.BTNclear.Name = "BTNclear"
        Me.BTNclear.Size = New System.Drawing.Size(135, 23)
        Me.BTNclear.TabIndex = 42
        Me.BTNclear.Text = "Alle Felder &leeren"
        Me.BTNclear.UseVisualStyleBackColor = True
        '
        'TabDBupdate
        '
        Me.TabDBupdate.Controls.Add(Me.BTNimportDB)
        Me.TabDBupdate.Controls.Add(Me.LBLDB2help)
        Me.TabDBupdate.Controls.Add(Me.BTNtransfer)
        Me.TabDBupdate.Controls.Add(Me.LBLDB2Info)
        Me.TabDBupdate.Controls.Add(Me.BTNDBspeichern)
        Me.TabDBupdate.Controls.Add(Me.BTNentfernen)
        Me.TabDBupdate.Controls.Add(Me.BTNWebDBLaden)
        Me.TabDBupdate.Controls.Add(Me.CBLdb2)
        Me.TabDBupdate.Controls.Add(Me.CBselectALL)
        Me.TabDBupdate.Location = New System.Drawing.Point(4, 22)
        Me.TabDBupdate.Name = "TabDBupdate"
        Me.TabDBupdate.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDBupdate.Size = New System.Drawing.Size(478, 381)
        Me.TabDBupdate.TabIndex = 0
        Me.TabDBupdate.Text = "Datenbank Einträge importieren"
        Me.TabDBupdate.UseVisualStyleBackColor = True
        '
        'BTNimportDB
        '
        Me.BTNimportDB.Location = New System.Drawing.Point(334, 35)
        Me.BTNimportDB.Name = "BTNimportDB"
        Me.BTNimportDB.Size = New System.Drawing.Size(135, 23)
        Me.BTNimportDB.TabIndex = 31
        Me.BTNimportDB.Text = "Datenbank &Importieren"
        Me.BTNimportDB.UseVisualStyleBackColor = True
        '
        'CBLdb2
        '
        Me.CBLdb2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CBLdb2.CheckOnClick = True
        Me.CBLdb2.Location = New System.Drawing.Point(6, 3)
        Me.CBLdb2.Name = "CBLdb2"
        Me.CBLdb2.Size = New System.Drawing.Size(315, 375)
        Me.CBLdb2.TabIndex = 30
        '
        'CBselectALL
        '
        Me.CBselectALL.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBselectALL.Location = New System.Drawing.Point(334, 64)
        Me.CBselectALL.Name = "CBselectALL"
        Me.CBselectALL.Size = New System.Drawing.Size(135, 23)
        Me.CBselectALL.TabIndex = 33
        Me.CBselectALL.Text = "Alle Einträ&ge wählen"
        Me.CBselectALL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CBselectALL.UseVisualStyleBackColor = True
        '
        'TabSettings
        '
        Me.TabSettings.Controls.Add(Me.Label1)
        Me.TabSettings.Controls.Add(Me.LBLsettingText)
        Me.TabSettings.Controls.Add(Me.CBNurUpdaten)
        Me.TabSettings.Controls.Add(Me.BTNSaveSettings)
        Me.TabSettings.Controls.Add(Me.BTNSuchenBackupOrdner)
        Me.TabSettings.Controls.Add(Me.TBLockedBackupPath)
        Me.TabSettings.Controls.Add(Me.CBBackupOrdner)
        Me.TabSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSettings.Size = New System.Drawing.Size(478, 381)
        Me.TabSettings.TabIndex = 2
        Me.TabSettings.Text = "Einstellungen"
        Me.TabSettings.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(366, 26)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Aktiv: Nur neuere bzw. nicht vorhandene Dateien werden kopiert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Inaktiv: Al" & _
            "le Dateien werden kopiert, und ggf. neuere Dateien überschrieben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LBLsettingText
        '
        Me.LBLsettingText.AutoSize = True
        Me.LBLsettingText.Location = New System.Drawing.Point(3, 74)
        Me.LBLsettingText.Name = "LBLsettingText"
        Me.LBLsettingText.Size = New System.Drawing.Size(74, 13)
        Me.LBLsettingText.TabIndex = 35
        Me.LBLsettingText.Text = "Kopier Option:"
        '
        'CBNurUpdaten
        '
        Me.CBNurUpdaten.AutoSize = True
        Me.CBNurUpdaten.Location = New System.Drawing.Point(6, 90)
        Me.CBNurUpdaten.Name = "CBNurUpdaten"
        Me.CBNurUpdaten.Size = New System.Drawing.Size(115, 17)
        Me.CBNurUpdaten.TabIndex = 34
        Me.CBNurUpdaten.Text = "&Daten nur updaten"
        Me.CBNurUpdaten.UseVisualStyleBackColor = True
        '
        'BTNSaveSettings
        '
        Me.BTNSaveSettings.Location = New System.Drawing.Point(337, 352)
        Me.BTNSaveSettings.Name = "BTNSaveSettings"
        Me.BTNSaveSettings.Size = New System.Drawing.Size(135, 23)
        Me.BTNSaveSettings.TabIndex = 33
        Me.BTNSaveSettings.Text = "Einstellungen Speichern"
        Me.BTNSaveSettings.UseVisualStyleBackColor = True
        '
        'BTNSuchenBackupOrdner
        '
        Me.BTNSuchenBackupOrdner.Location = New System.Drawing.Point(337, 27)
        Me.BTNSuchenBackupOrdner.Name = "BTNSuchenBackupOrdner"
        Me.BTNSuchenBackupOrdner.Size = New System.Drawing.Size(135, 23)
        Me.BTNSuchenBackupOrdner.TabIndex = 32
        Me.BTNSuchenBackupOrdner.Text = "Ordner Suchen"
        Me.BTNSuchenBackupOrdner.UseVisualStyleBackColor = True
        '
        'TBLockedBackupPath
        '
        Me.TBLockedBackupPath.Location = New System.Drawing.Point(6, 29)
        Me.TBLockedBackupPath.Name = "TBLockedBackupPath"
        Me.TBLockedBackupPath.Size = New System.Drawing.Size(325, 20)
        Me.TBLockedBackupPath.TabIndex = 2
        '
        'CBBackupOrdner
        '
        Me.CBBackupOrdner.AutoSize = True
        Me.CBBackupOrdner.Location = New System.Drawing.Point(6, 6)
        Me.CBBackupOrdner.Name = "CBBackupOrdner"
        Me.CBBackupOrdner.Size = New System.Drawing.Size(155, 17)
        Me.CBBackupOrdner.TabIndex = 0
        Me.CBBackupOrdner.Text = "Sicherungsordner festlegen"
        Me.CBBackupOrdner.UseVisualStyleBackColor = True
        '
        'TabControlUserDB
        '
        Me.TabControlUserDB.Controls.Add(Me.TabPage1)
        Me.TabControlUserDB.Location = New System.Drawing.Point(15, 11)
        Me.TabControlUserDB.Name = "TabControlUserDB"
        Me.TabControlUserDB.SelectedIndex = 0
        Me.TabControlUserDB.Size = New System.Drawing.Size(281, 407)
        Me.TabControlUserDB.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LBdb1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(273, 381)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Benutzer Datenbank"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DatenbankVerwaltung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(803, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControlEditDB)
        Me.Controls.Add(Me.BTNrestore)
        Me.Controls.Add(Me.BTNSortieren)
        Me.Controls.Add(Me.BTNDBBackup)
        Me.Controls.Add(Me.BTNclose)
        Me.Controls.Add(Me.TabControlUserDB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(815, 500)
        Me.MinimumSize = New System.Drawing.Size(815, 500)
        Me.Name = "DatenbankVerwaltung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datenbank-Verwaltung"
        CType(Me.SystemTimerBTN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlEditDB.ResumeLayout(False)
        Me.TabDBedit.ResumeLayout(False)
        Me.TabDBedit.PerformLayout()
        Me.TabDBupdate.ResumeLayout(False)
        Me.TabSettings.ResumeLayout(False)
        Me.TabSettings.PerformLayout()
        Me.TabControlUserDB.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BTNWebDBLaden As System.Windows.Forms.Button
    Friend WithEvents BTNtransfer As System.Windows.Forms.Button
    Friend WithEvents BTNclose As System.Windows.Forms.Button
    Friend WithEvents LBdb1 As System.Windows.Forms.ListBox
    Friend WithEvents BTNDBspeichern As System.Windows.Forms.Button
    Friend WithEvents BTNentfernen As System.Windows.Forms.Button
    Friend WithEvents LBLDB1Info1 As System.Windows.Forms.Label
    Friend WithEvents LBLDB2Info As System.Windows.Forms.Label
    Friend WithEvents BTNrestore As System.Windows.Forms.Button
    Friend WithEvents BTNDBBackup As System.Windows.Forms.Button
    Friend WithEvents LBLDB2help As System.Windows.Forms.Label
    Friend WithEvents SystemTimerBTN As System.Timers.Timer
    Friend WithEvents BTNSortieren As System.Windows.Forms.Button
    Friend WithEvents TabControlEditDB As System.Windows.Forms.TabControl
    Friend WithEvents TabDBupdate As System.Windows.Forms.TabPage
    Friend WithEvents TabDBedit As System.Windows.Forms.TabPage
    Friend WithEvents BTNHilfe As System.Windows.Forms.Button
    Friend WithEvents CBsystemOrdner2 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents BTNtest As System.Windows.Forms.Button
    Friend WithEvents CBsystemOrdner1 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents BTNOrdner2 As System.Windows.Forms.Button
    Friend WithEvents BTNOrdner1 As System.Windows.Forms.Button
    Friend WithEvents CBMultiOrdner As System.Windows.Forms.CheckBox
    Friend WithEvents lblProgrammOrdner2 As System.Windows.Forms.Label
    Friend WithEvents TBProgrammOrdner2 As System.Windows.Forms.TextBox
    Friend WithEvents lblProgrammOrdner1 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents TBProgrammOrdner1 As System.Windows.Forms.TextBox
    Friend WithEvents TBName As System.Windows.Forms.TextBox
    Friend WithEvents BTNdel As System.Windows.Forms.Button
    Friend WithEvents BTNclear As System.Windows.Forms.Button
    Friend WithEvents CBLdb2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabControlUserDB As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents BTNimportDB As System.Windows.Forms.Button
    Friend WithEvents TabSettings As System.Windows.Forms.TabPage
    Friend WithEvents CBBackupOrdner As System.Windows.Forms.CheckBox
    Friend WithEvents TBLockedBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents BTNSuchenBackupOrdner As System.Windows.Forms.Button
    Friend WithEvents BTNSaveSettings As System.Windows.Forms.Button
    Friend WithEvents CBselectALL As System.Windows.Forms.CheckBox
    Friend WithEvents LBLsettingText As System.Windows.Forms.Label
    Friend WithEvents CBNurUpdaten As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
