Imports System.Data.OleDb
Imports System.IO

Partial Public Class ProgMain

#Region "Globale Variablen"

    ''' <summary>
    ''' The path ends in a backslash so that DatenbankName, or "OLD" plus DatenbankName, can be
    ''' appended directly. The database therefore always lives next to the executable.
    ''' </summary>
    Public Datenbankpath As String = My.Application.Info.DirectoryPath & "\"
    Public DatenbankName As String = "Datenbank.mdb"
    ''' <summary>
    ''' Only DatenbankInit sets this to True, and only after it accepts the file. LoadCBL reads the
    ''' program list only while it is True, and NoDB resets it before any rebuild.
    ''' </summary>
    Public DatenbankOK As Boolean = False
    Public WebURL As String = "http://update.renvenor.de/pept/db"

    ''' <summary>
    ''' These three are one shared connection, command and reader used by Ausgabe,
    ''' Datenbank_Settings, LastBackupWrite, LoadCBL and NoDB. Each caller opens con, sets
    ''' CommandText and parameters, and closes con again, so only one query can run at a time.
    ''' </summary>
    Private con As New OleDbConnection
    Private DBcmd As New OleDbCommand
    Private reader As OleDbDataReader

    ''' <summary>
    ''' Datenbank_und_Tabelle_erstellen sets this to True after every rebuild attempt, and
    ''' DatenbankInit clears it once a usable file is found. If NoDB runs again while it is True,
    ''' NoDB reports failure instead of offering another rebuild, which stops an endless
    ''' create-and-reject cycle.
    ''' </summary>
    Private createDB As Boolean

    'ArrayLists für Einstellung
    Private pname As New ArrayList
    ''' <summary>
    ''' The eight p-lists are parallel. Ausgabe adds exactly one value to each per programme row, in
    ''' the same loop that adds the row's name to CLBProgramme. Index i therefore means the same row
    ''' everywhere, and CheckedIndices of the list box can be used directly as an index into them.
    ''' </summary>
    Private pordner1 As New ArrayList
    Private pordner2 As New ArrayList
    Private pmultiordner As New ArrayList
    Private psysOrdner1 As New ArrayList
    Private psysOrdner2 As New ArrayList
    Private psysOrdnerPath1 As New ArrayList
    Private psysOrdnerPath2 As New ArrayList
    'ArrayList sonstiges
    Public FehlerArray1 As New ArrayList
    Public FehlerArray2 As New ArrayList

    ''' <summary>
    ''' The order of these entries defines the numbers 0 to 5 that SystemOrdner maps to real paths.
    ''' The same order is offered in both combo boxes of DatenbankVerwaltung.
    ''' </summary>
    Public SysOrdnerList As New ArrayList


    ''' <summary>
    ''' These parallel lists mirror the info table row by row, filled by Datenbank_Settings. The row
    ''' named "infos" keeps the last backup date in dir. Rows named TBLockedBackupPath,
    ''' CBBackupOrdner and CBNurUpdaten carry the settings that Settings_load applies.
    ''' </summary>
    Private Settings_Name As New ArrayList
    Private Settings_Version As New ArrayList
    Private Settings_Datum As New ArrayList
    Private Settings_Dir As New ArrayList
    Private Settings_Switch As New ArrayList

    Private AppName As String

    ''' <summary>
    ''' SystemOrdnerAuswerten sets these for the entry currently processed. They hold the program's
    ''' real folders: the copy source for a backup and the copy target for a restore.
    ''' </summary>
    Private InputOrdner1 As String
    Private InputOrdner2 As String
    ''' <summary>
    ''' These point into the backup folder as Verzeichnis\AppName and Verzeichnis\AppName-Ordner2\.
    ''' The backup and restore routines build them the same way, so a restore finds what a backup
    ''' wrote.
    ''' </summary>
    Private OutputOrdner1 As String
    Private OutputOrdner2 As String

    Private MultiOrdner As Boolean

    ''' <summary>
    ''' Verzeichnis is the backup root. It starts as the application folder and is replaced whenever
    ''' TBverzeichnis changes, either by typing, by the folder dialog or by Settings_load.
    ''' </summary>
    Public Verzeichnis As String = My.Application.Info.DirectoryPath
    Public LokalUserApp As String
    Public UserApp As String
    Public WinDir As String
    Public ALLUserApp As String
    Public EigeneDateienOrdner As String
    Public PublicData As String
    Public SavedGames As String

    ''' <summary>
    ''' The text has the form "V.major.minor". FBAutoUpdate strips the first two characters before
    ''' parsing it, so for example "V.2.3" is compared as version 2.3.
    ''' </summary>
    Public Version As String = "V." & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
    Public VistaW7 As Boolean = False

    ''' <summary>
    ''' LastBackupRead assigns a converted date here, so this holds the date's text form as shown in
    ''' LabelLastBackup.
    ''' </summary>
    Public LastBackup As String = Nothing

    Private WinVer As String
    Private NetVer As String
    Private OSTyp As String
    Private Fehler As Boolean = False
    Private AlleBTN As Boolean = False

    ''' <summary>
    ''' AddwertAnzahl is each selected program's share of the count bar, and PBWertAnzahl is the
    ''' running total. With 3 programs, each adds 33.33, and the total after the third is 99.99,
    ''' which is why the bar is forced to 100 afterwards.
    ''' </summary>
    Private PBWertAnzahl As Double
    Private AddwertAnzahl As Double

    Private Dateiname As String

    ''' <summary>
    ''' DateiByte has two uses. While sizes are calculated it sums all bytes to copy. During copying
    ''' it holds the current file's length, which Stats adds to GesamtByte. ZuKopierendeMB is the
    ''' calculated total in megabytes, rounded to two decimals.
    ''' </summary>
    Private DateiByte As Single
    Private GesamtByte As Single
    Private ZuKopierendeMB As Single
    ''' <summary>
    ''' This counts every file passed to Stats, including files skipped as already up to date in
    ''' update-only mode.
    ''' </summary>
    Private AnzahlDateien As Integer = 0

    ''' <summary>
    ''' This is a direct call into shell32. A return value of 0 means success, and path then
    ''' receives a shell-allocated string that the caller must free, which GetFolder does.
    ''' </summary>
    Public Declare Function SHGetKnownFolderPath Lib "shell32" (ByRef knownFolder As System.Guid, ByVal flags As UInteger, ByVal htoken As IntPtr, ByRef path As IntPtr) As Integer

#End Region

#Region "Form Laden"

    ''' <summary>
    ''' The steps must run in this order. UpdateDone first finishes any self-update left from the
    ''' previous run. ReadSystemInfos fills the system paths that SystemOrdner later relies on.
    ''' SetSystemOrdnerList fills the combo boxes. The update-only default may later be overridden
    ''' by Settings_load in Shown.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateDone()
        Copyrightlabel.Text = "(c) 2009-2011 by Renvenor - http://vb.renvenor.de"
        LBLVersion.Text = Version
        ReadSystemInfos()
        SetSystemOrdnerList()
        Me.Text = My.Application.Info.AssemblyName
        ToolTip()
        CBNurUpdaten.Checked = True
    End Sub

#End Region

#Region "Form Shown"

    ''' <summary>
    ''' This runs after Load, once the form is visible, so database prompts appear over it.
    ''' DatenbankInit must come first because it sets the connection string and DatenbankOK. LoadCBL
    ''' then fills the Settings lists that Settings_load reads.
    ''' </summary>
    Private Sub ProgMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        DatenbankInit()
        LoadCBL()
        Settings_load()
    End Sub

#End Region

#Region "Buttons"

#Region "Info Button"
    Private Sub BTNInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNInfo.Click
        AboutBox.Show()
    End Sub
#End Region

#Region "Alle Button"
    ''' <summary>
    ''' AlleBTN remembers which way the button last acted. Each click checks or unchecks every
    ''' entry, then flips both the caption and the flag.
    ''' </summary>
    Private Sub BTNAlles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNAlles.Click
        If AlleBTN = False Then
            For i = 0 To CLBProgramme.Items.Count - 1
                CLBProgramme.SetItemCheckState(i, CheckState.Checked)
            Next
            BTNAlles.Text = "Aufheben"
            AlleBTN = True
        Else
            For i = 0 To CLBProgramme.Items.Count - 1
                CLBProgramme.SetItemCheckState(i, CheckState.Unchecked)
            Next
            BTNAlles.Text = "Alle"
            AlleBTN = False
        End If

    End Sub
#End Region

#Region "Liste ändern Button"
    Private Sub BTNEditList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNEditList.Click
        DatenbankVerwaltung.Show()
    End Sub
#End Region

#Region "Installierte Programme Suchen"
    Private Sub BTNinstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNinstall.Click
        InstallPSsuchen()
    End Sub
#End Region

#Region "Sicherungsstartroutine"
    Private Sub BTNsichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNsichern.Click
        SicherungStarten()
    End Sub
#End Region

#Region "AutoUpdate"
    Private Sub BTNUpdaten_Click(sender As Object, e As System.EventArgs) Handles BTNUpdaten.Click
        FBAutoUpdate()
    End Sub
#End Region

