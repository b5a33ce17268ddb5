Imports System.Reflection

''' <summary>
''' Grundlage jedes Tests: ein eigenes Windows-Profil (die Umgebungsvariablen, die ReadSystemInfos
''' liest), der Ordner der exe wie das Programm ihn sieht, und die Antworten auf die Meldungen und
''' Dialoge des Programms. Am Ende werden alle Formulare und Dateien des Tests entfernt.
''' </summary>
Public MustInherit Class ProgrammTest
    Implements IDisposable

    Protected ReadOnly Exe As String = MyProject.Application.Info.DirectoryPath
    Protected ReadOnly Profil As String = Path.Combine(Path.GetTempPath(), "pept-" & Guid.NewGuid.ToString("N"))
    Protected ReadOnly AppData As String = Path.Combine(Profil, "AppData", "Roaming")
    ''' <summary>Der Text jeder Meldung, die das Programm zeigte, der Reihe nach.</summary>
    Protected ReadOnly Meldungen As New List(Of String)
    Private ReadOnly Antworten As New Queue(Of Object)
    Private WithEvents Uhr As New Timer With {.Interval = 50}

    Protected Sub New()
        For Each v In {"APPDATA", "localappdata", "ALLUSERSPROFILE", "PUBLIC", "WINDIR"}
            Dim Pfad As String = Path.Combine(Profil, If(v = "APPDATA", "AppData/Roaming", v))
            Directory.CreateDirectory(Pfad)
            Environment.SetEnvironmentVariable(v, Pfad)
        Next
        Aufraeumen()
        Uhr.Start()
    End Sub

    ''' <summary>
    ''' Antworten auf die nächsten Meldungen (MsgBoxResult) und Dialoge (ein Pfad für einen Ordner-
    ''' oder Datei-Dialog). Eine Meldung ohne Antwort wird mit OK geschlossen.
    ''' </summary>
    Protected Sub Antworte(ParamArray a() As Object)
        For Each x In a
            Antworten.Enqueue(x)
        Next
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible Then Continue For
            Dim Feld As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If Feld IsNot Nothing Then
                Meldungen.Add(CStr(Feld.GetValue(f)))
                f.DialogResult = If(Antworten.Count > 0, CType(Antworten.Dequeue, DialogResult), DialogResult.OK)
            ElseIf f.GetType.Name = "DialogForm" Then
                Dim Dialog As Object = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                If TypeOf Dialog Is FolderBrowserDialog Then
                    CType(Dialog, FolderBrowserDialog).SelectedPath = CStr(Antworten.Dequeue)
                    f.DialogResult = DialogResult.OK
                Else
                    ' Wie ein Benutzer: den Dateinamen eintragen und "Öffnen" klicken.
                    Dim Feld2 = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog)
                    CType(Feld2("fileNameComboBox"), ComboBox).Text = CStr(Antworten.Dequeue)
                    CType(Feld2("openSaveButton"), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>Verarbeitet die Nachrichten des Programms, bis die Bedingung gilt (höchstens 5 s).</summary>
    Protected Sub Warten(Bedingung As Func(Of Boolean))
        Dim Ende As Date = Date.Now.AddSeconds(5)
        Do Until Bedingung() OrElse Date.Now > Ende
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(Bedingung(), "Bedingung nicht erreicht. Meldungen: " & String.Join(" | ", Meldungen))
    End Sub

    ''' <summary>Öffnet das Hauptfenster, wie das Programm es als MainForm zeigt.</summary>
    Protected Function Starten() As ProgMain
        Dim Haupt As ProgMain = MyProject.Forms.ProgMain
        Haupt.Show()
        ' Settings_load setzt am Ende von ProgMain_Shown immer den Sicherungsordner.
        Warten(Function() Haupt.TBverzeichnis.Text <> "")
        Return Haupt
    End Function

    ''' <summary>Öffnet die Datenbank-Verwaltung über den Button "Einstellungen" des Hauptfensters.</summary>
    Protected Function Verwaltung() As DatenbankVerwaltung
        Starten().BTNEditList.PerformClick()
        Dim Editor As DatenbankVerwaltung = MyProject.Forms.DatenbankVerwaltung
        Warten(Function() Editor.LBLDB1Info1.Text.StartsWith("Benutzer Datenbank"))
        Return Editor
    End Function

    ''' <summary>Legt Datenbank.mdb mit dem Code des Programms an, mit der Zeile "infos" und den Einträgen.</summary>
    Protected Sub Datenbank(ParamArray Eintraege()() As String)
        Dim Haupt As New ProgMain
        Haupt.Datenbank_und_Tabelle_erstellen()
        Haupt.Dispose()
        Sql("insert into info(name, version, datum, dir, switch) values ('infos', '1.0', '01.01.2000', '', False)")
        For Each e In Eintraege
            Sql("insert into programme values (?, ?, ?, ?, ?, ?, ?, ?)", e)
        Next
    End Sub

    ''' <summary>Ein Eintrag mit festen Ordnern, ohne SystemOrdner.</summary>
    Protected Function Eintrag(Name As String, Ordner1 As String, Optional Ordner2 As String = "") As String()
        Return {Name, Ordner1, Ordner2, (Ordner2 <> "").ToString, "False", "False", "-1", "-1"}
    End Function

    ''' <summary>
    ''' Legt einen Ordner im Profil des Tests an, mit den genannten Dateien. Der Pfad wird wie unter
    ''' Windows mit "\" geschrieben (MONO_IOMAP), da das Programm "/" in Ordnern zurückweist.
    ''' </summary>
    Protected Function Ordner(Name As String, ParamArray Dateien() As String) As String
        Dim Pfad As String = Directory.CreateDirectory(Path.Combine(Profil, Name)).FullName.Replace("/", "\")
        For Each d In Dateien
            File.WriteAllText(Path.Combine(Pfad, d), d)
        Next
        Return Pfad
    End Function

    ''' <summary>Führt einen SQL-Befehl auf Datenbank.mdb aus.</summary>
    Protected Sub Sql(Befehl As String, Optional Werte() As String = Nothing)
        Dim con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(Exe, "Datenbank.mdb"))
        Dim cmd As New OleDbCommand(Befehl, con)
        For Each w In If(Werte, {})
            cmd.Parameters.AddWithValue("?", w)
        Next
        con.Open()
        cmd.ExecuteNonQuery()
        con.Close()
    End Sub

    ''' <summary>Liest eine Spalte aller Zeilen einer Tabelle von Datenbank.mdb.</summary>
    Protected Function Lesen(Spalte As String, Tabelle As String) As List(Of String)
        Dim con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(Exe, "Datenbank.mdb"))
        Dim cmd As New OleDbCommand("select * from " & Tabelle, con)
        Dim Werte As New List(Of String)
        con.Open()
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        While reader.Read()
            Werte.Add(reader(Spalte).ToString)
        End While
        reader.Close()
        con.Close()
        Return Werte
    End Function

    Private Shared ServerOrdner As String

    ''' <summary>
    ''' Startet einmal den Stand-in des Update-Servers (stubs/UpdateServer) auf einem leeren Ordner
    ''' und lenkt das Programm wie der Startbefehl über http_proxy zu ihm.
    ''' </summary>
    Protected Function UpdateServer() As String
        If ServerOrdner Is Nothing Then
            ServerOrdner = Path.Combine(Path.GetTempPath(), "pept-server-" & Guid.NewGuid.ToString("N"))
            Dim Frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            Frei.Start()
            Dim Port As String = CType(Frei.LocalEndpoint, Net.IPEndPoint).Port.ToString
            Frei.Stop()
            Dim Server As New Threading.Thread(Sub() Global.UpdateServer.UpdateServer.Main({ServerOrdner, Port})) With {.IsBackground = True}
            Server.Start()
            Threading.Thread.Sleep(500)
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port)
        End If
        If Directory.Exists(ServerOrdner) Then Directory.Delete(ServerOrdner, True)
        Directory.CreateDirectory(Path.Combine(ServerOrdner, "pept", "tool"))
        Directory.CreateDirectory(Path.Combine(ServerOrdner, "pept", "db"))
        Return ServerOrdner
    End Function

    Private Sub Aufraeumen()
        For Each Datei In Directory.GetFiles(Exe, "*.mdb").Concat({"PEPTversion.txt", "update.bat", "ProfileEinstellungenPowerTool-update.exe"}.Select(Function(n) Path.Combine(Exe, n)))
            File.Delete(Datei)
        Next
        If Directory.Exists(Path.Combine(Exe, "ProfileEinstellungenPowerTool")) Then Directory.Delete(Path.Combine(Exe, "ProfileEinstellungenPowerTool"), True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Dispose()
        MyProject.Forms.CopyBox = Nothing
        MyProject.Forms.AboutBox = Nothing
        MyProject.Forms.HelpBox = Nothing
        MyProject.Forms.DatenbankVerwaltung = Nothing
        MyProject.Forms.ProgMain = Nothing
        Aufraeumen()
        Directory.Delete(Profil, True)
    End Sub

End Class
