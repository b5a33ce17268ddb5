' Lets the user maintain a Jet database of program entries (table programme) and its key/value
' table info, and import entries from a downloaded web copy or another .mdb file. A single
' OleDbConnection and OleDbCommand serve every database. DatenbankDB1Init, DatenbankDB2Init,
' BTNimportDB_Click and ImportOldDB re-point them, so each load or write works on whichever file
' was set last. Rows are held in index-aligned ArrayLists that mirror the list boxes, edited in
' memory and written back by deleting all rows and inserting them again. A timer flashes the
' button that has pending work, driven by the change, speichern and Settings_changed flags.
Imports System.IO
Imports System.Data.OleDb
Imports System.Timers
Public Class DatenbankVerwaltung
    Dim ImportDatenbankname As String
    Dim DBToolVersion As String
    Dim speichern, blinker As Boolean
    ''' <summary>
    ''' Shared by both databases; only the ConnectionString changes between them, and each method
    ''' opens and closes it around its own work.
    ''' </summary>
    Dim con As New OleDbConnection
    ''' <summary>
    ''' Bound to con once an Init method runs; SetCommand replaces its text and parameters on each
    ''' use, so a parameterised command never carries values from an earlier call.
    ''' </summary>
    Dim DBcmd As New OleDbCommand
    Dim reader As OleDbDataReader
    ''' <summary>
    ''' Application folder with a trailing backslash; database file names are appended straight
    ''' after it.
    ''' </summary>
    Dim Datenbankpath As String = My.Application.Info.DirectoryPath + "\"
    ''' <summary>
    ''' Set only by the Init methods when the file exists; LoadCBLDB1 and LoadCBLDB2 skip reading
    ''' while their flag is False.
    ''' </summary>
    Dim DatenbankDB1OK As Boolean = False
    Dim DatenbankDB2OK As Boolean = False

    'Benutzer Datenbank Einstellungen
    Dim DB1name As New ArrayList
    ''' <summary>
    ''' The eight DB1 lists are index-aligned: position i in each belongs to entry i of LBdb1, so
    ''' every add, remove, sort and clear must touch all of them together.
    ''' </summary>
    Dim DB1ordner1 As New ArrayList
    Dim DB1ordner2 As New ArrayList
    Dim DB1multiordner As New ArrayList
    Dim DB1sysOrdner1 As New ArrayList
    Dim DB1sysOrdner2 As New ArrayList
    Dim DB1sysOrdnerPath1 As New ArrayList
    Dim DB1sysOrdnerPath2 As New ArrayList
    ''' <summary>
    ''' Summary of the user database built by DB1info_Load and shown again on the import tab.
    ''' </summary>
    Dim DB1InfoText As String

    'WebDB Einstellungen
    Dim DB2name As New ArrayList
    ''' <summary>
    ''' Same index-aligned layout as the DB1 lists, filled from the web or imported database and
    ''' shown in CBLdb2.
    ''' </summary>
    Dim DB2ordner1 As New ArrayList
    Dim DB2ordner2 As New ArrayList
    Dim DB2multiordner As New ArrayList
    Dim DB2sysOrdner1 As New ArrayList
    Dim DB2sysOrdner2 As New ArrayList
    Dim DB2sysOrdnerPath1 As New ArrayList
    Dim DB2sysOrdnerPath2 As New ArrayList
    ''' <summary>
    ''' Version that DB1info_write stamps into the info table; DB1info_Load, DB2info_Load and
    ''' BTNimportDB_Click all overwrite it, so the one that ran last decides what is written.
    ''' </summary>
    Dim DB2Version As String
    Dim DB2Datum As Date
    Dim DB2InfoText As String

    'Settings Variablen
    Dim Settings_Name As New ArrayList
    ''' <summary>
    ''' Five index-aligned lists mirroring the info table columns name, version, datum, dir and
    ''' switch; row i of the table is position i of each list.
    ''' </summary>
    Dim Settings_Version As New ArrayList
    Dim Settings_Datum As New ArrayList
    Dim Settings_Dir As New ArrayList
    Dim Settings_Switch As New ArrayList
    ''' <summary>
    ''' True while the settings tab shows values that differ from the stored ones; drives the
    ''' flashing of BTNSaveSettings.
    ''' </summary>
    Dim Settings_changed As Boolean
    ''' <summary>
    ''' Remembers that the bad-character message was already shown, so the timer calling
    ''' Zeichenkontrolle does not repeat it each tick.
    ''' </summary>
    Dim ZeichenNIO As Boolean
    ''' <summary>
    ''' Resolved source folders, built by SetInputOrdner from the text boxes and, for system
    ''' folders, from the base path chosen in the combo boxes.
    ''' </summary>
    Dim InputOrdner1 As String
    Dim InputOrdner2 As String
    ''' <summary>
    ''' Set when a system-folder box is checked, so the next combo selection strips the base path
    ''' from the text box once.
    ''' </summary>
    Dim SysOrdneruebergabe1 As Boolean = False
    Dim SysOrdneruebergabe2 As Boolean = False

    'Datenbank Info
    Dim FreigabeVergleich As Boolean
    ''' <summary>
    ''' True when the edit controls differ from the snapshot in the Temp fields; decides between
    ''' update and "no changes" in EingabeAuswerten.
    ''' </summary>
    Dim change As Boolean
    ''' <summary>
    ''' Snapshot of the edit controls taken by zwischenspeichern and compared by Vergleichen.
    ''' </summary>
    Dim TempName As String
    Dim TempMultiOrdner As Boolean
    Dim TempInputOrdner1 As String
    Dim TempInputOrdner2 As String
    Dim TempSystemOrdner1 As Integer
    Dim TempSystemOrdner2 As Integer
    Dim TempIstSystemOrdner1 As Boolean
    Dim TempIstSystemOrdner2 As Boolean


    '*****1. DB-Öffnen und BTN------------------------------------------------------------------------------------------------------------------------------------

    Private Sub DatenbankVerwaltung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These controls start disabled until an entry is selected, a second database is loaded or
        ' the multi-folder option is checked.
        BTNdel.Enabled = False
        BTNentfernen.Enabled = False
        BTNtransfer.Enabled = False
        BTNrestore.Enabled = False
        CBselectALL.Enabled = False
        BTNOrdner2.Enabled = False
        BTNDBspeichern.Enabled = False
        CBsystemOrdner2.Enabled = False
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        LBLDB2help.Visible = True
        TBProgrammOrdner2.Enabled = False

        ' Restore is offered only when a backup copy already sits in the
        ' ProfileEinstellungenPowerTool subfolder.
        If IO.File.Exists(Datenbankpath + "ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName) Then BTNrestore.Enabled = True
    End Sub
    Private Sub DatenbankVerwaltung_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown


        LBLDB2helpinfo()

        ' The main form stays hidden while this form is open; BTNclose_Click and newVer show it
        ' again.
        ProgMain.Hide()

        ProgMain.SetSysOrdnerComboBox()

        ' The user database must be attached before LoadCBLDB1, which reads through con.
        DatenbankDB1Init()

        LoadCBLDB1()
    End Sub
    Private Sub BTNclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNclear.Click
        ' Reloading from the database discards unsaved edits in the edit controls and clears the
        ' selection.
        LoadCBLDB1()
    End Sub
    Private Sub BTNDBBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDBBackup.Click

        Try

            ' Up to three passes: a pass that finds an old backup deletes it, and the next pass
            ' copies the current database in its place. Example: a backup present in pass 0 is
            ' deleted, then pass 1 copies and exits.
            For x = 0 To 2

                ' If the database file is missing, every pass does nothing and the loop ends in
                ' the error message below.
                If IO.File.Exists(Datenbankpath + "\" + ProgMain.DatenbankName) Then

                    If IO.Directory.Exists(Datenbankpath + "\ProfileEinstellungenPowerTool") = False Then ' <- Existiert der Ordner ProfileEinstellungenPowerTool 

                        IO.Directory.CreateDirectory(Datenbankpath + "\ProfileEinstellungenPowerTool") ' <- Erstelle den Ordner

                        IO.File.Copy(Datenbankpath + "\" + ProgMain.DatenbankName, Datenbankpath + "\ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName) ' <- Datenbank in den Ordner kopieren

                        MsgBox("Datenbanksicherung erfolgreich angelegt", MsgBoxStyle.Information)

                        BTNrestore.Enabled = True

                        Exit Sub

                    Else

                        If IO.File.Exists(Datenbankpath + "\ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName) = False Then ' <- Existiert die Datenbank nicht im Ordner ProfileEinstellungenPowerTool 

                            IO.File.Copy(Datenbankpath + "\" + ProgMain.DatenbankName, Datenbankpath + "\ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName) '<- kopiere die Datenbank in den Ordner

                            MsgBox("Datenbanksicherung erfolgreich angelegt", MsgBoxStyle.Information)

                            BTNrestore.Enabled = True

                            Exit Sub

                        Else

                            IO.File.Delete(Datenbankpath + "\ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName) ' <- Lösche die alte Sicherung

                        End If

                    End If

                End If

            Next

        Catch

        End Try

        ' Reached only when no pass copied successfully, including when a file operation threw and
        ' the Catch left the loop.
        MsgBox("Achtung es ist ein Fehler bei der Sicherung der Datenbank aufgetreten" + vbNewLine + "Alte Datenbanksicherung konnte nicht entfernt werden", MsgBoxStyle.Critical)
    End Sub
    Private Sub BTNWebDBLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNWebDBLaden.Click
        LBLDB2help.Visible = False

        ' A web copy left from an earlier download can be reused without downloading again.
        If IO.File.Exists(Datenbankpath + "\Web" + ProgMain.DatenbankName) = True Then ' <- Existiert die alte Datenbank Web-Pept.mdb

            If MsgBox("Es wurde eine Lokale Update Datenbank gefunden soll diese nun benutzt werden", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                DatenbankDB2Init()

                LoadCBLDB2(True)

                Exit Sub

            End If

        End If

        ' Up to three download attempts. A complete file sets x to 2 so the loop ends after that
        ' pass; an incomplete one asks whether to retry, open the update page or give up.
        For x = 0 To 2

            If IO.File.Exists(Datenbankpath + "\Web" + ProgMain.DatenbankName) = True Then ' <- Existiert die alte Datenbank Web-Pept.mdb

                ' The old copy is removed first so DownloadFile writes a fresh file; if deletion
                ' fails, the check below reports it instead of downloading.
                IO.File.Delete(Datenbankpath + "\Web" + ProgMain.DatenbankName) ' <- Lösche diese

            End If

            Try

                If IO.File.Exists(Datenbankpath + "\Web" + ProgMain.DatenbankName) = False Then ' <- Existiert die alte Datenbank Web-Pept.mdb

                    My.Computer.Network.DownloadFile(ProgMain.WebURL + "/Web" + ProgMain.DatenbankName, Datenbankpath + "\Web" + ProgMain.DatenbankName)

                Else

                    MsgBox("Achtung Temp. Datenbank konnte nicht gelöscht werden!" + vbNewLine + Datenbankpath + "\Web" + ProgMain.DatenbankName)

                End If

            Catch ex As Exception

                MsgBox(ex.Message)

            End Try

            If IO.File.Exists(Datenbankpath + "\Web" + ProgMain.DatenbankName) = True Then ' Existiert die Web Datenbank 

                Dim InfoDB As New System.IO.FileInfo(Datenbankpath + "\Web" + ProgMain.DatenbankName)

                ' Files under 100000 bytes count as a broken download. Example: a 40000-byte file
                ' triggers the prompt, a 2 MB file is loaded.
                If InfoDB.Length < 100000 Then ' die WebDB ist kleiner als 100KB Größe

                    Select Case MsgBox("Achtung, die WebDatenbank wurde nicht vollständig heruntergeladen!" + vbNewLine + vbNewLine +
                                       "Sollte das Problem auch weiterhin auftreten laden Sie die Datenbank" + vbNewLine +
                                       "bitte manuell und kopieren Sie in das PEPT Verzeichnis" + vbNewLine +
                                       "" + Datenbankpath + "" + vbNewLine + vbNewLine +
                                       "Möchten Sie es noch einmal Versuchen? <Ja>" + vbNewLine +
                                       "oder möchten Sie jetzt die Update Seite aufrufen" + vbNewLine +
                                       "und die Datenbank manuell downloaden? <Nein>", MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2, "Fehler bei DB Download")

                        Case MsgBoxResult.Yes

                            ' On the last attempt a Yes also opens the update page, because no
                            ' further pass follows.
                            If x = 2 Then ' <- Aufruf der Webseite wenn keine weiteren Versuche mehr vorhanden

                                Try

                                    Process.Start(ProgMain.WebURL)

                                Catch ex As Exception

                                End Try

                                Exit Select

                            Else

                                Exit Select

                            End If

                        Case MsgBoxResult.No

                            Try

                                Process.Start(ProgMain.WebURL)

                            Catch ex As Exception

                            End Try

                            ' Leaves the retry loop after opening the page; nothing is loaded.
                            Exit For

                        Case MsgBoxResult.Cancel

                            Exit Sub

                    End Select

                Else

                    ' Setting the loop variable to its upper bound ends the For after this pass:
                    ' Next raises it to 3, which exceeds 2.
                    x = 2

                    DatenbankDB2Init()

                    LoadCBLDB2(True)

                    CBselectALL.Enabled = True

                End If

            End If

        Next

    End Sub
    Private Sub BTNclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNclose.Click

        Try

            ' The downloaded web copy is removed on close whatever happened; failures are ignored.
            If IO.File.Exists(Datenbankpath + "Web" + ProgMain.DatenbankName) Then

                IO.File.Delete(Datenbankpath + "Web" + ProgMain.DatenbankName)

            End If

        Catch

        End Try

        Try

            If IO.File.Exists(Datenbankpath + "OLD" + ProgMain.DatenbankName) Then '<- Wenn Alte DB vorhanden ist.

                ' The old copy is deleted only after the user confirms; a file still present
                ' afterwards is reported.
                If MsgBox("Es wurde eine alte Datenbank gefunden!" + vbNewLine + vbNewLine + Datenbankpath + "OLD" + ProgMain.DatenbankName + vbNewLine + vbNewLine + "Soll die alte Datenbank jetzt gelöscht werden ?" + vbNewLine, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "Alte Datenbank gefunden") = MsgBoxResult.Yes Then ' Sicherheitsabfrage

                    IO.File.Delete(Datenbankpath + "OLD" + ProgMain.DatenbankName) '<- Lösche die alte Datenbank

                    If IO.File.Exists(Datenbankpath + "OLD" + ProgMain.DatenbankName) Then ' wenn die alte Datenbank noch existiert

                        MsgBox("Datenbank konnte nicht gelöscht werden", MsgBoxStyle.Critical)

                    End If

                End If
            End If

        Catch

        End Try

        ' After this form closes, the main form is shown again and reloads its own data through
        ' its DatenbankInit and LoadCBL.
        Me.Close()

        ProgMain.Show()

        ProgMain.DatenbankInit()

        ProgMain.LoadCBL()

    End Sub
    Private Sub BTNDBspeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNDBspeichern.Click

        ' con may still point at the web or imported database, so it is re-pointed at the user
        ' database before the table is rewritten.
        DatenbankDB1Init()

        Try

            con.Open()

            ' The whole table is replaced: all rows are deleted here and the in-memory lists are
            ' inserted again below, so entries removed from the lists vanish from the database.
            DBcmd.CommandText = "delete from programme " '<- Alte Einträge löschen

            DBcmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox("Alte Daten löschen: " + ex.Message, MsgBoxStyle.OkOnly)

        End Try

        con.Close()

        ' The list box count bounds the loop, relying on LBdb1 and the DB1 lists staying aligned.
        ' Apostrophes are stored as the marker ##39##, which the readers turn back.
        For ii As Integer = 0 To LBdb1.Items.Count - 1 '<- Neue Einträge schreiben

            Try

                con.Open()

                SetCommand("insert into programme(ProgrammName, ProgrammOrdner1, ProgrammOrdner2, MultiOrdner, SystemOrdner1, SystemOrdner2, SysOrdnerPath1 ,SysOrdnerPath2)values (?, ?, ?, ?, ?, ?, ?, ?)",
                           DB1name(ii).Replace("'", "##39##") & "", DB1ordner1(ii).Replace("'", "##39##") & "", DB1ordner2(ii).Replace("'", "##39##") & "",
                           DB1multiordner(ii) & "", DB1sysOrdner1(ii) & "", DB1sysOrdner2(ii) & "", DB1sysOrdnerPath1(ii) & "", DB1sysOrdnerPath2(ii) & "")

                DBcmd.ExecuteNonQuery()

            Catch ex As Exception

                MsgBox(ex.Message)

            End Try

            DBcmd.Parameters.Clear()

            con.Close()

        Next

        ' Clearing speichern stops the flashing save button.
        speichern = False

        ' Stamps the info table with today's date and DB2Version; after a web load without another
        ' load in between, that is the version read from the web database.
        DB1info_write()

        Threading.Thread.Sleep(250)

        ' Switching tabs fires TabControlEditDB_SelectedIndexChanged, which re-attaches and
        ' reloads the user database.
        TabControlEditDB.SelectedIndex = 0

        BTNDBspeichern.BackColor = Color.Empty
        BTNDBspeichern.UseVisualStyleBackColor = True

        CBselectALL.Checked = False
        CBselectALL.Enabled = False

    End Sub


    '*****2. Benutzer Datenbank bearbeiten----------------------------------------------------------------------------------------------------------------------

    '******************************Benutzer DB öffnen***************************************************************
    '*****Datenbank in con Speicher laden
    Public Sub DatenbankDB1Init() ' <- Gibt den Speicher con frei und verbindet diesen mit Datenbank
        ' Only re-points con when the file exists; otherwise con keeps the database it pointed at
        ' before and DatenbankDB1OK keeps its previous value.
        If IO.File.Exists(Datenbankpath + ProgMain.DatenbankName) = True Then

            con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Datenbankpath + ProgMain.DatenbankName

            DBcmd.Connection = con

            DatenbankDB1OK = True

        Else

            MsgBox("Achtung, es wurde keine Datenbank gefunden!", MsgBoxStyle.Critical, "Achtung")

        End If
    End Sub
    '******************************Benutzer einlesen************************************************************
    '*****Lesen der Datenbank einträge
    Public Sub LoadCBLDB1() '<- Liest alle Daten aus der Datenbank ein

        If DatenbankDB1OK Then

            Try    '<- alle Einträge einlesen

                ' AusgabeDB1 runs ExecuteReader on this open connection; con.Close below runs
                ' whether or not reading failed.
                con.Open()

                DBcmd.CommandText = "select * from programme"

                AusgabeDB1()

            Catch ex As Exception

                MsgBox(ex.Message)


            End Try

            con.Close()

        End If

        ' Runs even if the list could not be read, so the info label and Settings lists are
        ' refreshed from the info table.
        DB1info_Load()

        TBName.Text = ""
        TBProgrammOrdner1.Text = ""
        TBProgrammOrdner2.Text = ""
        CBMultiOrdner.Checked = False
        CBsystemOrdner1.Checked = False
        CBsystemOrdner2.Checked = False
        TBName.Enabled = True
        ' change and FreigabeVergleich are reset here, together with the controls, so the edit
        ' state starts clean after every reload.
        change = False
        FreigabeVergleich = False
        BTNtest.BackColor = Color.Empty
        BTNtest.UseVisualStyleBackColor = True
        BTNdel.Enabled = False
        LBdb1.SelectedIndex = -1
        ComboBox1.SelectedIndex = -1
        ComboBox2.SelectedIndex = -1

    End Sub
    '******************************Benutzer Ausgabe*************************************************************
    '*****Ausgabe von readr in die Listbox und ArrayList
    Public Sub AusgabeDB1()

        ' Clears and refills all eight DB1 lists and the list box in one pass, so their indices
        ' stay aligned; the marker ##39## is turned back into an apostrophe in the text columns.
        reader = DBcmd.ExecuteReader

        LBdb1.Items.Clear()

        DB1name.Clear()
        DB1ordner1.Clear()
        DB1ordner2.Clear()
        DB1multiordner.Clear()
        DB1sysOrdner1.Clear()
        DB1sysOrdner2.Clear()
        DB1sysOrdnerPath1.Clear()
        DB1sysOrdnerPath2.Clear()

        Do While reader.Read

            LBdb1.Items.Add(reader("ProgrammName").ToString.Replace("##39##", "'"))

            DB1name.Add(reader("ProgrammName").ToString.Replace("##39##", "'"))

            DB1ordner1.Add(reader("ProgrammOrdner1").ToString.Replace("##39##", "'"))

            DB1ordner2.Add(reader("ProgrammOrdner2").ToString.Replace("##39##", "'"))

            ' The flag and index columns are added as raw database values, not strings; the write
            ' paths turn them back into text with & "".
            DB1multiordner.Add(reader("MultiOrdner"))

            DB1sysOrdner1.Add(reader("SystemOrdner1"))

            DB1sysOrdner2.Add(reader("SystemOrdner2"))

            DB1sysOrdnerPath1.Add(reader("SysOrdnerPath1"))

            DB1sysOrdnerPath2.Add(reader("SysOrdnerPath2"))

        Loop

        reader.Close()

        ' Warns about every entry whose source folder still contains the placeholder words.
        AufEingabePrüfen()

    End Sub
    '******************************Benutzer Sortieren****************************************************************
    '*****Schreiben der Datenbank einträge 

    Private Sub BTNSortieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSortieren.Click

        Dim TempArray() As String

        '*****alphabetisch Sortieren------------------------------------------

        Dim i As Integer

        ' With no entries this is a zero-length array, and the loops below do nothing.
        Dim AzArray(DB1name.Count - 1) As String

        For i = 0 To DB1name.Count - 1

            ' Each entry becomes one string with fields joined by |, so sorting the strings orders
            ' entries by name first and uses later fields only to break ties. Zeichenkontrolle
            ' rejects | in names and folders, which keeps Split below returning eight fields.
            AzArray(i) = DB1name(i) & "|" & DB1ordner1(i) & "|" & DB1ordner2(i) & "|" & DB1multiordner(i) & "|" & DB1sysOrdner1(i) & "|" & DB1sysOrdner2(i) & "|" & DB1sysOrdnerPath1(i) & "|" & DB1sysOrdnerPath2(i)

        Next

        ' Array.Sort on strings uses the default comparison of the current culture. Example:
        ' "beta|..." and "Alpha|..." come back as Alpha, then beta.
        Array.Sort(AzArray) '<- Sortieren

        DB1name.Clear()

        DB1ordner1.Clear()

        DB1ordner2.Clear()

        DB1multiordner.Clear()

        DB1sysOrdner1.Clear()

        DB1sysOrdner2.Clear()

        DB1sysOrdnerPath1.Clear()

        DB1sysOrdnerPath2.Clear()


        For i = 0 To AzArray.Count - 1

            ' After splitting, the flag and index fields come back as strings such as "True" or
            ' "3" rather than their database types.
            TempArray = AzArray(i).Split("|") '<- Array Bilden und mit Split aufteilen

            DB1name.Add(TempArray(0)) '<- Neue Eingaben an die Datensätze anhängen alphabetisch sortiert

            DB1ordner1.Add(TempArray(1))

            DB1ordner2.Add(TempArray(2))

            DB1multiordner.Add(TempArray(3))

            DB1sysOrdner1.Add(TempArray(4))

            DB1sysOrdner2.Add(TempArray(5))

            DB1sysOrdnerPath1.Add(TempArray(6))

            DB1sysOrdnerPath2.Add(TempArray(7))

        Next

        ' Asks before rewriting the database; only a Yes reloads the list box in the new order.
        DB1AlleDatenschreiben()

    End Sub
    Private Sub BTNtransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNtransfer.Click

        ' Only checked entries of the second database are copied; CheckedIndices maps each checked
        ' row back to its position in the DB2 lists.
        If CBLdb2.CheckedItems.Count > 0 Then '<- Selektieren zu übertragende Einträge aus DB#2

            Dim i, ii As Integer

            For i = 0 To CBLdb2.CheckedItems.Count - 1

                For ii = 0 To LBdb1.Items.Count - 1

                    ' Names must match exactly, including case. A duplicate stops the whole
                    ' transfer, but entries handled before it in this call are already appended.
                    ' The inner bound grows as entries are added, so later checked entries are
                    ' also compared with ones added earlier in this call.
                    If DB1name(ii) = DB2name(CBLdb2.CheckedIndices(i)) Then MsgBox("Achtung der Eintrag: """ & DB2name(CBLdb2.CheckedIndices(i)) & """" & " ist schon vorhanden!", MsgBoxStyle.Critical, "Hinzufügen abgebrochen") : Exit Sub

                Next

                ' The prefix marks entries not yet saved; BTNentfernen_Click and
                ' LBdb1_SelectedIndexChanged use it to decide what may be removed.
                LBdb1.Items.Add("Neu! - " & CBLdb2.CheckedItems(i)) 'übertrage die Namen

                DB1name.Add(DB2name(CBLdb2.CheckedIndices(i))) '<- Übertrage die Datensätze

                DB1ordner1.Add(DB2ordner1(CBLdb2.CheckedIndices(i)))

                DB1ordner2.Add(DB2ordner2(CBLdb2.CheckedIndices(i)))

                DB1multiordner.Add(DB2multiordner(CBLdb2.CheckedIndices(i)))

                DB1sysOrdner1.Add(DB2sysOrdner1(CBLdb2.CheckedIndices(i)))

                DB1sysOrdner2.Add(DB2sysOrdner2(CBLdb2.CheckedIndices(i)))

                DB1sysOrdnerPath1.Add(DB2sysOrdnerPath1(CBLdb2.CheckedIndices(i)))

                DB1sysOrdnerPath2.Add(DB2sysOrdnerPath2(CBLdb2.CheckedIndices(i)))

            Next

            For i = 0 To CBLdb2.Items.Count - 1

                CBLdb2.SetItemCheckState(i, CheckState.Unchecked)

            Next

            ' Makes the timer flash the save button and keeps sorting disabled until the list is
            ' written.
            speichern = True

        End If

    End Sub
    Private Sub BTNentfernen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNentfernen.Click

        ' Removes from the highest selected index down, so each removal leaves the lower selected
        ' indices pointing at the same entries.
        Dim i As Integer = LBdb1.SelectedItems.Count - 1

        Do Until i < 0

            DB1name.RemoveAt(LBdb1.SelectedIndices(i)) '<- Selektierte Datensätze entfernen

            DB1ordner1.RemoveAt(LBdb1.SelectedIndices(i))

            DB1ordner2.RemoveAt(LBdb1.SelectedIndices(i))

            DB1multiordner.RemoveAt(LBdb1.SelectedIndices(i))

            DB1sysOrdner1.RemoveAt(LBdb1.SelectedIndices(i))

            DB1sysOrdner2.RemoveAt(LBdb1.SelectedIndices(i))

            DB1sysOrdnerPath1.RemoveAt(LBdb1.SelectedIndices(i))

            DB1sysOrdnerPath2.RemoveAt(LBdb1.SelectedIndices(i))

            LBdb1.Items.RemoveAt(LBdb1.SelectedIndices(i))

            i -= 1

        Loop

        BTNentfernen.Enabled = False

        ' Each pass overwrites speichern, so the value left is decided by the last list item;
        ' transferred entries are appended at the end.
        For Each Item As Object In LBdb1.Items

            If Item.ToString.Contains("Neu! - ") Then '<- Sind neue Einträge enthalten dann dürfen diese geändert werden

                speichern = True

            Else

                speichern = False

            End If

        Next


    End Sub
    Private Sub BTNdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNdel.Click

        If TBName.Text = "" Then

            MsgBox("Bitte einen Datensatz auswählen", MsgBoxStyle.Exclamation)

            Exit Sub

        Else

            If MsgBox("Wollen Sie den ausgewählten Datensatz wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        End If

        Try

            con.Open()

            ' Deletes by name, so every row whose stored name matches is removed; the name is
            ' escaped the same way as on insert so it matches the stored text.
            SetCommand("delete from programme where ProgrammName = ?", DB1name(LBdb1.SelectedIndex).Replace("'", "##39##") & "")

            DBcmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        DBcmd.Parameters.Clear()

        con.Close()

        ' Refreshes the info date before reloading the list.
        DB1info_write()

        LoadCBLDB1()

        Exit Sub

    End Sub
    Private Sub BTNrestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNrestore.Click

        ' A file with the same name but extension ldb marks the database as open elsewhere.
        ' Example: "X.mdb" loses its last three characters and gains "ldb", giving "X.ldb".
        If IO.File.Exists(Datenbankpath + ProgMain.DatenbankName.Remove(ProgMain.DatenbankName.Length - 3, 3) + "ldb") Then

            MsgBox("Die Datenbank ist gesperrt und kann nicht Wiederhergestellt werden!" + vbNewLine +
                   "Bitte versuchen Sie es zu einem späteren Zeitpunkt noch einmal.", MsgBoxStyle.Critical)

            Exit Sub

        End If

        ' Up to three tries to delete the live database and copy the backup in its place; a
        ' successful copy reloads the lists and returns.
        For x = 0 To 2

            If IO.File.Exists(Datenbankpath + "ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName) Then

                If IO.File.Exists(Datenbankpath + ProgMain.DatenbankName) Then

                    Try

                        IO.File.Delete(Datenbankpath + ProgMain.DatenbankName)

                    Catch

                        MsgBox("Achtung Datenbank konnte nicht gelöscht werden!" + vbNewLine + "Wiederherstellung der Datenbanksicherung nicht möglich!", MsgBoxStyle.Critical, "Fehler bei Wiederherstellung")

                    End Try

                End If

                If IO.File.Exists(Datenbankpath + ProgMain.DatenbankName) = False Then

                    Try

                        IO.File.Copy(Datenbankpath + "ProfileEinstellungenPowerTool\" + ProgMain.DatenbankName, Datenbankpath + ProgMain.DatenbankName)

                        MsgBox("Datenbanksicherung erfolgreich wiederhergestellt", MsgBoxStyle.Information)

                        DatenbankDB1Init()

                        LoadCBLDB1()

                        Exit Sub

                    Catch

                        MsgBox("Achtung Datenbank konnte nicht kopiert werden!" + vbNewLine + "Wiederherstellung der Datenbanksicherung nicht möglich!", MsgBoxStyle.Critical, "Fehler bei Wiederherstellung")

                    End Try

                End If

            End If

        Next

        ' Reached when no try succeeded or no backup exists; restore stays disabled until a new
        ' backup is made.
        BTNrestore.Enabled = False

    End Sub
    Private Sub BTNtest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNtest.Click

        EingabeAuswerten()

    End Sub
    Private Sub BTNHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNHilfe.Click

        HelpBox.Show()

    End Sub
    Private Sub BTNOrdner1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOrdner1.Click

        ' A snapshot is taken first so Vergleichen can tell whether the chosen folder changed
        ' anything.
        zwischenspeichern()

        FreigabeVergleich = True

        Dim Verzeichnis As String = Nothing

        ' A cancelled dialog leaves Verzeichnis as Nothing, which empties the text box.
        FolderBrowser(Verzeichnis, False)

        TBProgrammOrdner1.Text = Verzeichnis

        ' With no name yet, the last non-empty path segment becomes the name. Example:
        ' "D:\Spiele\Demo" gives "Demo", and "D:\" splits into "D:" and "" and gives "D:".
        If TBName.Text = Nothing AndAlso Not TBProgrammOrdner1.Text = Nothing Then

            Dim InputOrdner1Array() As String

            InputOrdner1Array = TBProgrammOrdner1.Text.Split("\")

            For i As Integer = InputOrdner1Array.Count - 1 To 0 Step -1

                If InputOrdner1Array(i) = Nothing Then Continue For

                TBName.Text = InputOrdner1Array(i)

                Exit For

            Next

        End If

        Vergleichen()

    End Sub
    Private Sub BTNOrdner2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOrdner2.Click

        zwischenspeichern()

        FreigabeVergleich = True

        Dim Verzeichnis As String = Nothing

        FolderBrowser(Verzeichnis, False)

        TBProgrammOrdner2.Text = Verzeichnis

        Vergleichen()

        Exit Sub

    End Sub


    '******************************Benutzer EingabeAuswerten*******************************************************************

    Public Sub AufEingabePrüfen()

        For i As Integer = 0 To DB1ordner1.Count - 1

            Dim TestString As String = DB1ordner1(i)

            ' Both words are matched case-insensitively anywhere in the folder text.
            If TestString.ToLower.Contains("bitte") And TestString.ToLower.Contains("angeben") Then

                MsgBox("Bitte für " & DB1name(i) & " den Quellordner angeben!", MsgBoxStyle.Information)

            End If

        Next

    End Sub
    Public Sub EingabeAuswerten()

        If TBName.Text = "" Then MsgBox("Bitte geben Sie einen Name an!", MsgBoxStyle.Critical) : Exit Sub

        ' When ProgMain.VistaW7 is False, combo indices above 4 are refused; SetSystemOrdner maps
        ' index 5 to ProgMain.SavedGames.
        If ProgMain.VistaW7 = False Then

            If ComboBox1.SelectedIndex > 4 Or ComboBox2.SelectedIndex > 4 Then MsgBox("Dieser SystemOrdner ist in Windows XP nicht verfügbar", MsgBoxStyle.Critical, "SystemOrdner") : Exit Sub

        End If

        If TBProgrammOrdner1.Text = "" Then MsgBox("Bitte geben Sie einen Quell-Ordner ein!", MsgBoxStyle.Critical) : Exit Sub

        ' Resolves the folders before the existence checks, so a system-folder entry is checked as
        ' base path plus relative text.
        SetInputOrdner()

        If IO.Directory.Exists(InputOrdner1) = False Then MsgBox("Der eingegeben Quell-Ordner:" + vbNewLine + InputOrdner1 + vbNewLine + "konnte nicht gefunden werden!", MsgBoxStyle.Critical, "Fehler") : Exit Sub

        If CBMultiOrdner.Checked Then

            If TBProgrammOrdner2.Text = "" Then MsgBox("Bitte geben Sie einen Zusatz Quell-Ordner ein!", MsgBoxStyle.Critical) : Exit Sub

            If IO.Directory.Exists(InputOrdner2) = False Then MsgBox("Der eingegeben Zusatz Quell-Ordner:" + vbNewLine + InputOrdner2 + vbNewLine + "konnte nicht gefunden werden!", MsgBoxStyle.Critical, "Fehler") : Exit Sub

        End If

        ' An edit needs both a detected change and a selected entry; with no selection the input
        ' is treated as a new entry.
        If change And LBdb1.SelectedIndex >= 0 Then '<- Wenn eine Änderung vorgenommen wurde

            If MsgBox("Die Änderungen sind OK!" + vbNewLine + vbNewLine + "Möchten Sie jetzt die Änderung in der Datenbank abspeichern?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Änderungen OK") = MsgBoxResult.Yes Then

                EintragÄndern()

                change = False

                TBName.Enabled = True

                BTNtest.BackColor = Color.Empty
                BTNtest.UseVisualStyleBackColor = True

            End If

        ElseIf LBdb1.SelectedIndex < 0 Then '<- Wenn ein Neueintrag vorgenommen wurde

            For i As Integer = 0 To DB1name.Count - 1

                ' New names are compared case-insensitively, so "Demo" and "demo" count as the
                ' same.
                If DB1name(i).ToLower = TBName.Text.ToLower Then MsgBox("Der eingegebene Name wird bereits verwendet!", MsgBoxStyle.Critical, "Name wird bereits verwendet") : Exit Sub

            Next

            If MsgBox("Die neuen Eingaben sind OK!" + vbNewLine + vbNewLine + "Möchten Sie den neuen Datensatz jetzt der Datenbank abspeichern?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Neue Eingabe OK") = MsgBoxResult.Yes Then

                EintragEinfügen()

                TBName.Enabled = True

            End If

        Else

            ' A selected entry without changes only reloads the list, which clears the edit
            ' controls.
            MsgBox("Die Eingaben sind OK!" + vbNewLine + "Keine Änderungen gefunden!", MsgBoxStyle.Information, "Eingabe OK")

            LoadCBLDB1()

        End If

    End Sub
    Public Sub EintragÄndern()

        Try

            con.Open()

            ' The row is found by its old name from DB1name, so renaming works. Values bind to the
            ' ? placeholders in order, the ninth being the old name. Flags go in as "True" or
            ' "False" text and an unset combo as "-1".
            SetCommand("update Programme set ProgrammName = ?, ProgrammOrdner1 = ?, ProgrammOrdner2 = ?, MultiOrdner = ?, SystemOrdner1 = ?, SystemOrdner2 = ?, SysOrdnerPath1 = ?, SysOrdnerPath2 = ?  where ProgrammName = ?",
                       TBName.Text.Replace("'", "##39##"), TBProgrammOrdner1.Text.Replace("'", "##39##"), TBProgrammOrdner2.Text.Replace("'", "##39##"),
                       CBMultiOrdner.Checked & "", CBsystemOrdner1.Checked & "", CBsystemOrdner2.Checked & "", ComboBox1.SelectedIndex & "", ComboBox2.SelectedIndex & "",
                       DB1name(LBdb1.SelectedIndex).ToString.Replace("'", "##39##"))

            DBcmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try
        DBcmd.Parameters.Clear()
        con.Close()

        DB1info_write()

        LoadCBLDB1()

    End Sub
    Public Sub EintragEinfügen()

        Try

            con.Open()

            ' Same column order and encoding as the update, without the key parameter.
            SetCommand("insert into programme(ProgrammName, ProgrammOrdner1, ProgrammOrdner2, MultiOrdner, SystemOrdner1, SystemOrdner2, SysOrdnerPath1 ,SysOrdnerPath2)values (?, ?, ?, ?, ?, ?, ?, ?)",
                       TBName.Text.Replace("'", "##39##"), TBProgrammOrdner1.Text.Replace("'", "##39##"), TBProgrammOrdner2.Text.Replace("'", "##39##"),
                       CBMultiOrdner.Checked & "", CBsystemOrdner1.Checked & "", CBsystemOrdner2.Checked & "", ComboBox1.SelectedIndex & "", ComboBox2.SelectedIndex & "")

            DBcmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        DBcmd.Parameters.Clear()

        con.Close()

        ' Each write path calls DB1info_write and then LoadCBLDB1, so the info date is current and
        ' the lists match the database again.
        DB1info_write()

        LoadCBLDB1()


        Exit Sub

    End Sub
    ''' <summary>
    ''' On cancel, Verzeichnis keeps the value passed in, so callers passing Nothing clear their
    ''' text box.
    ''' </summary>
    Public Sub FolderBrowser(ByRef Verzeichnis As String, ByVal NewFolderButton As Boolean)  '<- Ordnerauswahl

        Dim FolderBrowserDialog As New Windows.Forms.FolderBrowserDialog

        With FolderBrowserDialog

            .Description = "Bitte geben Sie den Quell Ordner an"

            ' Browsing starts at the computer root; ShowNewFolderButton comes from the caller.
            .RootFolder = System.Environment.SpecialFolder.MyComputer

            .ShowNewFolderButton = NewFolderButton

        End With

        If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            Verzeichnis = FolderBrowserDialog.SelectedPath

        End If

        FolderBrowserDialog.Dispose()

    End Sub


    '*****3. Web Datenbank bearbeiten----------------------------------------------------------------------------------------------------------------------

    Private Sub BTNimportDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNimportDB.Click

        Dim OpenDB As New OpenFileDialog

        ' The import dialog starts in the process's current directory.
        Dim StartVerzeichnis As String = My.Computer.FileSystem.CurrentDirectory

        With OpenDB

            .Filter = "PEPT-Datenbank (*.mdb)|*.mdb"

            .Title = "Hier der Name des Fensters"

            .InitialDirectory = StartVerzeichnis

            .FilterIndex = 1

        End With

        If OpenDB.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            LBLDB2help.Visible = False

            If IO.File.Exists(OpenDB.FileName) = True Then

                ' Points the shared connection at the chosen file, so everything until the next
                ' Init works on it.
                con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenDB.FileName

                DBcmd.Connection = con

                DatenbankDB2OK = True

                CBselectALL.Enabled = True

            Else

                MsgBox("Achtung, es wurde keine Datenbank gefunden!", MsgBoxStyle.Critical, "Achtung")

            End If

            ' Runs even when the file was missing; DatenbankDB2OK then keeps its previous value.
            LoadCBLDB2(True)

        End If

        ' Settings_Name holds the user database's info rows, because DB2info_Load does not fill
        ' it. DB2Version is therefore reset to the user database's own version even after
        ' DB2info_Load set the imported one. This also runs when the dialog was cancelled.
        Dim altDBVersion As String = "0.0" '** Gibt die alt DB Version per Datbank laden Funktion aus

        Dim i As Integer

        If Settings_Name.Count > 0 Then

            For i = 0 To Settings_Name.Count - 1

                If Settings_Name(i).ToString.ToLower = "infos" Then

                    altDBVersion = Settings_Version(i)

                End If
            Next
        End If

        DB2Version = altDBVersion

    End Sub

    Public Sub DatenbankDB2Init()


        ' Attaches the downloaded web copy; as in DatenbankDB1Init, con is left untouched when the
        ' file is missing.
        If IO.File.Exists(Datenbankpath + "Web" + ProgMain.DatenbankName) = True Then

            con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Datenbankpath + "Web" + ProgMain.DatenbankName

            DBcmd.Connection = con

            DatenbankDB2OK = True

        Else

            MsgBox("Achtung, es wurde keine Datenbank gefunden!", MsgBoxStyle.Critical, "Achtung")

        End If
    End Sub
    ''' <summary>
    ''' DB2InfoLaden is False only for ImportOldDB, whose database is read without its info table.
    ''' </summary>
    Public Sub LoadCBLDB2(ByVal DB2InfoLaden As Boolean)

        If DatenbankDB2OK Then

            Try

                con.Open()

                DBcmd.CommandText = "select * from programme"

                AusgabeDB2()

            Catch ex As Exception

                MsgBox(ex.Message)

            End Try

            con.Close()

        End If

        If DB2InfoLaden = True Then

            DB2info_Load()

        End If

    End Sub
    Public Sub AusgabeDB2()

        ' Mirrors AusgabeDB1 for the second database, filling CBLdb2 and the DB2 lists in the same
        ' index order.
        reader = DBcmd.ExecuteReader

        CBLdb2.Items.Clear()
        DB2name.Clear()
        DB2ordner1.Clear()
        DB2ordner2.Clear()
        DB2multiordner.Clear()
        DB2sysOrdner1.Clear()
        DB2sysOrdner2.Clear()
        DB2sysOrdnerPath1.Clear()
        DB2sysOrdnerPath2.Clear()

        Do While reader.Read

            CBLdb2.Items.Add(reader("ProgrammName").ToString.Replace("##39##", "'"))

            DB2name.Add(reader("ProgrammName").ToString.Replace("##39##", "'"))

            DB2ordner1.Add(reader("ProgrammOrdner1").ToString.Replace("##39##", "'"))

            DB2ordner2.Add(reader("ProgrammOrdner2").ToString.Replace("##39##", "'"))

            DB2multiordner.Add(reader("MultiOrdner"))

            DB2sysOrdner1.Add(reader("SystemOrdner1"))

            DB2sysOrdner2.Add(reader("SystemOrdner2"))

            DB2sysOrdnerPath1.Add(reader("SysOrdnerPath1"))

            DB2sysOrdnerPath2.Add(reader("SysOrdnerPath2"))

        Loop

        reader.Close()

    End Sub
    Public Sub DB2info_Load()
        Try

            con.Open()

            DBcmd.CommandText = "select * from info"

            reader = DBcmd.ExecuteReader


            ' Only the first info row is read; its version, toolversion and datum columns describe
            ' the web database.
            reader.Read()

            DB2Version = reader("version")

            DBToolVersion = reader("toolversion")

            DB2InfoText = "Web/Import Datenbank:" + vbNewLine + vbNewLine + CStr(DB2name.Count) + " Datenbank Einträge" + vbNewLine + "Datenbank Version: V." + DB2Version + vbNewLine + "Letzte Änderung: " & reader("datum")

            reader.Close()

            LBLDB2Info.Text = DB2InfoText + vbNewLine + vbNewLine + vbNewLine + DB1InfoText

        Catch

            ' Any failure, including an empty info table, leaves this text; DB2Version and
            ' DBToolVersion keep the values set before the failing statement.
            LBLDB2Info.Text = "keine Datenbank Infos gefunden"

        End Try

        con.Close()

        ' Runs after any outcome, comparing against DBToolVersion as it stands.
        newVer()

    End Sub
    Public Sub ImportOldDB()

        ' The connection is re-pointed only when the OLD copy exists; the list load below runs in
        ' both cases.
        If IO.File.Exists(Datenbankpath + "OLD" + ProgMain.DatenbankName) Then

            LBLDB2help.Visible = False

            con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Datenbankpath + "OLD" + ProgMain.DatenbankName

            DBcmd.Connection = con

            DatenbankDB2OK = True

            CBselectALL.Enabled = True

        End If

        LoadCBLDB2(False)

        LBLDB2Info.Text = "OLDDatenbank:" + vbNewLine + "Ihre Einträge aus der alten Datenbank"

        MsgBox("Die Einträge aus der alten Datenbank sind hier aufgelistet!" + vbNewLine + "Bitte wählen Sie die Einträge die Sie importieren möchten." + vbNewLine, MsgBoxStyle.Information, "Importieren von Einträgen")

    End Sub
    Public Sub LBLDB2helpinfo()

        LBLDB2help.Text = "Info:" + vbNewLine + vbNewLine +
            "Klicken Sie auf den Button ""Web Datenbank laden"" oder ""Datenbank Importieren"" damit eine aktuelle Datenbank aus dem Internet geladen bzw. eine andere Datenbank importiert wird." + vbNewLine + vbNewLine +
            "In der neuen Liste können Sie dann Einträge auswählen und über den Button ""Eintrag hinzufügen (<<)"" in Ihre Liste importieren." + vbNewLine + vbNewLine +
            "Neue Einträge ""Neu! - "" in der Liste können über den Button " + vbNewLine +
            """Eintrag entfernen (>>)"" auch wieder entfernt werden." + vbNewLine + vbNewLine +
            "Haben Sie alle Einträge die Sie benötigen hinzugefügt, können Sie die neuen Einträge über den Button ""Änderungen Speichern"" in der Datenbank abspeichern." + vbNewLine + vbNewLine +
            "Legen Sie eine Sicherung der Datenbank mit dem Button ""Datenbank Backup"" an." + vbNewLine + vbNewLine +
            "Ist eine Sicherung der Datenbank vorhanden können Sie diese mit dem Button ""DB Wiederherstellen"" wiederherstellen." + vbNewLine + vbNewLine +
            "Mit dem Button ""Einträge Sortieren (A-Z)"" können Sie" + vbNewLine +
            "die Einträge in alphabetischer Reihenfolge sortieren."

    End Sub
    Public Sub newVer() '<- testet ob Toolversion neuer ist als die benutzte

        If DBToolVersion = "" Then Exit Sub '<- Wenn kein Update testen

        ' The first two characters are dropped and the rest is read as a version. A value such as
        ' "V.2.1" gives 2.1. Versions compare part by part, so 2.10 is higher than 2.9.
        Dim ThisToolVersion As New System.Version(ProgMain.Version.Remove(0, 2))

        Dim LatestToolVersion As New System.Version(DBToolVersion)

        ' Nothing happens when this tool is the same version or newer.
        If ThisToolVersion >= LatestToolVersion Then Exit Sub

        If MsgBox("Es gibt eine neue Version (V." + DBToolVersion + ") des Profile Einstellungen Power Tool" + vbNewLine + "Sie nutzen die Version (" + ProgMain.Version + ")" + vbNewLine + vbNewLine + "Laden Sie bitte die aktuelle Version des Tools!" + vbNewLine + "Möchten Sie das Tool jetzt updaten?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Try

                ' The web copy is removed before handing over to the update. This form then
                ' closes, and the main form, flagged through UpdateStartVonDBUpdate, runs
                ' FBAutoUpdate.
                If IO.File.Exists(Datenbankpath + "\Web" + ProgMain.DatenbankName) Then '<- Existiert die alte Datenbank Web-Pept.mdb

                    IO.File.Delete(Datenbankpath + "\Web" + ProgMain.DatenbankName) ' <- Lösche diese

                End If

                ProgMain.UpdateStartVonDBUpdate = True

                ProgMain.Visible = True

                ProgMain.Enabled = True

                ProgMain.Show()

                Me.Close()

                ProgMain.FBAutoUpdate()

            Catch ex As Exception

            End Try

        Else

            Exit Sub

        End If

    End Sub


    '*****4.Sets, Gets und Save Settings--------------------------------------------------------------------------------------------------------------------------

    Public Sub SetInputOrdner()  '<- schreibt den Quellordner (InputOrdner1 und 2)

        ' System-folder entries store only a path relative to the base folder. Example: base
        ' "D:\Basis" and text "Spiel" give "D:\Basis\Spiel\" with a trailing backslash; plain
        ' entries take the text as it is.
        If CBsystemOrdner1.Checked Then

            SetSystemOrdner() '<- wenn es ein Systemordner ist

            InputOrdner1 = InputOrdner1 + "\" + TBProgrammOrdner1.Text + "\"

        Else

            InputOrdner1 = TBProgrammOrdner1.Text

        End If

        If CBMultiOrdner.Checked Then

            If CBsystemOrdner2.Checked Then

                ' SetSystemOrdner resolves both bases at once, so it is called here only when the
                ' first folder did not already call it.
                If Not CBsystemOrdner1.Checked Then SetSystemOrdner() '<- wenn es ein Systemordner ist (sonst schon oben gesetzt)

                InputOrdner2 = InputOrdner2 + "\" + TBProgrammOrdner2.Text + "\"

            Else

                InputOrdner2 = TBProgrammOrdner2.Text

            End If

        End If

    End Sub
    Public Sub SetSystemOrdner()

        If CBsystemOrdner1.Checked Then

            ' Combo indices 0 to 5 map to base paths held by ProgMain; -1 or any other index
            ' leaves InputOrdner1 with its earlier value.
            If ComboBox1.SelectedIndex = 0 Then

                InputOrdner1 = ProgMain.UserApp

            ElseIf ComboBox1.SelectedIndex = 1 Then

                InputOrdner1 = ProgMain.LokalUserApp

            ElseIf ComboBox1.SelectedIndex = 2 Then

                InputOrdner1 = ProgMain.ALLUserApp

            ElseIf ComboBox1.SelectedIndex = 3 Then

                InputOrdner1 = ProgMain.EigeneDateienOrdner

            ElseIf ComboBox1.SelectedIndex = 4 Then

                InputOrdner1 = ProgMain.PublicData

            ElseIf ComboBox1.SelectedIndex = 5 Then

                InputOrdner1 = ProgMain.SavedGames

            End If

        End If

        If CBMultiOrdner.Checked Then

            If CBsystemOrdner2.Checked Then '<- wenn MultiOrdner = true ist

                If ComboBox2.SelectedIndex = 0 Then

                    InputOrdner2 = ProgMain.UserApp

                ElseIf ComboBox2.SelectedIndex = 1 Then

                    InputOrdner2 = ProgMain.LokalUserApp

                ElseIf ComboBox2.SelectedIndex = 2 Then

                    InputOrdner2 = ProgMain.ALLUserApp

                ElseIf ComboBox2.SelectedIndex = 3 Then

                    InputOrdner2 = ProgMain.EigeneDateienOrdner

                ElseIf ComboBox2.SelectedIndex = 4 Then

                    InputOrdner2 = ProgMain.PublicData

                ElseIf ComboBox2.SelectedIndex = 5 Then

                    InputOrdner2 = ProgMain.SavedGames

                End If

            End If

        End If

    End Sub
    Public Sub Settings_load()

        ' Stored values are used only when more than one info row exists. Otherwise defaults
        ' apply: CBBackupOrdner off, CBNurUpdaten on, and the application folder in
        ' TBLockedBackupPath.
        If Settings_Name.Count > 1 Then

            For i As Integer = 0 To Settings_Name.Count - 1

                ' Rows are found by control name, so renaming a control leaves its stored setting
                ' unread.
                If Settings_Name(i) = TBLockedBackupPath.Name Then TBLockedBackupPath.Text = Settings_Dir(i)

                If Settings_Name(i) = CBBackupOrdner.Name Then CBBackupOrdner.Checked = Settings_Switch(i)

                If Settings_Name(i) = CBNurUpdaten.Name Then CBNurUpdaten.Checked = Settings_Switch(i)

            Next

        Else

            CBBackupOrdner.Checked = False

            CBNurUpdaten.Checked = True

            TBLockedBackupPath.Text = Datenbankpath

        End If
    End Sub
    Public Sub Setting_save() '<- verarbeitet die Eingaben zuvor

        ' The date and version of the infos row are carried over unchanged; today's date is used
        ' only when no such row exists.
        Dim SaveNow As Date = Date.Now.Date     '<- Sichern im Array, aktuelles Datum speichern

        Dim DBVersion As String = "0.0"         '<- Sichern der text version

        If Settings_Name.Count > 0 Then

            For i As Integer = 0 To Settings_Name.Count - 1

                If Settings_Name(i).ToString.ToLower = "infos" Then

                    SaveNow = Settings_Datum(i)

                    DBVersion = Settings_Version(i)

                End If

            Next

        End If


        If CBBackupOrdner.Checked And TBLockedBackupPath.Text = "" Then

            MsgBox("Das Backup-Zielverzeichnis ist ungültig!", MsgBoxStyle.Critical, "Fehler")

            Exit Sub

        End If

        ' The target folder must exist even when CBBackupOrdner is unchecked.
        If IO.Directory.Exists(TBLockedBackupPath.Text) = False Then

            MsgBox("Das Backup-Zielverzeichnis ist ungültig!", MsgBoxStyle.Critical, "Fehler")

            Exit Sub

        End If

        ' Rebuilds the five lists as four rows in fixed order: infos, TBLockedBackupPath,
        ' CBBackupOrdner, CBNurUpdaten. TBLockedBackupPath_TextChanged relies on the backup path
        ' being at index 1.
        Settings_Name.Clear()    '<- Arrays leeren

        Settings_Version.Clear()

        Settings_Datum.Clear()

        Settings_Dir.Clear()

        Settings_Switch.Clear()

        Settings_Name.Add("infos")  '<- aktuellsten Wert einfügen

        Settings_Version.Add(DBVersion)

        Settings_Datum.Add(SaveNow)

        ' The infos row reuses its dir column to hold ProgMain.LastBackup.
        Settings_Dir.Add(ProgMain.LastBackup)

        Settings_Switch.Add(False)

        Settings_Name.Add(TBLockedBackupPath.Name)

        Settings_Version.Add(Nothing)

        Settings_Datum.Add(Nothing)

        Settings_Dir.Add(TBLockedBackupPath.Text)

        Settings_Switch.Add(False)

        Settings_Name.Add(CBBackupOrdner.Name)

        Settings_Version.Add(Nothing)

        Settings_Datum.Add(Nothing)

        Settings_Dir.Add(Nothing)

        Settings_Switch.Add(CBBackupOrdner.Checked)

        Settings_Name.Add(CBNurUpdaten.Name)

        Settings_Version.Add(Nothing)

        Settings_Datum.Add(Nothing)

        Settings_Dir.Add(Nothing)

        Settings_Switch.Add(CBNurUpdaten.Checked)

        ' True asks write_settings_to_DB to confirm and return to the edit tab.
        write_settings_to_DB(True)

    End Sub
    Private Sub BTNSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSaveSettings.Click

        Setting_save()

        BTNDBspeichern.BackColor = Color.Empty
        BTNDBspeichern.UseVisualStyleBackColor = True

        ' Runs even when Setting_save refused the input; the main form's folder box is updated
        ' only for an existing folder with the option on.
        If CBBackupOrdner.Checked And IO.Directory.Exists(TBLockedBackupPath.Text) Then

            ProgMain.TBverzeichnis.Text = TBLockedBackupPath.Text

        End If

    End Sub
    Private Sub BTNSuchenBackupOrdner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNSuchenBackupOrdner.Click

        Dim Verzeichnis As String = Nothing

        ' Unlike the source-folder buttons, this passes True, so the dialog offers a new-folder
        ' button.
        FolderBrowser(Verzeichnis, True)

        TBLockedBackupPath.Text = Verzeichnis

    End Sub
    Private Sub CBBackupOrdner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBBackupOrdner.CheckedChanged

        ' Settings_changed follows the last comparison made, so toggling back to the stored value
        ' clears the flag even if another setting still differs.
        If Settings_Name.Count > 1 Then

            For i As Integer = 0 To Settings_Name.Count - 1

                If Settings_Name(i) = CBBackupOrdner.Name Then

                    If Settings_Switch(i) <> CBBackupOrdner.Checked Then

                        Settings_changed = True

                    Else

                        Settings_changed = False

                    End If

                End If

            Next

        End If
    End Sub
    Private Sub CBNurUpdaten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBNurUpdaten.CheckedChanged

        If Settings_Name.Count > 1 Then

            For i As Integer = 0 To Settings_Name.Count - 1

                If Settings_Name(i) = CBNurUpdaten.Name Then

                    If Settings_Switch(i) <> CBNurUpdaten.Checked Then

                        Settings_changed = True

                    Else

                        Settings_changed = False

                    End If

                End If

            Next

        End If
    End Sub
    Private Sub CBselectALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBselectALL.CheckedChanged

        Dim i, ii As Integer

        If CBselectALL.Checked Then

            If CBLdb2.Items.Count > 0 Then

                For i = 0 To CBLdb2.Items.Count - 1

                    CBLdb2.SetItemCheckState(i, CheckState.Checked)

                Next

                ' The & marks the following letter as the access key of the caption.
                CBselectALL.Text = "Keine Einträ&ge wählen"

            End If

        ElseIf CBLdb2.Items.Count > 0 Then

            For ii = 0 To CBLdb2.Items.Count - 1

                CBLdb2.SetItemCheckState(ii, CheckState.Unchecked)

            Next

            CBselectALL.Text = "Alle Einträ&ge wählen"

        End If

    End Sub
    Private Sub CBsystemOrdner1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBsystemOrdner1.CheckedChanged
        ' Unchecking resets the base-path choice to -1, so an entry without a system folder saves
        ' index -1.
        If CBsystemOrdner1.Checked Then
            ComboBox1.Enabled = True
            SysOrdneruebergabe1 = True
        Else
            ComboBox1.SelectedIndex = -1
            ComboBox1.Enabled = False
            SysOrdneruebergabe1 = False
        End If
        Vergleichen()
    End Sub
    Private Sub CBsystemOrdner2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBsystemOrdner2.CheckedChanged
        If CBsystemOrdner2.Checked Then
            ComboBox2.Enabled = True
            SysOrdneruebergabe2 = True
        Else
            ComboBox2.SelectedIndex = -1
            ComboBox2.Enabled = False
            SysOrdneruebergabe2 = False
        End If
        Vergleichen()
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If SysOrdneruebergabe1 And CBsystemOrdner1.Checked Then
            SetSystemOrdner()
            Try
                ' Strips the base path and the following separator when the text already holds a
                ' full path. Example: text "D:\Basis\Spiel" with base "D:\Basis" loses 8 + 1
                ' characters, leaving "Spiel". If the text equals the base, Remove throws and the
                ' Catch keeps the text.
                If TBProgrammOrdner1.Text.Contains(InputOrdner1) Then
                    TBProgrammOrdner1.Text = TBProgrammOrdner1.Text.Remove(0, InputOrdner1.Length + 1)
                    ' Clearing the flag limits the stripping to the first selection after the box
                    ' was checked.
                    SysOrdneruebergabe1 = False
                End If
            Catch
            End Try
        End If
        Vergleichen()
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If SysOrdneruebergabe2 And CBsystemOrdner2.Checked Then
            SetSystemOrdner()
            Try
                If TBProgrammOrdner2.Text.Contains(InputOrdner2) Then
                    TBProgrammOrdner2.Text = TBProgrammOrdner2.Text.Remove(0, InputOrdner2.Length + 1)
                    SysOrdneruebergabe2 = False
                End If
            Catch
            End Try
        End If
        Vergleichen()
    End Sub
    Private Sub CBMultiOrdner_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBMultiOrdner.CheckedChanged
        If CBMultiOrdner.Checked Then
            TBProgrammOrdner2.Enabled = True
            BTNOrdner2.Enabled = True
            CBsystemOrdner2.Enabled = True
        Else
            ' Unchecking clears every second-folder control, so a single-folder entry stores an
            ' empty second folder and index -1.
            TBProgrammOrdner2.Text = ""
            TBProgrammOrdner2.Enabled = False
            BTNOrdner2.Enabled = False
            CBsystemOrdner2.Checked = False
            CBsystemOrdner2.Enabled = False
            ComboBox2.SelectedIndex = -1
        End If

        Vergleichen()

    End Sub  '<- MultiOrdner

    Private Sub LBdb1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBdb1.SelectedIndexChanged

        ' On the edit tab a selection loads that entry into the controls; on the import tab it
        ' only decides whether the entry may be removed.
        If TabControlEditDB.SelectedIndex = 0 Then

            ' Change tracking is off while the controls are filled, because setting the check
            ' boxes and combo boxes fires their handlers, which call Vergleichen.
            FreigabeVergleich = False

            If LBdb1.SelectedIndex >= 0 Then

                Try

                    con.Open()

                    ' The row is read again from the database by name, instead of from the DB1
                    ' lists.
                    SetCommand("select * from programme where ProgrammName = ?", DB1name(LBdb1.SelectedIndex).Replace("'", "##39##") & "")

                    reader = DBcmd.ExecuteReader

                    reader.Read()

                    CBMultiOrdner.Checked = reader("MultiOrdner")

                    CBsystemOrdner1.Checked = reader("SystemOrdner1")

                    CBsystemOrdner2.Checked = reader("SystemOrdner2")

                    Try

                        ' A stored value that is not a valid index throws; the message is shown
                        ' and the combo keeps its previous selection.
                        ComboBox1.SelectedIndex = reader("SysOrdnerPath1")

                    Catch ex As Exception

                        MsgBox("SystemOrdner ist in dieser Tool Version noch nicht enthalten!" + vbNewLine + ex.Message, MsgBoxStyle.Exclamation)

                    End Try

                    Try

                        ComboBox2.SelectedIndex = reader("SysOrdnerPath2")

                    Catch ex As Exception

                        MsgBox("SystemOrdner ist in dieser Tool Version noch nicht enthalten!" + vbNewLine + ex.Message, MsgBoxStyle.Exclamation)

                    End Try

                    TBName.Text = reader("ProgrammName").ToString.Replace("##39##", "'")

                    TBProgrammOrdner1.Text = reader("ProgrammOrdner1").ToString.Replace("##39##", "'")

                    TBProgrammOrdner2.Text = reader("ProgrammOrdner2").ToString.Replace("##39##", "'")

                    reader.Close()

                Catch ex As Exception

                    MsgBox(ex.Message)

                End Try

                ' Closes the reader when an exception skipped the Close inside the Try.
                If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()

                DBcmd.Parameters.Clear()

                con.Close()

                ' The snapshot is taken from the freshly filled controls and tracking is
                ' re-enabled, so the Vergleichen call leaves change False until the user edits.
                zwischenspeichern()

                FreigabeVergleich = True

                Vergleichen()

                TBName.Enabled = True

                BTNdel.Enabled = True

            End If

        ElseIf TabControlEditDB.SelectedIndex = 1 Then

            If LBdb1.SelectedIndex >= 0 Then

                If LBdb1.SelectedItem.StartsWith("Neu! - ") Then

                    BTNentfernen.Enabled = True

                Else

                    BTNentfernen.Enabled = False

                End If

            End If

        End If
    End Sub
    Private Sub TabControlEditDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlEditDB.SelectedIndexChanged
        '******************************Benutzer Anzeige******************************************************************

        If TabControlEditDB.SelectedIndex = 0 Then  '<- Edit Tab ist ausgewählt

            ' Returning to the edit tab re-attaches the user database and drops the pending-save
            ' flag.
            DatenbankDB1Init()

            speichern = False

            BTNSortieren.Enabled = True

        ElseIf TabControlEditDB.SelectedIndex = 1 Then  '<- Import Tab ist ausgewählt

            ' The second database's summary is shown only once DB2info_Load has produced one.
            If DB2InfoText = "" Then

                LBLDB2Info.Text = DB1InfoText

            Else

                LBLDB2Info.Text = DB2InfoText + vbNewLine + vbNewLine + vbNewLine + DB1InfoText

            End If

        ElseIf TabControlEditDB.SelectedIndex = 2 Then  '<- Einstellungen Tab ist ausgewählt

            ' Settings are unavailable while ProgMain.oldDBfound is True.
            If ProgMain.oldDBfound = True Then

                MsgBox("Achtung Ihre Datenbank ist veraltete!" + vbNewLine + "Diese Funktionen können Sie leider nicht nutzen!", MsgBoxStyle.Critical, "Datenbank zu alt")

                BTNSaveSettings.Enabled = False

            Else

                BTNSaveSettings.Enabled = True

                Settings_load()

            End If

            DatenbankDB1Init()

            BTNSortieren.Enabled = True

        End If

        ' Reloads through con as currently set; only the edit and settings branches re-point it at
        ' the user database first. The reload also drops transferred entries that were not saved.
        LoadCBLDB1()

    End Sub
    Private Sub TBLockedBackupPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBLockedBackupPath.TextChanged

        ' Index 1 is the backup path row in the order Setting_save writes; with fewer than two
        ' rows, any edit counts as a change.
        If Settings_Dir.Count > 1 Then

            If Not TBLockedBackupPath.Text = Settings_Dir(1) Then

                Settings_changed = True

            Else

                Settings_changed = False

            End If

        Else

            Settings_changed = True

        End If

    End Sub


    '*****5. Datenbank Operationen--------------------------------------------------------------------------------------------------------------------------------

    Public Sub DB1AlleDatenschreiben()

        Select Case MsgBox("Datenbank Einträge wurden alphabetisch Sortiert." + vbNewLine + "Sollen die Daten jetzt in der Datenbank gespeichert werden ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

            Case MsgBoxResult.No

                Exit Sub

        End Select

        ' Re-points con at the user database before replacing its rows, as BTNDBspeichern_Click
        ' does.
        DatenbankDB1Init()

        Try

            con.Open()

            DBcmd.CommandText = "delete from programme " '<- Alte Einträge löschen

            DBcmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox("Alte Daten löschen: " + ex.Message, MsgBoxStyle.OkOnly)

        End Try

        con.Close()


        ' One open connection serves all inserts; SetCommand clears the parameters each time.
        con.Open()

        ' Each insert has its own Try, so an insert that fails only loses that entry.
        Dim i As Integer

        For i = 0 To DB1name.Count - 1 '<- Neue Einträge schreiben

            Try

                SetCommand("insert into programme(ProgrammName, ProgrammOrdner1, ProgrammOrdner2, MultiOrdner, SystemOrdner1, SystemOrdner2, SysOrdnerPath1 ,SysOrdnerPath2)values (?, ?, ?, ?, ?, ?, ?, ?)",
                           DB1name(i).Replace("'", "##39##") & "", DB1ordner1(i).Replace("'", "##39##") & "", DB1ordner2(i).Replace("'", "##39##") & "",
                           DB1multiordner(i) & "", DB1sysOrdner1(i) & "", DB1sysOrdner2(i) & "", DB1sysOrdnerPath1(i) & "", DB1sysOrdnerPath2(i) & "")

                DBcmd.ExecuteNonQuery()

            Catch ex As Exception

                MsgBox(ex.Message)

            End Try

        Next

        DBcmd.Parameters.Clear()

        con.Close()

        DB1info_write()


        LoadCBLDB1()

    End Sub


    '*****6. Datenbank Info--------------------------------------------------------------------------------------------------------------------------------

    Public Sub DB1info_Load()

        Try

            con.Open()

            DBcmd.CommandText = "select * from info"

            ' All info rows are read into the five Settings lists, replacing what they held.
            reader = DBcmd.ExecuteReader

            Settings_Name.Clear()    '<- Arrays leeren

            Settings_Version.Clear()

            Settings_Datum.Clear()

            Settings_Dir.Clear()

            Settings_Switch.Clear()

            Do While reader.Read

                Settings_Name.Add(reader("name"))

                Settings_Version.Add(reader("version"))

                Settings_Datum.Add(reader("datum"))

                Settings_Dir.Add(reader("dir"))

                Settings_Switch.Add(reader("switch"))

            Loop

            reader.Close()

            con.Close()
            Dim i As Integer

            Dim DBVersion As String = "0.0"

            Dim DBdatum As String = "01.01.2000"

            ' Version and date come from the row named infos, compared case-insensitively; without
            ' such a row, fixed fallback values are shown.
            If Settings_Name.Count > 0 Then

                For i = 0 To Settings_Name.Count - 1

                    If Settings_Name(i).ToString.ToLower = "infos" Then

                        DBVersion = Settings_Version(i)

                        DBdatum = Settings_Datum(i)

                    End If

                Next

            End If

            DB1InfoText = "Benutzer Datenbank:" + vbNewLine + vbNewLine & DB1name.Count & " Datenbank Einträge" + vbNewLine + "Datenbank Version: V." + DBVersion + vbNewLine + "Letzte Änderung: " + DBdatum
            LBLDB1Info1.Text = DB1InfoText
            ' Keeps the user database's version, so a DB1info_write that follows without another
            ' load writes it back unchanged.
            DB2Version = DBVersion
        Catch

            con.Close()

            LBLDB1Info1.Text = "keine Datenbank Infos gefunden"
            ' On failure the version falls back to "0.0".
            DB2Version = "0.0"
        End Try

    End Sub
    Public Sub DB1info_write()

        If DB2Version = Nothing Then DB2Version = "0.0"

        ' Only the date and version lists are rebuilt. Index 0, where Setting_save puts the infos
        ' row, gets today's date and DB2Version; the other rows get Nothing.
        Settings_Datum.Clear()

        Settings_Version.Clear()

        Settings_Datum.Add(Date.Now.Date)

        Settings_Version.Add(DB2Version)

        ' Pads to equal length so write_settings_to_DB can index all five lists. Example: four
        ' names give one date plus three Nothing entries; with one name or none, nothing is added.
        If Not Settings_Name.Count = Settings_Datum.Count Then

            For i As Integer = 1 To Settings_Name.Count - 1

                Settings_Datum.Add(Nothing)

                Settings_Version.Add(Nothing)

            Next
        End If

        write_settings_to_DB(False)
    End Sub


    '*****7. sonstige Const, Funk und Sub------------------------------------------------------------------------------------------------------------------------

    Public Sub write_settings_to_DB(ShowMessageBox As Boolean)
        Dim i, ii As Integer


        Try

            con.Open()
            DBcmd.CommandText = "delete from info "

            ' i ends up holding the row count of the last statement run, so with no settings rows
            ' it is the delete count.
            i = DBcmd.ExecuteNonQuery

            For ii = 0 To Settings_Name.Count - 1

                ' Every value but switch is written as text through & "", so Nothing becomes an
                ' empty string and dates take their string form.
                SetCommand("insert into info (name, version, datum, dir, switch) values (?, ?, ?, ?, ? )",
                           Settings_Name(ii) & "", Settings_Version(ii) & "", Settings_Datum(ii) & "", Settings_Dir(ii) & "", Settings_Switch(ii))

                i = DBcmd.ExecuteNonQuery

            Next
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + DBcmd.CommandText, MsgBoxStyle.Critical, "Settings speichern")
        End Try
        DBcmd.Parameters.Clear()
        con.Close()

        ' The confirmation needs the last insert to have affected a row and the caller to ask for
        ' it. It then switches to the edit tab, which reloads the user database.
        If i > 0 And ShowMessageBox = True Then
            MsgBox("Einstellungen wurden erfolgreich gespeichert", MsgBoxStyle.Information)

            Threading.Thread.Sleep(250)

            TabControlEditDB.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so the values must follow the order of the
    ''' ? placeholders; each is added under the name "?".
    ''' </summary>
    Private Sub SetCommand(ByVal sql As String, ByVal ParamArray values() As Object)
        DBcmd.CommandText = sql
        DBcmd.Parameters.Clear()
        For Each value As Object In values
            DBcmd.Parameters.AddWithValue("?", value)
        Next
    End Sub
    Public Sub Zeichenkontrolle()
        ' The name also may not contain \ or :, while the folder texts may, since they hold paths.
        If TBName.Text.Contains("!") Or TBName.Text.Contains("?") Or TBName.Text.Contains("<") Or TBName.Text.Contains(">") Or TBName.Text.Contains("*") Or TBName.Text.Contains("\") Or TBName.Text.Contains("/") Or TBName.Text.Contains(":") Or TBName.Text.Contains("""") Or TBName.Text.Contains("|") Or
            TBProgrammOrdner1.Text.Contains("!") Or TBProgrammOrdner1.Text.Contains("?") Or TBProgrammOrdner1.Text.Contains("<") Or TBProgrammOrdner1.Text.Contains(">") Or TBProgrammOrdner1.Text.Contains("*") Or TBProgrammOrdner1.Text.Contains("/") Or TBProgrammOrdner1.Text.Contains("""") Or TBProgrammOrdner1.Text.Contains("|") Or
            TBProgrammOrdner2.Text.Contains("!") Or TBProgrammOrdner2.Text.Contains("?") Or TBProgrammOrdner2.Text.Contains("<") Or TBProgrammOrdner2.Text.Contains(">") Or TBProgrammOrdner2.Text.Contains("*") Or TBProgrammOrdner2.Text.Contains("/") Or TBProgrammOrdner2.Text.Contains("""") Or TBProgrammOrdner2.Text.Contains("|") Then
            ' The message appears once, when invalid input first shows up; valid input clears the
            ' flag and re-enables the test button.
            If ZeichenNIO = False Then
                ZeichenNIO = True
                BTNtest.Enabled = False
                MsgBox("Achtung folgende Zeichen dürfen nicht enthalten sein:" + vbNewLine + " ! ? < > * / | " + """", MsgBoxStyle.Critical, "Ungültiges Zeichen")
            End If
        Else
            ZeichenNIO = False
            BTNtest.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Captures the edit controls as the reference state for Vergleichen; it is called before a
    ''' folder dialog and after an entry is loaded.
    ''' </summary>
    Public Sub zwischenspeichern()
        TempName = TBName.Text
        TempMultiOrdner = CBMultiOrdner.Checked
        TempInputOrdner1 = TBProgrammOrdner1.Text
        TempInputOrdner2 = TBProgrammOrdner2.Text
        TempSystemOrdner1 = ComboBox1.SelectedIndex
        TempSystemOrdner2 = ComboBox2.SelectedIndex
        TempIstSystemOrdner1 = CBsystemOrdner1.Checked
        TempIstSystemOrdner2 = CBsystemOrdner2.Checked
    End Sub
    Public Sub Vergleichen()


        If FreigabeVergleich Then


            ' Any difference in the eight tracked values sets change; combo selections are
            ' compared as indices.
            If Not TempName = TBName.Text Or Not TempMultiOrdner = CBMultiOrdner.Checked Or Not TempInputOrdner1 = TBProgrammOrdner1.Text Or Not TempInputOrdner2 = TBProgrammOrdner2.Text Or Not TempSystemOrdner1 = ComboBox1.SelectedIndex Or Not TempSystemOrdner2 = ComboBox2.SelectedIndex Or Not TempIstSystemOrdner1 = CBsystemOrdner1.Checked Or Not TempIstSystemOrdner2 = CBsystemOrdner2.Checked Then

                change = True

            Else

                change = False

            End If

        End If

    End Sub
    Private Sub SystemTimerBTN_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles SystemTimerBTN.Elapsed


        ' Each tick handles only the visible tab and clears the flags of the other tabs. It
        ' toggles blinker, so the pending button alternates between OrangeRed and the default
        ' color.
        If TabControlEditDB.SelectedIndex = 0 Then

            speichern = False
            Settings_changed = False

            ' The test button flashes only while an edit is pending and the input passed
            ' Zeichenkontrolle, which disables the button otherwise.
            If change And BTNtest.Enabled = True Then

                If Not blinker Then

                    BTNtest.BackColor = Color.OrangeRed

                    blinker = True

                ElseIf blinker Then

                    BTNtest.BackColor = Color.Empty

                    BTNtest.UseVisualStyleBackColor = True

                    blinker = False

                End If

            Else

                BTNtest.BackColor = Color.Empty

                BTNtest.UseVisualStyleBackColor = True

            End If

        ElseIf TabControlEditDB.SelectedIndex = 1 Then

            change = False
            Settings_changed = False

            If speichern Then

                ' A pending transfer enables saving and disables sorting until it is written.
                BTNDBspeichern.Enabled = True

                BTNSortieren.Enabled = False

                If Not blinker Then

                    BTNDBspeichern.BackColor = Color.OrangeRed

                    blinker = True

                ElseIf blinker Then

                    BTNDBspeichern.BackColor = Color.Empty

                    BTNDBspeichern.UseVisualStyleBackColor = True

                    blinker = False

                End If

            Else

                BTNDBspeichern.Enabled = False

                BTNDBspeichern.BackColor = Color.Empty
                BTNDBspeichern.UseVisualStyleBackColor = True

                BTNSortieren.Enabled = True

            End If

        ElseIf TabControlEditDB.SelectedIndex = 2 Then

            speichern = False
            change = False

            If Settings_changed = True Then

                If Not blinker Then

                    BTNSaveSettings.BackColor = Color.OrangeRed

                    blinker = True

                ElseIf blinker Then

                    BTNSaveSettings.BackColor = Color.Empty
                    BTNSaveSettings.UseVisualStyleBackColor = True

                    blinker = False
                End If
            Else
                BTNSaveSettings.BackColor = Color.Empty
                BTNSaveSettings.UseVisualStyleBackColor = True
            End If
        End If
        ' Transfer is enabled whenever some entry of the second list is checked, on any tab.
        If CBLdb2.CheckedItems.Count > 0 Then
            BTNtransfer.Enabled = True
        Else
            BTNtransfer.Enabled = False
        End If

        ' Change detection and the character check run every tick, so typing in a text box is
        ' caught without its own event handler.
        Vergleichen()
        Zeichenkontrolle()
    End Sub


End Class