#Region "Ordner wählen"
    ''' <summary>
    ''' The dialog starts at the computer root. Assigning TBverzeichnis.Text also fires
    ''' TBverzeichnis_TextChanged, which sets Verzeichnis again and enables the backup and restore
    ''' buttons only for a valid folder.
    ''' </summary>
    Private Sub BTNwaehlen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNwaehlen.Click
        Dim fbd As New FolderBrowserDialog
        With fbd
            .Description = "Bitte geben Sie den Speicher-Ordner an"
            .ShowNewFolderButton = True
            .RootFolder = Environment.SpecialFolder.MyComputer
        End With

        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TBverzeichnis.Text = fbd.SelectedPath
            Verzeichnis = fbd.SelectedPath
        End If

        fbd.Dispose()
    End Sub
#End Region

#Region "Wiederherstellungsroutine"
    ''' <summary>
    ''' Restore mirrors SicherungStarten with the copy direction reversed: each program's backup
    ''' folder is copied back into its real folders. Unlike a backup, a successful restore does not
    ''' update the last backup date.
    ''' </summary>
    Private Sub BTNrestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNrestore.Click
        Statsreset()
        If CLBProgramme.CheckedItems.Count > 0 Then
            AddwertAnzahl = 100 / CLBProgramme.CheckedItems.Count
            If MsgBox("Bitte schließen Sie alle Anwendungen die wiederhergestellt werden sollen!" & vbNewLine & "Die Wiederherstellung kann einige Minuten dauern!", vbOKCancel, "Anwendungen vor dem Wiederherstellen schließen") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            CopyBox.Show()
            CopyBox.PBAnzahl.Value = 0
            FehlerAuswertung()
            ' The size total must be known before copying starts, because Stats divides by
            ' ZuKopierendeMB. Passing True measures the backup folders instead of the program
            ' folders.
            DateiInfosAuswerten(True)
            For i = 0 To CLBProgramme.CheckedItems.Count - 1
                ' i counts only checked entries. CheckedIndices(i) turns it into the index shared
                ' by CLBProgramme and the parallel lists. For example, if entries 2 and 5 are
                ' checked, i = 1 reads row 5.
                AppName = CStr(pname.Item(CLBProgramme.CheckedIndices(i)))
                MultiOrdner = CBool(pmultiordner.Item(CLBProgramme.CheckedIndices(i)))
                ' MultiOrdner must be set before this call, because SystemOrdnerAuswerten fills
                ' InputOrdner2 only when it is True.
                SystemOrdnerAuswerten(i)
                CopyBox.LBLAppname.Text = AppName & " ( " & i + 1 & " von " & CLBProgramme.CheckedItems.Count & " )"
                OutputOrdner1 = Verzeichnis & "\" & AppName
                OutputOrdner2 = Verzeichnis & "\" & AppName & "-Ordner2\"
                ' The source and target order is swapped compared with a backup. The overwrite
                ' flag is True only when the update-only box is unchecked.
                FBOrdnerCopy(OutputOrdner1, InputOrdner1, CBNurUpdaten.Checked = False)
                If MultiOrdner = True Then
                    FBOrdnerCopy(OutputOrdner2, InputOrdner2, CBNurUpdaten.Checked = False)
                End If

                PBWertAnzahl = PBWertAnzahl + AddwertAnzahl
                ' The running total can pass 100 through rounding, so larger values are never
                ' written to the bar.
                If PBWertAnzahl <= 100 Then CopyBox.PBAnzahl.Value = PBWertAnzahl
                ' All copying runs on the UI thread. DoEvents lets the CopyBox repaint and lets
                ' its cancel button set KopierenAbbrechen, which is then checked once per program
                ' here and once per file inside FBOrdnerCopy.
                Application.DoEvents()
                FehlerAuswertung()
                If CopyBox.KopierenAbbrechen = True Then Exit For
            Next
            Application.DoEvents()

            ' Once the loop ends for any reason, both bars are shown full and the cancel button is
            ' swapped for the close button, so the log stays readable.
            CopyBox.PBAnzahl.Value = 100
            CopyBox.PBMB.Value = 100
            CopyBox.BTNAbbrechen.Enabled = False
            CopyBox.BTNAbbrechen.Visible = False
            CopyBox.BTNClose.Visible = True
            CopyBox.BTNClose.Enabled = True


            ' Cancellation is reported ahead of errors. Only an error-free, uncancelled run closes
            ' the CopyBox by itself; otherwise the user closes it after reading the log.
            If CopyBox.KopierenAbbrechen = True Then
                MsgBox("Kopieren wurde abgebrochen!" & vbNewLine & "Leider konnten nicht alle Profile und Einstellungen wiederhergestellt werden" & vbNewLine & "Es wurden " & AnzahlDateien & " Dateien kopiert", MsgBoxStyle.Exclamation, "Abgebrochen")
            Else

                If Fehler = True Then
                    MsgBox("Leider konnten nicht alle Profile und Einstellungen wiederhergestellt werden" & vbNewLine & "Es wurden nur " & AnzahlDateien & " Dateien kopiert", MsgBoxStyle.Critical)
                Else
                    MsgBox("Profile und Einstellungen wurden wiederhergestellt" & vbNewLine & "Es wurden " & AnzahlDateien & " Dateien kopiert", MsgBoxStyle.Information, "Fertig")
                    CopyBox.Close()
                End If

            End If
        Else
            MsgBox("Achtung, es wurde kein Programm / Spiel ausgewählt", MsgBoxStyle.Exclamation, "Warnung")
        End If

    End Sub
#End Region

#End Region

#Region "Verzeichnis im Explorer öffnen"
    ''' <summary>
    ''' A double-click opens the backup folder in the shell. Any failure from Process.Start, such as
    ''' a missing folder, is swallowed.
    ''' </summary>
    Private Sub LBLVersion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBLVersion.DoubleClick
        Try
            Process.Start(TBverzeichnis.Text)
        Catch
        End Try
    End Sub
#End Region

#Region "Textboxverzeichnis geändert"
    ''' <summary>
    ''' Both copy buttons depend on the folder existing. The length check comes afterwards and can
    ''' disable them again even for an existing folder.
    ''' </summary>
    Private Sub TBverzeichnis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBverzeichnis.TextChanged
        Verzeichnis = TBverzeichnis.Text
        If Directory.Exists(Verzeichnis) Then
            BTNsichern.Enabled = True
            BTNrestore.Enabled = True
        Else
            BTNsichern.Enabled = False
            BTNrestore.Enabled = False
        End If

        ' The limit of 100 characters leaves room for the program subfolders beneath the root. For
        ' example, a valid 101-character path still shows the message and leaves both buttons
        ' disabled.
        If Verzeichnis.Length > 100 Then
            MsgBox("Achtung Ihr Sicherungsordner sollte sich im Stammverzeichnis eines Laufwerkes befinden!" & vbNewLine &
                   "Da eine Maximale Ordnerlänge inkl. Unterordner nicht länger als 255 Zeichen sein darf" & vbNewLine &
                   "Bitte geben Sie einen neuen Sicherungsordner an!", vbCritical, "Ordnerlänge")
            BTNsichern.Enabled = False
            BTNrestore.Enabled = False
        End If
    End Sub
#End Region

