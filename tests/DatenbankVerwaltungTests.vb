''' <summary>
''' Drives the database editor form through its buttons and checks the results in Datenbank.mdb,
''' read with Lesen, and in the lists of the editor and the main window. Each test first builds the
''' database with Datenbank and Eintrag, or Fremddatenbank for a second file, then opens the editor
''' with Verwaltung. Answers are queued with Antworte before the click that shows a message or
''' dialog; the timer of ProgrammTest uses them in queue order and records each message text in
''' Meldungen. Warten is used where the form reaches a state, such as a button colour or an enabled
''' button, only after processing messages.
''' </summary>
Public Class DatenbankVerwaltungTests
    Inherits ProgrammTest

    <Fact>
    Public Sub Bearbeiten_NeuAendernLoeschenLeeren()
        Dim A1 = Ordner("A1")
        Datenbank(Eintrag("A", A1), Eintrag("B", Ordner("B1"), Ordner("B2")))
        Dim Editor = Verwaltung()
        ' Entry B was made with a second folder, so Eintrag wrote its flag as "True"; selecting it
        ' must fill TBProgrammOrdner2 and tick CBMultiOrdner.
        Editor.LBdb1.SelectedIndex = 1
        Assert.Equal("B", Editor.TBName.Text)
        Assert.Equal(Ordner("B2"), Editor.TBProgrammOrdner2.Text)
        Assert.True(Editor.CBMultiOrdner.Checked)
        Editor.BTNclear.PerformClick()
        ' Joining both texts checks that the name and the first folder are both empty in one
        ' assertion.
        Assert.Equal("", Editor.TBName.Text & Editor.TBProgrammOrdner1.Text)
        Editor.TBName.Text = "Assassin's Creed"
        Editor.TBProgrammOrdner1.Text = A1
        ' The Yes is queued for the question that BTNtest asks before it stores the entry.
        Antworte(MsgBoxResult.Yes)
        Editor.BTNtest.PerformClick()
        Assert.Equal({"A", "B", "Assassin##39##s Creed"}, Lesen("ProgrammName", "programme"))
        Editor.LBdb1.SelectedIndex = 0
        Editor.TBProgrammOrdner1.Text = Ordner("A2")
        ' After the folder of entry A changes, the test waits until the check button turns
        ' OrangeRed before clicking it again.
        Warten(Function() Editor.BTNtest.BackColor = Color.OrangeRed)
        Antworte(MsgBoxResult.Yes)
        Editor.BTNtest.PerformClick()
        ' Entry A is row 0 of the table, so the change replaced its first folder rather than
        ' adding a row.
        Assert.Equal(Ordner("A2"), Lesen("ProgrammOrdner1", "programme")(0))
        Editor.LBdb1.SelectedIndex = 1
        Antworte(MsgBoxResult.Yes)
        Editor.BTNdel.PerformClick()
        ' Only B is gone, and the remaining rows keep their order.
        Assert.Equal({"A", "Assassin##39##s Creed"}, Lesen("ProgrammName", "programme"))
        Editor.BTNclose.PerformClick()
        Assert.Equal({"A", "Assassin's Creed"}, MyProject.Forms.ProgMain.CLBProgramme.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Pruefen_WeistFehlerhafteEingabenZurueck()
        Datenbank(Eintrag("Spiel", Ordner("S")))
        Dim Editor = Verwaltung()
        Editor.BTNtest.PerformClick()
        Assert.Equal("Bitte geben Sie einen Name an!", Meldungen.Last)
        Editor.TBName.Text = "Neu"
        Editor.TBProgrammOrdner1.Text = Ordner("S") & "\fehlt"
        Editor.BTNtest.PerformClick()
        Assert.StartsWith("Der eingegeben Quell-Ordner:", Meldungen.Last)
        Editor.TBName.Text = "SPIEL"
        Editor.TBProgrammOrdner1.Text = Ordner("S")
        Editor.BTNtest.PerformClick()
        Assert.Equal("Der eingegebene Name wird bereits verwendet!", Meldungen.Last)
        ' VistaW7 set to False makes the program treat the system as Windows XP, where the system
        ' folder at list index 5 is refused.
        MyProject.Forms.ProgMain.VistaW7 = False
        Editor.CBsystemOrdner1.Checked = True
        Editor.ComboBox1.SelectedIndex = 5
        Editor.BTNtest.PerformClick()
        Assert.Equal("Dieser SystemOrdner ist in Windows XP nicht verfügbar", Meldungen.Last)
        Editor.TBName.Text = "Spiel?"
        ' A forbidden character in the name is reported as soon as the text changes and disables
        ' BTNtest, without a click.
        Warten(Function() Not Editor.BTNtest.Enabled)
        Assert.StartsWith("Achtung folgende Zeichen dürfen nicht enthalten sein:", Meldungen.Last)
        ' None of the rejected inputs reached the table.
        Assert.Equal({"Spiel"}, Lesen("ProgrammName", "programme"))
    End Sub

    <Fact>
    Public Sub OrdnerSuchen_FuelltPfadUndLeerenNamen()
        Datenbank()
        Dim Editor = Verwaltung()
        ' The path answers the folder dialog. The name field is empty, so the folder's last part,
        ' "Mein Spiel", becomes the name.
        Antworte(Ordner("Mein Spiel"))
        Editor.BTNOrdner1.PerformClick()
        Assert.Equal(Ordner("Mein Spiel"), Editor.TBProgrammOrdner1.Text)
        Assert.Equal("Mein Spiel", Editor.TBName.Text)
    End Sub

    <Fact>
    Public Sub Sortieren_SchreibtDieEintraegeAlphabetisch()
        Datenbank(Eintrag("Zelda", "Z"), Eintrag("Anno", "A"), Eintrag("Mafia", "M"))
        Dim Editor = Verwaltung()
        Antworte(MsgBoxResult.Yes)
        ' Sorting rewrites the table in name order and refills LBdb1 the same way.
        Editor.BTNSortieren.PerformClick()
        Assert.Equal({"Anno", "Mafia", "Zelda"}, Lesen("ProgrammName", "programme"))
        Assert.Equal({"Anno", "Mafia", "Zelda"}, Editor.LBdb1.Items.Cast(Of String))
        ' Jet nimmt in Text(255) nicht mehr als 255 Zeichen an; SQLite prüft das nicht.
        Sql("update programme set ProgrammOrdner1 = ? where ProgrammName = 'Mafia'", {New String("m"c, 300)})
        Sql("create trigger Text255 before insert on programme when length(new.ProgrammOrdner1) > 255 begin select raise(abort, 'Das Feld ist zu klein'); end")
        Editor.BTNclear.PerformClick()
        Antworte(MsgBoxResult.Yes)
        Editor.BTNSortieren.PerformClick()
        Assert.Contains("Das Feld ist zu klein", Meldungen.Last)
        Assert.Equal({"Anno", "Zelda"}, Lesen("ProgrammName", "programme"))
    End Sub

    <Fact>
    Public Sub Hilfe_ZeigtDieHilfe()
        Datenbank()
        Verwaltung().BTNHilfe.PerformClick()
        Dim Box = MyProject.Forms.HelpBox
        Assert.True(Box.Visible)
        Assert.Contains("""Eingabe prüfen""", Box.LBLHilfe.Text)
    End Sub

    <Fact>
    Public Sub DatenbankBackup_UndWiederherstellen()
        Datenbank(Eintrag("A", "A"))
        Dim Editor = Verwaltung()
        Editor.BTNDBBackup.PerformClick()
        ' A second backup over the first must report success as well, so every recorded message is
        ' the success text.
        Editor.BTNDBBackup.PerformClick()
        Assert.All(Meldungen, Sub(m) Assert.Equal("Datenbanksicherung erfolgreich angelegt", m))
        ' The backup copy goes to the ProfileEinstellungenPowerTool folder beside the exe, under
        ' the same file name.
        Assert.True(File.Exists(Path.Combine(Exe, "ProfileEinstellungenPowerTool", "Datenbank.mdb")))
        Sql("delete from programme")
        ' With the table emptied, restoring brings entry A back both in the file and in LBdb1.
        Editor.BTNrestore.PerformClick()
        Assert.Equal("Datenbanksicherung erfolgreich wiederhergestellt", Meldungen.Last)
        Assert.Equal({"A"}, Lesen("ProgrammName", "programme"))
        Assert.Equal({"A"}, Editor.LBdb1.Items.Cast(Of String))
    End Sub

    ''' <summary>Legt eine Datenbank mit Einträgen und Tool-Version an und legt sie unter dem Namen ab.</summary>
    Private Sub Fremddatenbank(Ziel As String, ParamArray Namen() As String)
        ' The file is built as Datenbank.mdb and then copied away, so callers run Fremddatenbank
        ' before their own Datenbank call, which rebuilds Datenbank.mdb.
        Datenbank(Namen.Select(Function(n) Eintrag(n, n)).ToArray)
        ' The toolversion column with the value 1.1 is what makes the program offer "V.1.1" as a
        ' new version in the web-database test.
        Sql("alter table info add column toolversion Text(255)")
        Sql("update info set toolversion = '1.1'")
        File.Copy(Path.Combine(Exe, "Datenbank.mdb"), Ziel, True)
    End Sub

    <Fact>
    Public Sub WebDatenbank_WirdGeladenGelistetUndBietetDieNeueVersionAn()
        ' UpdateServer starts the server stub once and empties its folder. The file placed under
        ' pept/db is served to the program through http_proxy.
        Fremddatenbank(Path.Combine(UpdateServer(), "pept", "db", "WebDatenbank.mdb"), "Web A", "Web B")
        Datenbank()
        Dim Editor = Verwaltung()
        Editor.TabControlEditDB.SelectedIndex = 1
        ' No declines the new-version offer. Meldungen.Single confirms that the offer is the only
        ' message.
        Antworte(MsgBoxResult.No)
        Editor.BTNWebDBLaden.PerformClick()
        Assert.Equal({"Web A", "Web B"}, Editor.CBLdb2.Items.Cast(Of String))
        Assert.Contains("2 Datenbank Einträge", Editor.LBLDB2Info.Text)
        Assert.StartsWith("Es gibt eine neue Version (V.1.1)", Meldungen.Single)
        ' The downloaded file is kept beside the exe as WebDatenbank.mdb.
        Assert.True(File.Exists(Path.Combine(Exe, "WebDatenbank.mdb")))
    End Sub

    <Fact>
    Public Sub WebDatenbank_Unvollstaendig_WirdGemeldet_LokaleWirdAngeboten()
        ' The served file is eight bytes of text, far smaller than a database file, so the
        ' download is reported as incomplete and nothing is listed.
        File.WriteAllText(Path.Combine(UpdateServer(), "pept", "db", "WebDatenbank.mdb"), "zu klein")
        Datenbank()
        Dim Editor = Verwaltung()
        Editor.TabControlEditDB.SelectedIndex = 1
        Antworte(MsgBoxResult.Cancel)
        Editor.BTNWebDBLaden.PerformClick()
        Assert.StartsWith("Achtung, die WebDatenbank wurde nicht vollständig heruntergeladen!", Meldungen.Last)
        Assert.Empty(Editor.CBLdb2.Items)
        Fremddatenbank(Path.Combine(Exe, "WebDatenbank.mdb"), "Lokal")
        ' Yes accepts the local WebDatenbank.mdb and No declines the version offer. Meldungen(1)
        ' is the first message of this click, since the first click left exactly one message at
        ' index 0.
        Antworte(MsgBoxResult.Yes, MsgBoxResult.No)
        Editor.BTNWebDBLaden.PerformClick()
        Assert.Equal("Es wurde eine Lokale Update Datenbank gefunden soll diese nun benutzt werden", Meldungen(1))
        Assert.Equal({"Lokal"}, Editor.CBLdb2.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Importieren_HinzufuegenEntfernenSpeichern()
        Dim Datei = Path.Combine(Profil, "Andere.mdb")
        Fremddatenbank(Datei, "B", "C", "D")
        Datenbank(Eintrag("A", "A"), Eintrag("D", "D"))
        Dim Editor = Verwaltung()
        Editor.TabControlEditDB.SelectedIndex = 1
        ' The path answers the open-file dialog, and No answers the question that follows.
        Antworte(Datei, MsgBoxResult.No)
        Editor.BTNimportDB.PerformClick()
        Assert.Equal({"B", "C", "D"}, Editor.CBLdb2.Items.Cast(Of String))
        Editor.CBselectALL.Checked = True
        Assert.Equal(3, Editor.CBLdb2.CheckedItems.Count)
        Warten(Function() Editor.BTNtransfer.Enabled)
        Editor.BTNtransfer.PerformClick()
        ' D already exists, so only it is reported. B and C are added to LBdb1 with the prefix
        ' "Neu! - " until they are saved.
        Assert.Equal("Achtung der Eintrag: ""D"" ist schon vorhanden!", Meldungen.Last)
        Assert.Equal({"A", "D", "Neu! - B", "Neu! - C"}, Editor.LBdb1.Items.Cast(Of String))
        Editor.LBdb1.SelectedIndex = 3
        ' Index 3 is "Neu! - C", so only B is left to save.
        Editor.BTNentfernen.PerformClick()
        Assert.Equal({"A", "D", "Neu! - B"}, Editor.LBdb1.Items.Cast(Of String))
        Warten(Function() Editor.BTNDBspeichern.Enabled)
        Editor.BTNDBspeichern.PerformClick()
        ' Saving writes B without its prefix after the existing rows.
        Assert.Equal({"A", "D", "B"}, Lesen("ProgrammName", "programme"))
        ' Der Einstellungen-Tab liest die eigene Liste, auch bei einer veralteten Datenbank.
        Editor.TabControlEditDB.SelectedIndex = 1
        Antworte(Datei, MsgBoxResult.No)
        Editor.BTNimportDB.PerformClick()
        ' oldDBfound set after importing stands for an outdated own database. The settings tab
        ' must still list the own entries A, D, B, not the imported ones.
        MyProject.Forms.ProgMain.oldDBfound = True
        Editor.TabControlEditDB.SelectedIndex = 2
        Assert.Equal({"A", "D", "B"}, Editor.LBdb1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Einstellungen_WerdenGespeichertUndBeimStartGelesen()
        Dim Ziel = Ordner("Backup")
        Datenbank()
        Dim Editor = Verwaltung()
        ' Tab 2 holds the settings. The test sets the backup path and both check boxes before
        ' saving.
        Editor.TabControlEditDB.SelectedIndex = 2
        Editor.TBLockedBackupPath.Text = Ziel
        Editor.CBBackupOrdner.Checked = True
        Editor.CBNurUpdaten.Checked = False
        Editor.BTNSaveSettings.PerformClick()
        Assert.Equal("Einstellungen wurden erfolgreich gespeichert", Meldungen.Last)
        ' Each setting is its own row in the info table, named after its control and placed after
        ' the "infos" row.
        Assert.Equal({"infos", "TBLockedBackupPath", "CBBackupOrdner", "CBNurUpdaten"}, Lesen("name", "info"))
        MyProject.Forms.DatenbankVerwaltung = Nothing
        MyProject.Forms.ProgMain = Nothing
        ' With both forms reset to Nothing, Starten builds a new main window, whose start-up must
        ' read back the saved path and the unticked CBNurUpdaten.
        Dim Haupt = Starten()
        Assert.Equal(Ziel, Haupt.TBverzeichnis.Text)
        Assert.False(Haupt.CBNurUpdaten.Checked)
    End Sub

    <Fact>
    Public Sub Beenden_RaeumtAufUndLaedtDieListeNeu()
        Datenbank()
        Dim Editor = Verwaltung()
        ' Both leftover files are empty. After closing, no file ending in Datenbank.mdb may remain
        ' beside the exe except Datenbank.mdb itself.
        File.WriteAllText(Path.Combine(Exe, "WebDatenbank.mdb"), "")
        File.WriteAllText(Path.Combine(Exe, "OLDDatenbank.mdb"), "")
        ' The row is written past the editor. The main list showing "Neu" after closing proves
        ' that closing reloads from the database.
        Sql("insert into programme values (?, ?, ?, ?, ?, ?, ?, ?)", Eintrag("Neu", "N"))
        ' OLDDatenbank.mdb makes closing ask about an old database, and Yes is the answer to that
        ' single question.
        Antworte(MsgBoxResult.Yes)
        Editor.BTNclose.PerformClick()
        Assert.StartsWith("Es wurde eine alte Datenbank gefunden!", Meldungen.Single)
        Assert.Empty(Directory.GetFiles(Exe, "*Datenbank.mdb").Where(Function(d) Path.GetFileName(d) <> "Datenbank.mdb"))
        Dim Haupt = MyProject.Forms.ProgMain
        Assert.True(Haupt.Visible)
        Assert.Equal({"Neu"}, Haupt.CLBProgramme.Items.Cast(Of String))
    End Sub

End Class
