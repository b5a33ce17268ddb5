''' <summary>
''' Starts the main window with Starten on a database built by Datenbank, or on a missing, broken or
''' outdated one, and checks how start-up handles each case. It also covers the entry list and its
''' check buttons, choosing the backup folder, backup and restore through the copy window, and the
''' colour of the last-backup label. Answers to messages and dialogs are queued with Antworte before
''' the action that shows them and are used in order, while the shown texts collect in Meldungen.
''' Tests that start a second time first set MyProject.Forms.ProgMain to Nothing, so a new form runs
''' its start-up again.
''' </summary>
Public Class ProgMainTests
    Inherits ProgrammTest

    <Fact>
    Public Sub Start_ListetDieEintraegeDerDatenbank()
        ' The folders need not exist to be listed; start-up only reads the names.
        Datenbank(Eintrag("Spiel A", "C:\A"), Eintrag("Spiel B", "B"))
        Dim Haupt = Starten()
        Warten(Function() Haupt.CLBProgramme.Items.Count = 2)
        Assert.Equal({"Spiel A", "Spiel B"}, Haupt.CLBProgramme.Items.Cast(Of String))
        Assert.Equal(Haupt.Version, Haupt.LBLVersion.Text)
        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub ErsterStart_ErstelltDieDatenbankUndOeffnetDenImport()
        ' No Datenbank call precedes this, and ProgrammTest deletes every .mdb beside the exe on
        ' construction, so start-up finds no database. Yes asks it to create one and open the
        ' editor on the import tab, index 1.
        Antworte(MsgBoxResult.Yes)
        Dim Haupt = Starten()
        Dim Editor = MyProject.Forms.DatenbankVerwaltung
        Assert.True(Editor.Visible)
        Assert.Equal(1, Editor.TabControlEditDB.SelectedIndex)
        ' The new file exceeds 90000 bytes because the ADOX stub creates it with 64 KB pages. It
        ' holds only the "infos" row and no entries.
        Assert.True(New FileInfo(Path.Combine(Exe, "Datenbank.mdb")).Length > 90000)
        Assert.Equal({"infos"}, Lesen("name", "info"))
        Assert.Empty(Lesen("ProgrammName", "programme"))
        Editor.BTNclose.PerformClick()
        Warten(Function() Haupt.Visible)
        ' Closing the editor shows the main window again with its buttons enabled.
        Assert.True(Haupt.BTNinstall.Enabled And Haupt.BTNAlles.Enabled And Haupt.BTNwaehlen.Enabled)
    End Sub

    <Fact>
    Public Sub BeschaedigteDatenbank_WirdGeloescht_NeinErstelltKeine()
        File.WriteAllText(Path.Combine(Exe, "Datenbank.mdb"), "kaputt")
        ' No refuses a new database after the six-byte file fails. The broken file is deleted,
        ' none is created, and the list stays empty.
        Antworte(MsgBoxResult.No)
        Dim Haupt = Starten()
        Assert.StartsWith("Auf die Datenbank konnte nicht zugegriffen werden.", Meldungen.Single)
        Assert.False(File.Exists(Path.Combine(Exe, "Datenbank.mdb")))
        Assert.Empty(Haupt.CLBProgramme.Items)
        ' Über 90 000 Bytes: die Verbindung scheitert beim Lesen, der Start läuft weiter.
        MyProject.Forms.ProgMain = Nothing
        File.WriteAllText(Path.Combine(Exe, "Datenbank.mdb"), New String("x"c, 100000))
        ' OK closes the first message and Yes answers the second. The 100000-byte file is kept as
        ' OLDDatenbank.mdb, and a fresh database with only "infos" replaces it.
        Antworte(MsgBoxResult.OK, MsgBoxResult.Yes)
        Starten()
        Assert.True(File.Exists(Path.Combine(Exe, "OLDDatenbank.mdb")))
        Assert.Equal({"infos"}, Lesen("name", "info"))
    End Sub

    <Fact>
    Public Sub VeralteteDatenbank_WirdUmbenanntUndZumImportAngeboten()
        Datenbank(Eintrag("Alt A", "A"), Eintrag("Alt B", "B"))
        ' An empty info table makes the database count as outdated. Yes has it renamed to
        ' OLDDatenbank.mdb, replaced by an empty database, and its entries offered for import in
        ' CBLdb2.
        Sql("delete from info")
        Antworte(MsgBoxResult.Yes)
        Starten()
        Dim Editor = MyProject.Forms.DatenbankVerwaltung
        Warten(Function() Editor.CBLdb2.Items.Count = 2)
        Assert.True(File.Exists(Path.Combine(Exe, "OLDDatenbank.mdb")))
        Assert.Equal({"infos"}, Lesen("name", "info"))
        Assert.Empty(Lesen("ProgrammName", "programme"))
        Assert.Equal({"Alt A", "Alt B"}, Editor.CBLdb2.Items.Cast(Of String))
        Assert.Contains("Die Einträge aus der alten Datenbank sind hier aufgelistet!", Meldungen.Last)
    End Sub

    <Fact>
    Public Sub Alle_HaktAlleAnUndAufhebenAlleAb()
        Datenbank(Eintrag("A", "A"), Eintrag("B", "B"))
        Dim Haupt = Starten()
        ' BTNAlles toggles: the first click ticks every entry and shows "Aufheben", the second
        ' clears them and shows "Alle" again.
        Haupt.BTNAlles.PerformClick()
        Assert.Equal(2, Haupt.CLBProgramme.CheckedItems.Count)
        Assert.Equal("Aufheben", Haupt.BTNAlles.Text)
        Haupt.BTNAlles.PerformClick()
        Assert.Equal(0, Haupt.CLBProgramme.CheckedItems.Count)
        Assert.Equal("Alle", Haupt.BTNAlles.Text)
    End Sub

    <Fact>
    Public Sub Suchen_HaktDieEintraegeMitVorhandenemOrdnerAn()
        Directory.CreateDirectory(Path.Combine(AppData, "SpielA"))
        ' Entry A differs from Eintrag in its fifth field, True, and its seventh, 0, with a folder
        ' only under the AppData that ProgrammTest set in APPDATA. The search must still find A,
        ' find B's existing folder, and skip C's missing one, giving indices 0 and 1.
        Datenbank({"A", "SpielA", "", "False", "True", "False", "0", "-1"}, Eintrag("B", Ordner("SpielB")), Eintrag("C", Path.Combine(Profil, "fehlt")))
        Dim Haupt = Starten()
        Haupt.BTNinstall.PerformClick()
        Assert.Equal({0, 1}, Haupt.CLBProgramme.CheckedIndices.Cast(Of Integer))
    End Sub

    <Fact>
    Public Sub Sicherungsordner_WaehlenUndEingeben()
        Datenbank()
        Dim Haupt = Starten()
        Dim Ziel = Ordner("Backup")
        Antworte(Ziel)
        Haupt.BTNwaehlen.PerformClick()
        Assert.Equal(Ziel, Haupt.TBverzeichnis.Text)
        ' A folder chosen in the dialog fills TBverzeichnis and enables backup and restore. A
        ' typed path that does not exist disables both.
        Assert.True(Haupt.BTNsichern.Enabled And Haupt.BTNrestore.Enabled)
        Haupt.TBverzeichnis.Text = Path.Combine(Profil, "fehlt")
        Assert.False(Haupt.BTNsichern.Enabled Or Haupt.BTNrestore.Enabled)
        ' A folder whose name is 101 x's makes the path long. Both buttons stay disabled and the
        ' message about keeping the folder in the root directory appears.
        Haupt.TBverzeichnis.Text = Ordner(New String("x"c, 101))
        Assert.False(Haupt.BTNsichern.Enabled Or Haupt.BTNrestore.Enabled)
        Assert.Contains("Achtung Ihr Sicherungsordner sollte sich im Stammverzeichnis", Meldungen.Last)
    End Sub

    <Fact>
    Public Sub Sichern_KopiertBeideOrdnerUndMerktDasDatum()
        Datenbank(Eintrag("A", Ordner("A1", "a.txt"), Ordner("A2", "b.txt")))
        Dim Haupt = Starten()
        Dim Ziel = Ordner("Backup")
        Haupt.TBverzeichnis.Text = Ziel
        Haupt.CLBProgramme.SetItemChecked(0, True)
        Haupt.BTNsichern.PerformClick()
        Assert.True(File.Exists(Path.Combine(Ziel, "A", "a.txt")))
        ' The first folder is copied to Backup\A and the second to Backup\A-Ordner2, giving 2
        ' copied files in the message.
        Assert.True(File.Exists(Path.Combine(Ziel, "A-Ordner2", "b.txt")))
        Assert.Contains("Profile und Einstellungen wurden gesichert" & vbNewLine & "Es wurden 2 Dateien kopiert", Meldungen.Last)
        ' A successful backup stores today's date in the dir column of info and turns the
        ' last-backup label green. The copy window is hidden again afterwards.
        Assert.Equal(Date.Today, CDate(Lesen("dir", "info")(0)))
        Assert.Equal(Color.Green, Haupt.LabelLastBackup.ForeColor)
        Assert.False(MyProject.Forms.CopyBox.Visible)
    End Sub

    <Fact>
    Public Sub Wiederherstellen_KopiertDieSicherungZurueck()
        Dim Quelle = Ordner("A1")
        Dim Ziel = Ordner("Backup")
        Directory.CreateDirectory(Path.Combine(Ziel, "A"))
        File.WriteAllText(Path.Combine(Ziel, "A", "a.txt"), "gesichert")
        Datenbank(Eintrag("A", Quelle))
        Dim Haupt = Starten()
        Haupt.TBverzeichnis.Text = Ziel
        Haupt.CLBProgramme.SetItemChecked(0, True)
        Haupt.BTNrestore.PerformClick()
        ' Restore copies Backup\A back into the entry's first folder, overwriting its content.
        Assert.Equal("gesichert", File.ReadAllText(Path.Combine(Quelle, "a.txt")))
        Assert.Contains("Profile und Einstellungen wurden wiederhergestellt", Meldungen.Last)
    End Sub

    <Fact>
    Public Sub Kopierfenster_AbbrechenFehlerlisteLogdateiSchliessen()
        Datenbank(Eintrag("A", Ordner("A1", "1.txt", "2.txt", "3.txt")))
        Dim Haupt = Starten()
        Dim Ziel = Ordner("Backup")
        Haupt.TBverzeichnis.Text = Ziel
        Haupt.CLBProgramme.SetItemChecked(0, True)
        Dim Box = MyProject.Forms.CopyBox
        ' The handler cancels as soon as the first file name appears, so only one of the three
        ' files reaches Backup\A. The copy window then shows its close button.
        AddHandler Box.LBLDateiname.TextChanged, Sub() Box.BTNAbbrechen.PerformClick()
        Haupt.BTNsichern.PerformClick()
        Assert.Single(Directory.GetFiles(Path.Combine(Ziel, "A")))
        Assert.StartsWith("Kopieren wurde abgebrochen!", Meldungen.Last)
        Assert.True(Box.BTNClose.Visible)
        Box.CBfehlerLog.Checked = True
        ' Ticking the error-log box grows the window to its maximum height, and unticking shrinks
        ' it to the minimum.
        Assert.Equal(Box.MaximumSize.Height, Box.Height)
        Box.CBfehlerLog.Checked = False
        Assert.Equal(Box.MinimumSize.Height, Box.Height)
        Box.BTNLogDatei.PerformClick()
        ' The log is written into the backup folder as Log.txt, with the program version in it.
        Dim Log = File.ReadAllText(Path.Combine(Ziel, "Log.txt"))
        Assert.Contains("Fehler-Log:", Log)
        Assert.Contains("PEPT-Version: " & Haupt.Version, Log)
        Box.BTNClose.PerformClick()
        Assert.False(Box.Visible)
        Assert.True(Haupt.Visible)
    End Sub

    <Fact>
    Public Sub Info_ZeigtVersionUndCopyright()
        Datenbank()
        Dim Haupt = Starten()
        Haupt.BTNInfo.PerformClick()
        Dim Box = MyProject.Forms.AboutBox
        Assert.True(Box.Visible)
        Assert.Contains(Haupt.Version, Box.LBLVersion.Text)
        Assert.Equal(MyProject.Application.Info.Copyright, Box.LBLCopyright.Text)
    End Sub

    <Fact>
    Public Sub Sichern_NurUpdaten_KopiertNurNeuereDateien()
        Dim Quelle = Ordner("Q", "neu.txt", "alt.txt")
        Dim Ziel = Ordner("Backup")
        Dim Sicherung = Ordner(Path.Combine("Backup", "A"), "neu.txt", "alt.txt")
        For Each d In {"neu.txt", "alt.txt"}
            ' The backup copy of neu.txt is dated 2000, older than the source, so it is replaced
            ' and ends up with the text "neu.txt", which Ordner wrote. alt.txt is dated tomorrow,
            ' newer than the source, so it keeps "gesichert". Both copies carry tomorrow's access
            ' time, so only the write time decides.
            Dim Zeit = If(d = "neu.txt", New Date(2000, 1, 1), Date.Now.AddDays(1))
            File.WriteAllText(Path.Combine(Sicherung, d), "gesichert")
            File.SetLastWriteTime(Path.Combine(Sicherung, d), Zeit)
            File.SetLastAccessTime(Path.Combine(Sicherung, d), Date.Now.AddDays(1)) ' seit der Sicherung gelesen
        Next
        Datenbank(Eintrag("A", Quelle))
        Dim Haupt = Starten()
        Haupt.TBverzeichnis.Text = Ziel
        Haupt.CLBProgramme.SetItemChecked(0, True)
        Haupt.BTNsichern.PerformClick()
        Assert.Equal("neu.txt", File.ReadAllText(Path.Combine(Sicherung, "neu.txt")))
        Assert.Equal("gesichert", File.ReadAllText(Path.Combine(Sicherung, "alt.txt")))
        Haupt.CBNurUpdaten.Checked = False
        ' With CBNurUpdaten cleared, every file is copied regardless of date, so alt.txt is
        ' overwritten too.
        Haupt.BTNsichern.PerformClick()
        Assert.Equal("alt.txt", File.ReadAllText(Path.Combine(Sicherung, "alt.txt")))
    End Sub

    <Fact>
    Public Sub Sichern_FehlenderOrdner_StehtInDerFehlerliste()
        Datenbank(Eintrag("A", Ordner("A1") & "\fehlt"))
        Dim Haupt = Starten()
        Haupt.TBverzeichnis.Text = Ordner("Backup")
        Haupt.CLBProgramme.SetItemChecked(0, True)
        Haupt.BTNsichern.PerformClick()
        Assert.StartsWith("Leider konnten nicht alle Profile und Einstellungen gesichert werden", Meldungen.Last)
        ' A missing source folder is listed in the copy window's error list with a trailing
        ' backslash. The dir column stays empty, so the date is not stored.
        Assert.Contains("-DIR- " & Ordner("A1") & "\fehlt\ wurde nicht gefunden!", MyProject.Forms.CopyBox.LBFehler.Items.Cast(Of String))
        Assert.Equal({""}, Lesen("dir", "info"))
    End Sub

    <Fact>
    Public Sub Sichern_OhneAuswahl_SuchtDieInstalliertenProgramme()
        Dim A1 = Ordner("A1", "a.txt")
        Datenbank(Eintrag("A", A1), Eintrag("B", Ordner("A1") & "\fehlt"))
        Dim Haupt = Starten()
        Dim Ziel = Ordner("Backup")
        Haupt.TBverzeichnis.Text = Ziel
        ' Backing up with nothing ticked first searches for installed entries. Only A, whose
        ' folder exists, gets ticked and copied.
        Haupt.BTNsichern.PerformClick()
        Assert.Equal({0}, Haupt.CLBProgramme.CheckedIndices.Cast(Of Integer))
        Assert.True(File.Exists(Path.Combine(Ziel, "A", "a.txt")))
        Directory.Delete(A1, True)
        Haupt.CLBProgramme.SetItemChecked(0, False)
        ' Once A's folder is gone, the search finds nothing and the no-selection message appears.
        Haupt.BTNsichern.PerformClick()
        Assert.Equal("Achtung, es wurde kein Programm / Spiel ausgewählt", Meldungen.Last)
    End Sub

    <Fact>
    Public Sub Start_FaerbtDieLetzteSicherungNachIhremAlter()
        Datenbank()
        For Each Alter In {14, 24, 25}
            Sql("update info set dir = ?", {CStr(Date.Today.AddDays(-Alter))})
            Dim Haupt = Starten()
            ' Ages below 15 days show green, 15 to 24 dark orange, and 25 or more red. So 14 gives
            ' green, 24 dark orange and 25 red, and the label text contains the stored date.
            Assert.Equal(If(Alter < 15, Color.Green, If(Alter < 25, Color.DarkOrange, Color.Red)), Haupt.LabelLastBackup.ForeColor)
            Assert.Contains(CStr(Date.Today.AddDays(-Alter)), Haupt.LabelLastBackup.Text)
            MyProject.Forms.ProgMain = Nothing
        Next
    End Sub

End Class