#Region "Ausgabe Routine für ComboBox"
    ''' <summary>
    ''' The caller must already have opened con and set DBcmd.CommandText, as LoadCBL does. All
    ''' lists are cleared and then grown together, one entry per row, so their indexes stay aligned
    ''' with the check list.
    ''' </summary>
    Sub Ausgabe()
        reader = DBcmd.ExecuteReader()
        CLBProgramme.Items.Clear()
        pname.Clear()
        pordner1.Clear()
        pordner2.Clear()
        pmultiordner.Clear()
        psysOrdner1.Clear()
        psysOrdner2.Clear()
        psysOrdnerPath1.Clear()
        psysOrdnerPath2.Clear()

        While reader.Read()
            ' Names and folders are stored with "##39##" in place of an apostrophe and are turned
            ' back here. For example, "A##39##B" is shown as "A'B".
            CLBProgramme.Items.Add(reader.Item("ProgrammName").ToString.Replace("##39##", "'"))
            pname.Add(reader.Item("ProgrammName").ToString.Replace("##39##", "'"))
            pordner1.Add(reader.Item("ProgrammOrdner1").ToString.Replace("##39##", "'"))
            pordner2.Add(reader.Item("ProgrammOrdner2").ToString.Replace("##39##", "'"))
            ' These columns are created as text. They are turned into Boolean or a number only
            ' where they are used: CBool for the flags, and SystemOrdner for the path index.
            pmultiordner.Add(reader.Item("MultiOrdner"))
            psysOrdner1.Add(reader.Item("SystemOrdner1"))
            psysOrdner2.Add(reader.Item("SystemOrdner2"))
            psysOrdnerPath1.Add(reader.Item("SysOrdnerPath1"))
            psysOrdnerPath2.Add(reader.Item("SysOrdnerPath2"))

        End While
        reader.Close()

    End Sub
#End Region

#Region "Öffnet die Website"
    Public Sub Copyrightlabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Copyrightlabel.Click
        Try
            Process.Start("http://vb.renvenor.de")
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Grösse der Dateien auswerten"
    ''' <summary>
    ''' The total byte size of all checked programs is summed into DateiByte, then converted to
    ''' megabytes for the progress display. With Restore False, the real program folders are
    ''' measured; with True, the matching folders inside the backup root are measured.
    ''' </summary>
    Public Sub DateiInfosAuswerten(ByVal Restore As Boolean)

        CopyBox.LBFehler.Items.Add("Betriebssystem: " & WinVer & " " & OSTyp & " | .Net Framework: " & NetVer)
        CopyBox.LBFehler.Items.Add("zu kopierende Daten werden berechnet...")
        Try
            For i = 0 To CLBProgramme.CheckedItems.Count - 1
                AppName = CStr(pname.Item(CLBProgramme.CheckedIndices(i)))
                MultiOrdner = CBool(pmultiordner.Item(CLBProgramme.CheckedIndices(i)))
                Application.DoEvents()
                If Restore = False Then
                    ' Backup sources have to be resolved through SystemOrdnerAuswerten, while
                    ' restore sources follow directly from Verzeichnis and AppName.
                    SystemOrdnerAuswerten(i)
                    FBDateiInfoAuswerten(InputOrdner1)
                    If MultiOrdner = True Then
                        FBDateiInfoAuswerten(InputOrdner2)
                    End If
                Else
                    OutputOrdner1 = Verzeichnis & "\" & AppName
                    OutputOrdner2 = Verzeichnis & "\" & AppName & "-Ordner2\"
                    FBDateiInfoAuswerten(OutputOrdner1)
                    If MultiOrdner = True Then
                        FBDateiInfoAuswerten(OutputOrdner2)
                    End If
                End If
            Next
        Catch ex As Exception
            ' One Try surrounds the whole loop, so an exception that escapes FBDateiInfoAuswerten
            ' ends the calculation for every remaining program. It is logged with the current
            ' AppName.
            FehlerArray1.Add(AppName & " - Daten berechnen " & ex.Message)
        End Try
        ' Rounding goes through text with two decimals. For example, 5,767,168 bytes become "5.50"
        ' and then 5.5 MB.
        ZuKopierendeMB = CSng((DateiByte / 1048576).ToString("0.00")) ' = MegaByte
        ' The counters are cleared so that DateiByte can be reused per file in FBOrdnerCopy and so
        ' that GesamtByte counts copied bytes from zero.
        DateiByte = 0
        GesamtByte = 0
        PBWertAnzahl = 0
        CopyBox.LBLMBkopiert.Text = (GesamtByte / 1048576).ToString("0.00") & " MB von " & ZuKopierendeMB & " MB kopiert"
        FehlerAuswertung()

    End Sub
#End Region

#Region "Datenbank inizialisieren"
    ''' <summary>
    ''' A database file counts as usable only if it exists and is larger than 90000 bytes. A smaller
    ''' file is treated as damaged: it is deleted and NoDB is asked to rebuild. If the file is
    ''' missing, the database-dependent buttons are disabled first. The backup and restore buttons
    ''' are re-enabled by TBverzeichnis_TextChanged rather than here.
    ''' </summary>
    Public Sub DatenbankInit()

        If File.Exists(Datenbankpath & DatenbankName) Then
            Dim fi As New IO.FileInfo(Datenbankpath & "\" & DatenbankName)

            If fi.Length > 90000 Then

                ' The command is bound to the shared connection once, here. Later callers only
                ' change CommandText and parameters.
                con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Datenbankpath & DatenbankName
                DBcmd.Connection = con
                DatenbankOK = True
                createDB = False
                BTNEditList.Enabled = True
                BTNAlles.Enabled = True
                BTNinstall.Enabled = True
                BTNwaehlen.Enabled = True
            Else
                If File.Exists(Datenbankpath & DatenbankName) Then
                    Try
                        File.Delete(Datenbankpath & DatenbankName)
                        NoDB()
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Fehler bei löschen der def. Datenbank")
                    End Try
                End If
            End If
        Else
            BTNEditList.Enabled = False
            BTNAlles.Enabled = False
            BTNsichern.Enabled = False
            BTNrestore.Enabled = False
            BTNinstall.Enabled = False
            BTNwaehlen.Enabled = False
            NoDB()
        End If
    End Sub
#End Region

#Region "Datenbank und tabelle erstellen"
    ''' <summary>
    ''' An existing file is deleted, and a new empty Jet database is created through late-bound
    ''' ADOX. The tables programme and info are then added. createDB ends up True on every path, so
    ''' NoDB will not offer the rebuild twice.
    ''' </summary>
    Sub Datenbank_und_Tabelle_erstellen()
        'Löschen die Datenbank
        If File.Exists(Datenbankpath & DatenbankName) Then File.Delete(Datenbankpath & DatenbankName)

        'Erstellt die Datenbank
        If File.Exists(Datenbankpath & DatenbankName) = False Then
            Dim cat
            Try
                ' The catalog object is resolved at run time, so a missing ADOX registration shows
                ' up here as an exception rather than at build time.
                cat = CreateObject("ADOX.Catalog")
                cat.create("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Datenbankpath & DatenbankName)
                ' Closing the catalog's connection releases the new file before OleDb opens it for
                ' the CREATE TABLE statements.
                cat.ActiveConnection.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Fehler bei Datenbank anlegen")
            End Try

            ' Erstellt die Tabellen
            Try
                Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Datenbankpath & DatenbankName)
                Dim strSQL As String
                Dim cmd As OleDbCommand
                Try
                    'Öffnet die Verbindung
                    conn.Open()
                    'Füllt die Datenbank mit Programme und Info Tabelle
                    strSQL = "CREATE TABLE programme (" &
                    "ProgrammName       Text(255) PRIMARY KEY, " &
                    "ProgrammOrdner1    Text(255), " &
                    "ProgrammOrdner2    Text(255), " &
                    "MultiOrdner        Text(255), " &
                    "SystemOrdner1      Text(255), " &
                    "SystemOrdner2      Text(255), " &
                    "SysOrdnerPath1     Text(255), " &
                    "SysOrdnerPath2     Text(255) )"
                    cmd = New OleDbCommand(strSQL, conn)
                    cmd.ExecuteNonQuery()

                    ' In info, the key is name. dir holds paths or the last backup date as text,
                    ' and switch holds the on/off state of stored checkboxes.
                    strSQL = "CREATE TABLE info (" &
                    "name               Text(255) NOT NULL PRIMARY KEY, " &
                    "version            Text(255), " &
                    "datum              Text(255), " &
                    "dir                Text(255), " &
                    "switch             Bit )"
                    cmd = New OleDbCommand(strSQL, conn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                ' Schließt die Verbindung
                conn.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Die beschädigte Datenbank konnte nicht entfernt werden!", vbCritical)
        End If
        createDB = True

    End Sub
#End Region

#Region "Settings Ausgabe Routine für ComboBox"
    ''' <summary>
    ''' Any failure here is swallowed. If the query fails before the Clear calls, the lists keep
    ''' their earlier contents; on the first call they are still empty. Empty lists are taken to
    ''' mean an older database without usable info rows, which starts OLDDB.
    ''' </summary>
    Sub Datenbank_Settings()
        Try
            con.Open()
            DBcmd.CommandText = "select * from info"

            reader = DBcmd.ExecuteReader
            Settings_Name.Clear()
            Settings_Version.Clear()
            Settings_Datum.Clear()
            Settings_Dir.Clear()
            Settings_Switch.Clear()

            While reader.Read()
                Settings_Name.Add(reader.Item("name"))
                Settings_Version.Add(reader.Item("version"))
                Settings_Datum.Add(reader.Item("datum"))
                Settings_Dir.Add(reader.Item("dir"))
                Settings_Switch.Add(reader.Item("switch"))
            End While
            reader.Close()
        Catch

        End Try
        ' The reader may already be closed by the normal path. This second close covers an
        ' exception that left it open, before con is closed.
        If reader IsNot Nothing Then reader.Close()
        con.Close()

        If Settings_Name.Count = 0 Then
            OLDDB()
        End If


    End Sub
#End Region

#Region "File Download allgemein"

    ''' <summary>
    ''' UpdFehler is shared by the download, update and update-check routines. True means the last
    ''' download or update step did not complete.
    ''' </summary>
    Private UpdFehler As Boolean
    Private UpdateWebURL As String = "http://update.renvenor.de/pept/tool"
    Private UpdateVerzeichnis As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' When this is True, FBAutoUpdate installs a newer version without asking and shows nothing
    ''' when there is none.
    ''' </summary>
    Public UpdateStartVonDBUpdate As Boolean


    ''' <summary>
    ''' The flow is: download the version text, compare it with the running version, optionally hand
    ''' over to FBUpdateNow, and always delete the downloaded version file at the end. A failed
    ''' download leaves UpdFehler True, which skips the comparison.
    ''' </summary>
    Public Sub FBAutoUpdate()
        Dim UpdDatei As String = "PEPTversion.txt"
        Dim UpdWebVersion As String
        Try
            ' The first argument is the local name relative to UpdateVerzeichnis and the second is
            ' appended to UpdateWebURL. A version file shorter than 5 bytes counts as an
            ' incomplete download.
            FBDateiDownloaden("\" & UpdDatei, "/" & UpdDatei, 5)
            If System.IO.File.Exists(UpdateVerzeichnis & "\" & UpdDatei) And UpdFehler = False Then
                UpdWebVersion = My.Computer.FileSystem.ReadAllText(UpdateVerzeichnis & "\" & UpdDatei)

                ' Both strings lose their "V." prefix before parsing. System.Version compares part
                ' by part, so "V.1.9" is older than "V.1.10". Trim removes any trailing line break
                ' from the downloaded text.
                If New System.Version(Version.Remove(0, 2)) < New System.Version(UpdWebVersion.Trim.Remove(0, 2)) Then
                    If UpdateStartVonDBUpdate = False Then
                        If MsgBox("Achtung Ihre Version des Profile Einstellungen Power Tool ist veraltet!" & vbNewLine &
                                  " " & vbNewLine &
                                  "Aktuelle Version: " & UpdWebVersion & vbNewLine &
                                  "Ihre Version: " & Version & vbNewLine &
                                  " " & vbNewLine &
                                  "Möchten Sie jetzt Ihre Version updaten?", vbYesNo + MsgBoxStyle.Question) = vbYes Then
                            ' The form is hidden first because FBUpdateNow ends by closing it once
                            ' the update batch is started.
                            Me.Hide()
                            FBUpdateNow()
                        End If
                    Else
                        Me.Hide()
                        FBUpdateNow()
                    End If
                Else
                    MsgBox("Es ist kein Update für das Profile Einstellungen Power Tool verfügbar!" & vbNewLine &
                           "Sie besitzen die aktuelle Version: " & Version, vbInformation, "Keine Update verfügbar")
                End If
            End If
            If System.IO.File.Exists(UpdateVerzeichnis & "\" & UpdDatei) Then
                System.IO.File.Delete(UpdateVerzeichnis & "\" & UpdDatei)
            End If
        Catch ex As Exception
            UpdFehler = True
            MsgBox(ex.Message & vbNewLine & vbNewLine & _
                   "Sollte das Problem auch weiterhin bestehen," & vbNewLine & _
                   "laden Sie bitte die neue Version des Tools von:" & vbNewLine & UpdateWebURL, vbExclamation)
        End Try
    End Sub

#End Region

#Region "File Download allgemein"

    ''' <summary>
    ''' There are at most three attempts. Each attempt deletes any old local copy, downloads the
    ''' file, and accepts it only if it has at least Dateigroesse bytes, which clears UpdFehler and
    ''' ends the loop. A short file sets UpdFehler. The user then chooses Yes to retry or No to open
    ''' the download page and leave. Any exception, such as a network error, ends all attempts.
    ''' </summary>
    Public Sub FBDateiDownloaden(ByVal UpdDatei As String, ByVal WebUpdDatei As String, ByVal Dateigroesse As String)
        Try
            For i As Integer = 0 To 2
                If System.IO.File.Exists(UpdateVerzeichnis & UpdDatei) Then
                    System.IO.File.Delete(UpdateVerzeichnis & UpdDatei)
                End If
                If System.IO.File.Exists(UpdateVerzeichnis & UpdDatei) = False Then
                    My.Computer.Network.DownloadFile(UpdateWebURL & WebUpdDatei, UpdateVerzeichnis & UpdDatei)
                    If System.IO.File.Exists(UpdateVerzeichnis & UpdDatei) Then
                        Dim fi As New System.IO.FileInfo(UpdateVerzeichnis & UpdDatei)
                        ' Dateigroesse arrives as text and is converted for the comparison. For
                        ' example, FBUpdateNow passes 121300, so a 50,000-byte download is
                        ' rejected.
                        If fi.Length < Dateigroesse Then
                            UpdFehler = True
                            If MsgBox("Achtung, die Datei: " & UpdDatei & " wurde nicht vollständig heruntergeladen!" & vbNewLine & vbNewLine &
                                      "Sollte das Problem auch weiterhin auftreten laden Sie das Update bitte manuell" & vbNewLine &
                                      "Möchten Sie es noch einmal Versuchen? <Ja>" & vbNewLine &
                                      "oder möchten Sie jetzt die Update Seite aufrufen" & vbNewLine &
                                      "und das Update manuell downloaden? <Nein>", vbYesNo, "Fehler bei Update Download") = MsgBoxResult.No Then

                                Try
                                    System.Diagnostics.Process.Start(UpdateWebURL)

                                Catch ex As Exception

                                End Try
                                Exit Sub
                            End If
                        Else
                            UpdFehler = False
                            Exit For
                        End If
                    End If
                Else
                    ' This branch runs when the delete returned without an exception but the file
                    ' is still present; the attempt then goes on to the next loop pass.
                    MsgBox("Achtung " & UpdateVerzeichnis & UpdDatei & " konnte nicht gelöscht werden!", vbExclamation)
                End If

            Next
        Catch ex As Exception
            UpdFehler = True
            MsgBox(ex.Message & vbNewLine & vbNewLine &
                   "Sollte das Problem auch weiterhin bestehen," & vbNewLine &
                   "laden Sie bitte die neue Version des Tools von:" & vbNewLine & UpdateWebURL, vbExclamation)
        End Try

    End Sub

#End Region

#Region "File Infos auswerten"

    ''' <summary>
    ''' This adds up the lengths of all files under Quelle into DateiByte: first the files directly
    ''' in the folder, then each subfolder recursively. A folder whose files cannot be listed,
    ''' including a missing folder, sets Fehler and is logged. Failures while listing subfolders are
    ''' ignored.
    ''' </summary>
    Public Sub FBDateiInfoAuswerten(ByVal Quelle As String)
        Dim dir As New System.IO.DirectoryInfo(Quelle)

        Try
            For Each datei As IO.FileInfo In dir.GetFiles()
                DateiByte = DateiByte + datei.Length
            Next
        Catch ex As Exception
            Fehler = True
            FehlerArray1.Add(ex.Message)
        End Try
        Application.DoEvents()
        Try
            Dim subdir As System.IO.DirectoryInfo
            For Each subdir In dir.GetDirectories()
                FBDateiInfoAuswerten(subdir.FullName)
            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "DB Copy Routine"

    ''' <summary>
    ''' Quelle is copied into Ziel recursively. A missing source is logged and ends the call; the
    ''' target is created if needed. Each file is then copied according to the update-only box and
    ''' Ueberschreiben, and each subfolder is handled by a nested call. Errors are logged and the
    ''' call moves on, so one bad file does not stop the rest.
    ''' </summary>
    Public Sub FBOrdnerCopy(ByVal Quelle As String, ByVal Ziel As String, ByVal Ueberschreiben As Boolean)
        Dim dir As New System.IO.DirectoryInfo(Quelle)

        Try
            If System.IO.Directory.Exists(Quelle) = False Then
                FehlerArray1.Add("-DIR- " & Quelle & " wurde nicht gefunden!")
                Fehler = True
                Exit Sub
            End If
        Catch ex As Exception
            FehlerArray1.Add("-DIR- " & ex.Message)
            Fehler = True
            Exit Sub
        End Try

        Try
            If System.IO.Directory.Exists(Ziel) = False Then
                System.IO.Directory.CreateDirectory(Ziel)
            End If
        Catch ex As Exception
            Fehler = True
            FehlerArray1.Add("-DIR- " & ex.Message)
            Exit Sub
        End Try

        'Kopiere Dateien
        Try
            For Each datei As IO.FileInfo In dir.GetFiles()
                Dateiname = datei.Name
                ' DateiByte is set before copying so that Stats can add exactly this file's size
                ' to the copied total.
                DateiByte = datei.Length
                ' Cancelling is checked before every file. Once it is set, each nested call
                ' returns at its first file, so the rest of the tree is skipped quickly.
                If CopyBox.KopierenAbbrechen = True Then
                    Exit Sub
                End If
                Try
                    ' Attributes of an existing target, such as read-only, are reset so that the
                    ' following overwrite is not refused.
                    If System.IO.File.Exists(Ziel & "\" & datei.Name) Then
                        File.SetAttributes(Ziel & "\" & datei.Name, FileAttributes.Normal)
                    End If
                Catch
                    Fehler = True
                    FehlerArray2.Add("Keinen Zugriff auf Datei: " & datei.FullName)
                End Try

                Try
                    ' In update-only mode, an existing target is replaced only when the source's
                    ' last write time is newer. Stats still counts the file either way. A target
                    ' that does not exist yet is always copied. For example, a source from
                    ' yesterday over a target from today is skipped but still counted.
                    If CBNurUpdaten.Checked = True Then
                        If File.Exists(Ziel & "\" & datei.Name) Then
                            If datei.LastWriteTime > File.GetLastWriteTime(Ziel & "\" & datei.Name) Then
                                System.IO.File.Copy(datei.FullName, Ziel & "\" & datei.Name, True)
                            End If
                            Stats()
                        Else
                            System.IO.File.Copy(datei.FullName, Ziel & "\" & datei.Name, Ueberschreiben)
                            Stats()
                        End If
                    Else
                        ' When the update-only box is unchecked, callers pass Ueberschreiben as
                        ' True, so every file is copied over its target.
                        If System.IO.File.Exists(Ziel & "\" & datei.Name) = False Or Ueberschreiben = True Then
                            System.IO.File.Copy(datei.FullName, Ziel & "\" & datei.Name, Ueberschreiben)
                            Stats()
                        End If
                    End If
                Catch ex As Exception
                    Fehler = True
                    FehlerArray2.Add(ex.Message)
                End Try
            Next
        Catch ex As Exception
            Fehler = True
            FehlerArray2.Add(ex.Message)
        End Try
        Application.DoEvents()
        'Kopiere Unterverzeichnisse
        Try
            Dim subdir As System.IO.DirectoryInfo
            For Each subdir In dir.GetDirectories()
                ' The target subfolder takes the source subfolder's name, so the folder tree is
                ' reproduced one to one.
                FBOrdnerCopy(subdir.FullName, Ziel & "\" & subdir.Name, Ueberschreiben)
            Next
        Catch ex As Exception
            Fehler = True
            FehlerArray1.Add(ex.Message)
        End Try
    End Sub
#End Region

#Region "Update starten"

    ''' <summary>
    ''' The new executable is downloaded under a temporary name and must be at least 121300 bytes.
    ''' On failure, the temporary files are removed. On success, a batch file is written and started
    ''' that waits, swaps the executables, starts the new one and deletes itself. Me.Close then ends
    ''' this process so its executable can be renamed.
    ''' </summary>
    Public Sub FBUpdateNow()
        Dim UpdateD As String
        Dim UpdateV As String
        Try
            FBDateiDownloaden("\ProfileEinstellungenPowerTool-update.exe", "/ProfileEinstellungenPowerTool.exe", 121300)
            If UpdFehler = True Then
                If System.IO.File.Exists(UpdateVerzeichnis & "\PEPTversion.txt") Then
                    System.IO.File.Delete(UpdateVerzeichnis & "\PEPTversion.txt")
                End If
                If System.IO.File.Exists(UpdateVerzeichnis & "\ProfileEinstellungenPowerTool-update.exe") Then
                    System.IO.File.Delete(UpdateVerzeichnis & "\ProfileEinstellungenPowerTool-update.exe")
                End If
                MsgBox("Achtung Fehler bei Update!", MsgBoxStyle.Critical, "Fehler!")
                Exit Sub
            Else
                If System.IO.File.Exists(UpdateVerzeichnis & "\Update.bat") Then
                    System.IO.File.Delete(UpdateVerzeichnis & "\Update.bat")
                End If
                ' The path is split into the drive part ("C:\") and the rest, so that only the
                ' folder part is quoted in the batch commands. For example, "C:\Program
                ' Files\Tool" gives ren C:\"Program Files\Tool"\ProfileEinstellungenPowerTool.exe
                ' Update.done, which still works with spaces.
                UpdateD = UpdateVerzeichnis.Remove(3, UpdateVerzeichnis.Length - 3)
                UpdateV = UpdateVerzeichnis.Remove(0, 3)
                Dim str As New System.IO.StreamWriter(UpdateD & UpdateV & "\update.bat", False)
                str.WriteLine("@echo off")
                str.WriteLine("echo Update")
                ' Pinging localhost five times waits about four seconds, which gives this process
                ' time to exit before the rename.
                str.WriteLine("ping localhost -n 5 >nul")
                ' Renaming the running executable to Update.done leaves the marker that UpdateDone
                ' looks for on the next start.
                str.WriteLine("ren " & UpdateD & """" & UpdateV & """" & "\ProfileEinstellungenPowerTool.exe Update.done")
                str.WriteLine("ren " & UpdateD & """" & UpdateV & """" & "\ProfileEinstellungenPowerTool-update.exe ProfileEinstellungenPowerTool.exe")
                str.WriteLine("start " & UpdateD & """" & UpdateV & """" & "\ProfileEinstellungenPowerTool.exe")
                str.WriteLine("del " & UpdateD & """" & UpdateV & """" & "\update.bat")
                str.Close()
                Shell(UpdateD & UpdateV & "\update.bat")
                Me.Close()
            End If
        Catch ex As Exception
            UpdFehler = True
            MsgBox(ex.Message, vbExclamation)

        End Try
    End Sub
#End Region

#Region "Update beendet?"
    ''' <summary>
    ''' The marker Update.done, left by the batch rename, or updatedone.txt shows that an update
    ''' ran. A leftover -update.exe or update.bat means a step of the batch did not finish, so the
    ''' result is reported as an error. Both markers are deleted afterwards, so the message appears
    ''' only once.
    ''' </summary>
    Sub UpdateDone()

        If System.IO.File.Exists(UpdateVerzeichnis & "\updatedone.txt") Or
            System.IO.File.Exists(UpdateVerzeichnis & "\Update.done") Then

            UpdFehler = False
            If System.IO.File.Exists(UpdateVerzeichnis & "\ProfileEinstellungenPowerTool-update.exe") Then
                System.IO.File.Delete(UpdateVerzeichnis & "\ProfileEinstellungenPowerTool-update.exe")
                UpdFehler = True
            End If
            If System.IO.File.Exists(UpdateVerzeichnis & "\update.bat") Then
                System.IO.File.Delete(UpdateVerzeichnis & "\update.bat")
                UpdFehler = True
            End If
            If UpdFehler = True Then
                MsgBox("Fehler bei Update auf neue Version " & Version, MsgBoxStyle.Information)
            Else
                MsgBox("Update auf neue Version " & Version & " erfolgreich beendet", MsgBoxStyle.Information)
            End If
            If System.IO.File.Exists(UpdateVerzeichnis & "\updatedone.txt") Then
                System.IO.File.Delete(UpdateVerzeichnis & "\updatedone.txt")
            End If
            If System.IO.File.Exists(UpdateVerzeichnis & "\Update.done") Then
                System.IO.File.Delete(UpdateVerzeichnis & "\Update.done")
            End If

        End If
    End Sub
#End Region

#Region "Fehler Auswertung"
    ''' <summary>
    ''' The log list is rebuilt from scratch on every call: a system line, then all FehlerArray1
    ''' entries followed by all FehlerArray2 entries, then an end line. Calling it after each
    ''' program keeps the visible log current.
    ''' </summary>
    Sub FehlerAuswertung()
        CopyBox.LBFehler.Items.Clear()
        CopyBox.LBFehler.Items.Add("Betriebssystem: " & WinVer & " - " & OSTyp & " | .Net Framework: " & NetVer)
        CopyBox.LBFehler.Items.Add("Fehler-Log:")
        For i = 0 To FehlerArray1.Count - 1
            CopyBox.LBFehler.Items.Add(FehlerArray1(i))
        Next
        For i = 0 To FehlerArray2.Count - 1
            CopyBox.LBFehler.Items.Add(FehlerArray2(i))
        Next
        CopyBox.LBFehler.Items.Add("Fehler-Log-Ende")
    End Sub

#End Region

#Region "InstallierteProgrammeSuchen"
    ''' <summary>
    ''' Each entry is checked if its first folder exists and unchecked otherwise. A system-folder
    ''' entry is resolved through SystemOrdner first. The second folder is not considered.
    ''' </summary>
    Public Sub InstallPSsuchen()
        For i = 0 To CLBProgramme.Items.Count - 1
            If CBool(psysOrdner1(i)) = True Then
                InputOrdner1 = SystemOrdner(psysOrdnerPath1(i)) & "\" & pordner1(i) & "\"
            Else
                InputOrdner1 = pordner1(i) & "\"
            End If
            If Directory.Exists(InputOrdner1) Then
                CLBProgramme.SetItemCheckState(i, CheckState.Checked)
            Else
                CLBProgramme.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub
#End Region

#Region "LastBackupRead"

    ''' <summary>
    ''' The info rows are reloaded and the "infos" row is searched for, ignoring letter case. Its
    ''' date is shown with a colour based on its age: under 15 days green, 15 to 24 days orange, 25
    ''' or more red. For example, a backup 20 days old is shown in orange.
    ''' </summary>
    Public Sub LastBackupRead()
        Datenbank_Settings()
        If Settings_Name.Count > 0 Then
            For i = 0 To Settings_Name.Count - 1
                If Settings_Name(i).ToString.ToLower = "infos" Then
                    If Not Settings_Dir(i) = Nothing Then
                        LastBackup = CDate(Settings_Dir(i))
                        ' DateDiff with "d" counts calendar day boundaries, so a backup from late
                        ' yesterday already counts as 1 day.
                        Dim LastBackupDiff As Long = DateDiff("d", CDate(LastBackup), Date.Today)

                        If LastBackupDiff < 15 Then
                            LabelLastBackup.ForeColor = Color.Green
                        ElseIf LastBackupDiff < 25 Then
                            LabelLastBackup.ForeColor = Color.DarkOrange
                        Else
                            LabelLastBackup.ForeColor = Color.Red
                        End If
                        LabelLastBackup.Text = "Letzte Sicherung: " & vbNewLine & LastBackup
                        ' These two files in the backup folder are deleted whenever a stored
                        ' backup date is found.
                        If File.Exists(Verzeichnis & "\Backup.txt") Then File.Delete(Verzeichnis & "\Backup.txt")
                        If File.Exists(Verzeichnis & "\PEPTSettings.xml") Then File.Delete(Verzeichnis & "\PEPTSettings.xml")
                    End If
                End If
            Next
        End If
    End Sub

#End Region

#Region "LastBackupWrite"

    Public Sub LastBackupWrite()
        ' Assigning the date to a String uses the current culture, and CDate in LastBackupRead
        ' reads it back with the same culture.
        Dim datum As String = DateTime.Now.Date

        Try
            con.Open()
            DBcmd.CommandText = "update info set dir = ? where name =  'infos'"
            DBcmd.Parameters.Clear()
            DBcmd.Parameters.AddWithValue("@dir", datum)

            DBcmd.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        DBcmd.Parameters.Clear()
        con.Close()

        LastBackupRead()
    End Sub

#End Region

#Region "Ladet die Datenbank und schreibt in die CBL"
    ''' <summary>
    ''' Nothing is loaded unless DatenbankInit accepted the database. The program list is filled
    ''' first, then the info rows. LastBackupRead reads the info table a second time itself.
    ''' </summary>
    Sub LoadCBL()
        If DatenbankOK = True Then
            Try
                'Öffnet die Verbindung
                con.Open()
                'Ruft die Tabellen ab
                DBcmd.CommandText = "select * from programme"
                'füllt die Liste
                Ausgabe()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' Schließt die Verbindung
            con.Close()

            Datenbank_Settings()
            LastBackupRead()
        End If
    End Sub

#End Region

#Region "Datenbank erstellen"
    ''' <summary>
    ''' If createDB is already True, a rebuild was just attempted, so only the failure is reported.
    ''' Otherwise the user is asked, unless OLDDB has already obtained consent through oldDBfound. A
    ''' rebuild creates the file, re-runs DatenbankInit, inserts the starting "infos" row, and opens
    ''' DatenbankVerwaltung on its second tab.
    ''' </summary>
    Sub NoDB()
        Dim zuErstellen As Boolean = False
        DatenbankOK = False
        If createDB = True Then
            MsgBox("Leider konnte keine neue Datenbank erstellt werden!" & vbNewLine &
                   vbNewLine & "Starten Sie das Tool bitte neu.", MsgBoxStyle.Critical)

        Else
            If oldDBfound = False Then
                If MsgBox("Auf die Datenbank konnte nicht zugegriffen werden." & vbNewLine &
                 "Evtl ist die Datenbank beschädigt oder nicht vorhanden!" & vbNewLine &
                 vbNewLine & "Soll die Datenbank jetzt neu erstellt werden ?" & vbNewLine,
                 vbYesNo + vbCritical + vbQuestion, "Achtung") = vbYes Then
                    zuErstellen = True
                End If
            Else
                If oldDBfound = True Then zuErstellen = True
            End If

            If zuErstellen = True Then
                Datenbank_und_Tabelle_erstellen()
                ' If the rebuilt file fails the size check in DatenbankInit, it calls NoDB again,
                ' and createDB being True stops that second call at the error message.
                DatenbankInit()
                Try
                    'Öffnet die Verbindung
                    con.Open()
                    ' The row holds version '0.0', today's date as a parameter, an empty dir and
                    ' switch off. The Boolean is concatenated into the SQL text as the word False.
                    DBcmd.CommandText = "insert into info(name, version, datum, dir, switch)values ('infos', '0.0', ?, '', " & False & " )"
                    DBcmd.Parameters.Clear()
                    DBcmd.Parameters.AddWithValue("@datum", CStr(DateTime.Now.Date))
                    DBcmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message, , "Start Infos Schreiben")
                End Try
                DBcmd.Parameters.Clear()
                ' Schließt die Verbindung
                con.Close()

                'Ruft den Einstellungs Wizard auf
                DatenbankVerwaltung.Show()
                DatenbankVerwaltung.TabControlEditDB.SelectedIndex = 1
                zuErstellen = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' OLDDB sets this flag to True while it replaces the database, so NoDB rebuilds without asking
    ''' again.
    ''' </summary>
    Public oldDBfound As Boolean = False

#End Region

#Region "Datenbank Alt (oldDB) gefunden"
    ''' <summary>
    ''' The flag makes the routine run only once at a time. The reload triggered inside it reaches
    ''' Datenbank_Settings again, and that must not reopen this prompt. On Yes, any earlier OLD copy
    ''' is deleted, the current file is renamed, a new database is built and loaded, and old entries
    ''' are imported. On No, the form is closed.
    ''' </summary>
    Sub OLDDB()
        If oldDBfound = False Then
            oldDBfound = True
            If MsgBox("Achtung Ihre Datenbank ist veraltet!" & vbNewLine &
                  vbNewLine &
                  "Damit Sie alle Funktionen in diesem Tool nutzen können," & vbNewLine &
                  "muß die Datenbank neu angelegt werden." & vbNewLine &
                  vbNewLine &
                  "Die aktuelle Datenbank wird in OLDDatenbank umbenannt" & vbNewLine &
                  "und eine neue Datenbank wird angelegt." & vbNewLine &
                  vbNewLine &
                  "Die Einträge der OLDDatenbank können später über die Import" & vbNewLine &
                  "Funktion in die neue Datenbank importiert werden." & vbNewLine &
                  vbNewLine &
                  "Soll die aktuelle Datenbank jetzt umbenannt" & vbNewLine &
                  "und eine neue Datenbank erstellt werden?" & vbNewLine,
                  vbYesNo + vbCritical + vbQuestion, "Datenbank zu alt") = vbYes Then
                If File.Exists(Datenbankpath & "OLD" & DatenbankName) Then File.Delete(Datenbankpath & "OLD" & DatenbankName)
                If File.Exists(Datenbankpath & "OLD" & DatenbankName) = False Then
                    Try
                        ' A failed rename is swallowed, and NoDB still goes on to rebuild.
                        File.Move(Datenbankpath & DatenbankName, Datenbankpath & "OLD" & DatenbankName)
                    Catch

                    End Try

                End If
                NoDB()
                LoadCBL()
                DatenbankVerwaltung.ImportOldDB()
                oldDBfound = False
            Else
                Me.Close()
            End If
        End If


    End Sub
#End Region

#Region "Liste für Systemordner anlegen"
    ''' <summary>
    ''' The list positions 0 to 5 are the values stored as SysOrdnerPath and resolved by
    ''' SystemOrdner. This order must match the Case values there.
    ''' </summary>
    Sub SetSystemOrdnerList()
        SysOrdnerList.Add("Anwendungsdaten")
        SysOrdnerList.Add("Lokale Anwendungsdaten")
        SysOrdnerList.Add("Alle Benutzer Anwendungsdaten")
        SysOrdnerList.Add("EigeneDateien")
        SysOrdnerList.Add("Gemeinsame / Öffentliche Dokumente")
        SysOrdnerList.Add("Gespeicherte Spiele (Vista/Win7)")
        SetSysOrdnerComboBox()
    End Sub
#End Region

#Region "Systemordner in Datenbankverwaltungsform eintragen"
    ''' <summary>
    ''' Both combo boxes get the same list in the same order, so a selected index can be stored
    ''' directly as a system folder number.
    ''' </summary>
    Sub SetSysOrdnerComboBox()
        DatenbankVerwaltung.ComboBox1.Items.Clear()
        DatenbankVerwaltung.ComboBox2.Items.Clear()
        For i = 0 To SysOrdnerList.Count - 1
            DatenbankVerwaltung.ComboBox1.Items.Add(SysOrdnerList(i))
            DatenbankVerwaltung.ComboBox2.Items.Add(SysOrdnerList(i))
        Next

    End Sub
#End Region

#Region "Einstellungen aus der DB Lesen"
    ''' <summary>
    ''' The backup root defaults to Verzeichnis. TBLockedBackupPath offers a folder that is used
    ''' only if it exists, and CBBackupOrdner with switch on selects it. Rows are read in table
    ''' order, so the path row takes effect only if it comes before the CBBackupOrdner row.
    ''' CBNurUpdaten sets the update-only box.
    ''' </summary>
    Sub Settings_load()
        Dim Dir As String = Verzeichnis
        Dim BackupDir As String = Verzeichnis
        If Settings_Name.Count > 0 Then
            For i = 0 To Settings_Name.Count - 1
                If Settings_Name(i) = "TBLockedBackupPath" Then
                    If Directory.Exists(CType(Settings_Dir(i), String)) = True Then
                        BackupDir = CStr(Settings_Dir(i))
                    End If
                End If
                If Settings_Name(i) = "CBBackupOrdner" Then
                    If CBool(Settings_Switch(i)) = True Then
                        Dir = BackupDir
                    End If
                End If
                If Settings_Name(i) = "CBNurUpdaten" Then
                    CBNurUpdaten.Checked = CBool(Settings_Switch(i))
                End If
            Next
        End If
        ' Setting the text fires TBverzeichnis_TextChanged, which sets Verzeichnis and the state
        ' of the backup and restore buttons.
        TBverzeichnis.Text = Dir
    End Sub
#End Region

#Region "Sicherungsstartroutine"
    ''' <summary>
    ''' The backup copies each checked program's folders into Verzeichnis\AppName, plus
    ''' AppName-Ordner2 for a second folder, and shows progress in CopyBox. Only a complete,
    ''' uncancelled, error-free run stores the backup date. With nothing checked, the installed
    ''' programs are checked automatically and the routine calls itself once.
    ''' </summary>
    Sub SicherungStarten()
        Statsreset()
        If CLBProgramme.CheckedItems.Count > 0 Then
            AddwertAnzahl = 100 / CLBProgramme.CheckedItems.Count
            If MsgBox("Bitte schließen Sie alle Anwendungen die gesichert werden sollen!" & vbNewLine &
                      "Die Sicherung kann einige Minuten dauern!", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Anwendungen vor dem Sichern schließen") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            CopyBox.Show()
            CopyBox.PBAnzahl.Value = 0
            FehlerAuswertung()
            DateiInfosAuswerten(False)

            For i = 0 To CLBProgramme.CheckedItems.Count - 1

                AppName = CStr(pname.Item(CLBProgramme.CheckedIndices(i)))
                MultiOrdner = CBool(pmultiordner.Item(CLBProgramme.CheckedIndices(i)))

                Application.DoEvents()

                SystemOrdnerAuswerten(i)
                CopyBox.LBLAppname.Text = AppName & " ( " & i + 1 & " von " & CLBProgramme.CheckedItems.Count & " )"
                OutputOrdner1 = Verzeichnis & "\" & AppName
                OutputOrdner2 = Verzeichnis & "\" & AppName & "-Ordner2\"

                Try
                    ' This Try catches what FBOrdnerCopy does not handle itself. An example is an
                    ' invalid path rejected when DirectoryInfo is constructed, which happens
                    ' before its own handlers.
                    FBOrdnerCopy(InputOrdner1, OutputOrdner1, CBNurUpdaten.Checked = False)
                Catch ex As Exception
                    FehlerArray1.Add(AppName & " - " & InputOrdner1 & " - " & ex.Message)
                    Fehler = True
                End Try
                If MultiOrdner = True Then
                    Try
                        FBOrdnerCopy(InputOrdner2, OutputOrdner2, CBNurUpdaten.Checked = False)
                    Catch ex As Exception
                        FehlerArray1.Add(AppName & " - Zusatz Ordner - " & InputOrdner2 & " - " & ex.Message)
                        Fehler = True
                    End Try
                End If

                PBWertAnzahl = PBWertAnzahl + AddwertAnzahl
                If PBWertAnzahl <= 100 Then CopyBox.PBAnzahl.Value = PBWertAnzahl
                Application.DoEvents()
                FehlerAuswertung()
                If CopyBox.KopierenAbbrechen = True Then Exit For
            Next
            Application.DoEvents()

            CopyBox.PBAnzahl.Value = 100
            CopyBox.PBMB.Value = 100
            CopyBox.BTNAbbrechen.Enabled = False
            CopyBox.BTNAbbrechen.Visible = False
            CopyBox.BTNClose.Visible = True
            CopyBox.BTNClose.Enabled = True

            If CopyBox.KopierenAbbrechen = True Then
                MsgBox("Kopieren wurde abgebrochen!" & vbNewLine & "Leider konnten nicht alle Profile und Einstellungen gesichert werden" & vbNewLine & "Es wurden " & AnzahlDateien & " Dateien kopiert", MsgBoxStyle.Exclamation, "Abgebrochen")
            Else

                If Fehler = True Then
                    MsgBox("Leider konnten nicht alle Profile und Einstellungen gesichert werden" & vbNewLine & "Es wurden nur " & AnzahlDateien & " Dateien kopiert", MsgBoxStyle.Critical)
                Else
                    MsgBox("Profile und Einstellungen wurden gesichert" & vbNewLine & "Es wurden " & AnzahlDateien & " Dateien kopiert", MsgBoxStyle.Information, "Fertig")
                    LastBackupWrite()
                    CopyBox.Close()
                End If
            End If
        Else
            ' The nested call runs only when something is now checked, so it always takes the
            ' branch above and the recursion is one level deep at most.
            InstallPSsuchen()
            If CLBProgramme.CheckedItems.Count > 0 Then
                SicherungStarten()
            Else
                MsgBox("Achtung, es wurde kein Programm / Spiel ausgewählt", MsgBoxStyle.Exclamation, "Warnung")
            End If
        End If

    End Sub
#End Region

#Region "Statistische Auswertung in der Copy Box"
    ''' <summary>
    ''' Each call counts one file, adds the current DateiByte to GesamtByte, and refreshes the
    ''' labels and the MB bar. For example, 50 MB done of 200 MB sets the bar to 25. If
    ''' ZuKopierendeMB is 0, the quotient is not a finite number, the comparison fails, and the bar
    ''' is left unchanged.
    ''' </summary>
    Sub Stats()
        AnzahlDateien = AnzahlDateien + 1
        GesamtByte = GesamtByte + DateiByte
        CopyBox.LBLDateienkopiert.Text = AnzahlDateien & " Dateien kopiert"
        CopyBox.LBLMBkopiert.Text = (GesamtByte / 1048576).ToString("0.00") & " MB von " & ZuKopierendeMB & " MB kopiert"
        CopyBox.LBLDateiname.Text = "kopiere Datei: " & Dateiname

        If (100 * (GesamtByte / 1048576) / ZuKopierendeMB) <= 100 Then
            CopyBox.PBMB.Value = 100 * (GesamtByte / 1048576) / ZuKopierendeMB
        End If

        ' Switching TopMost on and off brings CopyBox to the front once without keeping it above
        ' other windows.
        CopyBox.TopMost = True
        CopyBox.TopMost = False
    End Sub
#End Region

#Region "Variablen Reset für Statistik"
    ''' <summary>
    ''' This is called at the start of every backup or restore, so counters, totals and error lists
    ''' never carry over from a previous run.
    ''' </summary>
    Sub Statsreset()
        Fehler = False

        FehlerArray1.Clear()
        FehlerArray2.Clear()
        AnzahlDateien = 0
        DateiByte = 0
        GesamtByte = 0
        PBWertAnzahl = 0
        ZuKopierendeMB = 0

    End Sub
#End Region

#Region "Systeminfos auslesen"
    ''' <summary>
    ''' The Windows version is recognised by text found in the OS name. Any other version shows a
    ''' message and closes the form. The folder fields that SystemOrdner returns are then set
    ''' according to the version. For XP, the localised German folder names are built from the
    ''' environment.
    ''' </summary>
    Sub ReadSystemInfos()

        If My.Computer.Info.OSFullName.Contains("Windows XP") Then
            WinVer = "Windows XP"
            VistaW7 = False
        ElseIf My.Computer.Info.OSFullName.Contains("Vista") Then
            WinVer = "Windows Vista"
            VistaW7 = True
        ElseIf My.Computer.Info.OSFullName.Contains("Windows 7") Then
            WinVer = "Windows 7"
            VistaW7 = True
        Else
            MsgBox("Diese Windows Version wird nicht unterstützt!" & vbLf & My.Computer.Info.OSFullName & vbNewLine &
                   "Es wird Windows XP, Windows Vista oder Windows 7 benötigt", MsgBoxStyle.Critical, "Falsche Windows Version")
            Me.Close()
        End If

        If (WinVer = "Windows Vista" Or WinVer = "Windows 7") Then
            LokalUserApp = Environ("localappdata")
            ALLUserApp = Environ("ALLUSERSPROFILE")
            PublicData = Environ("PUBLIC") & "\Documents"
            ' Saved Games is only resolved on Vista and 7, through the shell call in GetFolder.
            SavedGames = GetFolder(KnownFolders.SavedGames)
        Else
            LokalUserApp = Environ("userprofile") & "\Lokale Einstellungen\Anwendungsdaten"
            ALLUserApp = Environ("ALLUSERSPROFILE") & "\Anwendungsdaten"
            PublicData = Environ("ALLUSERSPROFILE") & "\Dokumente"
            SavedGames = "Vista-Win7-only"
        End If
        UserApp = Environ("APPDATA")
        WinDir = Environ("WINDIR")
        EigeneDateienOrdner = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' The presence of taskmgr.exe under SysWOW64 is taken as the sign of a 64-bit system.
        If My.Computer.FileSystem.FileExists(WinDir & "\SysWOW64\taskmgr.exe") Then
            OSTyp = "64Bit"
        Else
            OSTyp = "32Bit"
        End If

        ' NetVer becomes the name of the last sorted subfolder of the Framework folder. For
        ' example, of "v2.0.50727" and "v4.0.30319", "v4.0.30319" is kept.
        Dim versiondir As String = WinDir & "\Microsoft.NET\Framework\"
        If System.IO.Directory.Exists(versiondir) Then
            Dim ordner() As String = System.IO.Directory.GetDirectories(versiondir)
            System.Array.Sort(ordner)
            NetVer = ordner(ordner.Length - 1)
            NetVer = NetVer.Remove(0, versiondir.Length)
        End If

    End Sub
#End Region

#Region "Systemordner auswerten"
    ''' <summary>
    ''' x is the position among the checked entries, and CheckedIndices turns it into the list
    ''' index. With the system flag set, the folder is placed under the folder that SystemOrdner
    ''' resolves; otherwise it is used as stored. Both results end in a backslash. For example,
    ''' index 0 with "Game\Saves" gives UserApp &amp; "\Game\Saves\". InputOrdner2 changes only when
    ''' MultiOrdner is True.
    ''' </summary>
    Sub SystemOrdnerAuswerten(ByVal x)

        If psysOrdner1(CLBProgramme.CheckedIndices(x)) Then
            InputOrdner1 = SystemOrdner(psysOrdnerPath1(CLBProgramme.CheckedIndices(x))) & "\" & pordner1(CLBProgramme.CheckedIndices(x)) & "\"
        Else
            InputOrdner1 = pordner1(CLBProgramme.CheckedIndices(x)) & "\"
        End If
        If MultiOrdner = True Then
            If psysOrdner2(CLBProgramme.CheckedIndices(x)) Then
                InputOrdner2 = SystemOrdner(psysOrdnerPath2(CLBProgramme.CheckedIndices(x))) & "\" & pordner2(CLBProgramme.CheckedIndices(x)) & "\"
            Else
                InputOrdner2 = pordner2(CLBProgramme.CheckedIndices(x)) & "\"
            End If
        End If

    End Sub
#End Region

#Region "ToolTip"
    ''' <summary>
    ''' One balloon tooltip component serves this form and controls on the DatenbankVerwaltung form.
    ''' </summary>
    Sub ToolTip()
        Dim ToolTip1 As New ToolTip()
        With ToolTip1
            .UseFading = True
            .IsBalloon = True
            .InitialDelay = 1000
            .ReshowDelay = 1000
            .AutoPopDelay = 30000
            .ShowAlways = True
        End With
        ToolTip1.SetToolTip(CBNurUpdaten, "Aktiv: Nur neuere bzw. nicht vorhandene Dateien werden kopiert!" & vbNewLine &
                                        "Inaktiv: Alle Dateien werden kopiert, und ggf. neuere Dateien überschrieben!")
        ToolTip1.SetToolTip(BTNinstall, "Es werden nur Programme / Spiele aktiviert" & vbNewLine &
                                        "von denen die Ordner gefunden wurden")
        ToolTip1.SetToolTip(BTNUpdaten, "Nach einer neuen Version suchen und das Tool auf die aktuelle Version updaten")
        'Datenbank Add Toolips
        ToolTip1.SetToolTip(DatenbankVerwaltung.CBMultiOrdner, "Einen weiteren Ordner sichern")
        ToolTip1.SetToolTip(DatenbankVerwaltung.CBsystemOrdner1, "Ist dieser Ordner ein SystemOrdner, dann aktivieren")
        ToolTip1.SetToolTip(DatenbankVerwaltung.CBsystemOrdner2, "Ist dieser Ordner ein SystemOrdner, dann aktivieren")
        ToolTip1.SetToolTip(DatenbankVerwaltung.TBName, "Ein Programm / Spiele Name darf nur einmal benutzt werden!")

    End Sub
#End Region

#Region "SAVEGameFolder"
    ''' <summary>
    ''' A path is returned only when the shell call succeeds. Failures and exceptions leave the
    ''' result Nothing. The shell-allocated buffer is freed right after it is copied into a managed
    ''' string.
    ''' </summary>
    Private Function GetFolder(pGuid As System.Guid) As String
        Dim result As String = Nothing
        Dim ptr As IntPtr

        Try
            If SHGetKnownFolderPath(pGuid, 0, System.IntPtr.Zero, ptr) = 0 Then
                result = System.Runtime.InteropServices.Marshal.PtrToStringUni(ptr)
                System.Runtime.InteropServices.Marshal.FreeCoTaskMem(ptr)
            End If
        Catch
        End Try
        Return result
    End Function

#End Region

#Region "GetSystemOrdner"

    ''' <summary>
    ''' The stored index, which may arrive as text from the database, is matched against 0 to 5 in
    ''' SysOrdnerList order. Any other value returns a message text. That text then becomes part of
    ''' a path that does not exist, so the folder checks fail instead of the code throwing.
    ''' </summary>
    Public Function SystemOrdner(SystemOrdnerIn As Object) As String
        Dim RC As String
        Select Case SystemOrdnerIn
            Case 0
                RC = UserApp
            Case 1
                RC = LokalUserApp
            Case 2
                RC = ALLUserApp
            Case 3
                RC = EigeneDateienOrdner
            Case 4
                RC = PublicData
            Case 5
                RC = SavedGames
            Case Else
                RC = "Fehler keinen SystemOrdner gefunden"
        End Select
        Return RC
    End Function

#End Region

#Region "KnownFolders"

    ''' <summary>
    ''' Only SavedGames is given a value here, and it is the only member passed to GetFolder
    ''' anywhere above.
    ''' </summary>
    Public NotInheritable Class KnownFolders
        Public Shared ReadOnly AddNewPrograms As Guid
        Public Shared ReadOnly AdminTools As Guid
        Public Shared ReadOnly AppUpdates As Guid
        Public Shared ReadOnly CDBurning As Guid
        Public Shared ReadOnly ChangeRemovePrograms As Guid
        Public Shared ReadOnly CommonAdminTools As Guid
        Public Shared ReadOnly CommonOEMLinks As Guid
        Public Shared ReadOnly CommonPrograms As Guid
        Public Shared ReadOnly CommonStartMenu As Guid
        Public Shared ReadOnly CommonStartup As Guid
        Public Shared ReadOnly CommonTemplates As Guid
        Public Shared ReadOnly ComputerFolder As Guid
        Public Shared ReadOnly ConflictFolder As Guid
        Public Shared ReadOnly ConnectionsFolder As Guid
        Public Shared ReadOnly Contacts As Guid
        Public Shared ReadOnly ControlPanelFolder As Guid
        Public Shared ReadOnly Cookies As Guid
        Public Shared ReadOnly Desktop As Guid
        Public Shared ReadOnly Documents As Guid
        Public Shared ReadOnly Downloads As Guid
        Public Shared ReadOnly Favorites As Guid
        Public Shared ReadOnly Fonts As Guid
        Public Shared ReadOnly Games As Guid
        Public Shared ReadOnly GameTasks As Guid
        Public Shared ReadOnly History As Guid
        Public Shared ReadOnly InternetCache As Guid
        Public Shared ReadOnly InternetFolder As Guid
        Public Shared ReadOnly Links As Guid
        Public Shared ReadOnly LocalAppData As Guid
        Public Shared ReadOnly LocalAppDataLow As Guid
        Public Shared ReadOnly LocalizedResourcesDir As Guid
        Public Shared ReadOnly Music As Guid
        Public Shared ReadOnly NetHood As Guid
        Public Shared ReadOnly NetworkFolder As Guid
        Public Shared ReadOnly OriginalImages As Guid
        Public Shared ReadOnly PhotoAlbums As Guid
        Public Shared ReadOnly Pictures As Guid
        Public Shared ReadOnly Playlists As Guid
        Public Shared ReadOnly PrintersFolder As Guid
        Public Shared ReadOnly PrintHood As Guid
        Public Shared ReadOnly Profile As Guid
        Public Shared ReadOnly ProgramData As Guid
        Public Shared ReadOnly ProgramFiles As Guid
        Public Shared ReadOnly ProgramFilesX64 As Guid
        Public Shared ReadOnly ProgramFilesX86 As Guid
        Public Shared ReadOnly ProgramFilesCommon As Guid
        Public Shared ReadOnly ProgramFilesCommonX64 As Guid
        Public Shared ReadOnly ProgramFilesCommonX86 As Guid
        Public Shared ReadOnly Programs As Guid
        Public Shared ReadOnly [Public] As Guid
        Public Shared ReadOnly PublicDesktop As Guid
        Public Shared ReadOnly PublicDocuments As Guid
        Public Shared ReadOnly PublicDownloads As Guid
        Public Shared ReadOnly PublicGameTasks As Guid
        Public Shared ReadOnly PublicMusic As Guid
        Public Shared ReadOnly PublicPictures As Guid
        Public Shared ReadOnly PublicVideos As Guid
        Public Shared ReadOnly QuickLaunch As Guid
        Public Shared ReadOnly Recent As Guid
        Public Shared ReadOnly RecycleBinFolder As Guid
        Public Shared ReadOnly ResourceDir As Guid
        Public Shared ReadOnly RoamingAppData As Guid
        Public Shared ReadOnly SampleMusic As Guid
        Public Shared ReadOnly SamplePictures As Guid
        Public Shared ReadOnly SamplePlaylists As Guid
        Public Shared ReadOnly SampleVideos As Guid
        Public Shared ReadOnly SavedGames As Guid = New Guid("4C5C32FF-BB9D-43b0-B5B4-2D72E54EAAA4")
        Public Shared ReadOnly SavedSearches As Guid
        Public Shared ReadOnly SEARCH_CSC As Guid
        Public Shared ReadOnly SEARCH_MAPI As Guid
        Public Shared ReadOnly SearchHome As Guid
        Public Shared ReadOnly SendTo As Guid
        Public Shared ReadOnly SidebarDefaultParts As Guid
        Public Shared ReadOnly SidebarParts As Guid
        Public Shared ReadOnly StartMenu As Guid
        Public Shared ReadOnly Startup As Guid
        Public Shared ReadOnly SyncManagerFolder As Guid
        Public Shared ReadOnly SyncResultsFolder As Guid
        Public Shared ReadOnly SyncSetupFolder As Guid
        Public Shared ReadOnly System As Guid
        Public Shared ReadOnly SystemX86 As Guid
        Public Shared ReadOnly Templates As Guid
        Public Shared ReadOnly TreeProperties As Guid
        Public Shared ReadOnly UserProfiles As Guid
        Public Shared ReadOnly UsersFiles As Guid
        Public Shared ReadOnly Videos As Guid
        Public Shared ReadOnly Windows As Guid
    End Class

#End Region

End Class
