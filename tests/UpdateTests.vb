''' <summary>
''' Tests the tool's self-update through its update button and the messages shown at the next start.
''' Version places a version file and an executable on the update server, then sets up the database
''' and starts the main form. Each update test then clicks the button and checks the messages and
''' the files left in the program folder. The last test covers the start-up checks that follow an
''' update.
''' </summary>
Public Class UpdateTests
    Inherits ProgrammTest

    Private Function Version(Text As String) As ProgMain
        Dim Server = UpdateServer()
        File.WriteAllText(Path.Combine(Server, "pept", "tool", "PEPTversion.txt"), Text)
        ' New Byte(130000) holds 130001 bytes, which is the length the new-version test expects
        ' for the downloaded copy.
        File.WriteAllBytes(Path.Combine(Server, "pept", "tool", "ProfileEinstellungenPowerTool.exe"), New Byte(130000) {})
        Datenbank()
        Return Starten()
    End Function

    <Fact>
    Public Sub ToolUpdaten_GleicheVersion_KeinUpdate()
        ' The server reports V.1.0 plus a newline; the test expects this to count as no update and
        ' no version file to be copied locally.
        Dim Haupt = Version("V.1.0" & vbNewLine)
        Haupt.BTNUpdaten.PerformClick()
        Assert.StartsWith("Es ist kein Update für das Profile Einstellungen Power Tool verfügbar!", Meldungen.Single)
        Assert.False(File.Exists(Path.Combine(Exe, "PEPTversion.txt")))
    End Sub

    <Fact>
    Public Sub ToolUpdaten_NeueVersion_LaedtDieExeUndSchreibtUpdateBat()
        Dim Haupt = Version("V.1.1")
        Antworte(MsgBoxResult.Yes)
        Haupt.BTNUpdaten.PerformClick()
        Assert.Contains("Aktuelle Version: V.1.1", Meldungen(0))
        ' The download is stored beside the running executable under an -update name rather than
        ' over it.
        Assert.Equal(130001, New FileInfo(Path.Combine(Exe, "ProfileEinstellungenPowerTool-update.exe")).Length)
        Dim Bat = File.ReadAllLines(Path.Combine(Exe, "update.bat"))
        ' The batch file must rename the old executable to Update.done, rename the download into
        ' its place, then start it.
        Assert.Contains(Bat, Function(z) z.StartsWith("ren ") And z.EndsWith("\ProfileEinstellungenPowerTool.exe Update.done"))
        Assert.Contains(Bat, Function(z) z.StartsWith("ren ") And z.EndsWith("\ProfileEinstellungenPowerTool-update.exe ProfileEinstellungenPowerTool.exe"))
        Assert.Contains(Bat, Function(z) z.StartsWith("start ") And z.EndsWith("\ProfileEinstellungenPowerTool.exe"))
        Assert.Equal(2, Meldungen.Count)
    End Sub

    <Fact>
    Public Sub ToolUpdaten_UnvollstaendigeVersionsdatei_WirdGemeldet()
        ' V.1 is taken as an incomplete version file, and every one of the three messages must
        ' report an incomplete download.
        Dim Haupt = Version("V.1")
        Antworte(MsgBoxResult.Yes, MsgBoxResult.Yes, MsgBoxResult.Yes)
        Haupt.BTNUpdaten.PerformClick()
        Assert.Equal(3, Meldungen.Count)
        Assert.All(Meldungen, Sub(m) Assert.Contains("wurde nicht vollständig heruntergeladen!", m))
    End Sub

    <Fact>
    Public Sub Start_NachUpdate_MeldetErfolgOderFehler()
        Datenbank()
        ' An Update.done file marks a finished update, and start-up must report success and delete
        ' the marker.
        File.WriteAllText(Path.Combine(Exe, "Update.done"), "")
        Dim Haupt = Starten()
        Assert.Equal("Update auf neue Version " & Haupt.Version & " erfolgreich beendet", Meldungen.Single)
        Assert.False(File.Exists(Path.Combine(Exe, "Update.done")))
        ' Clearing the default form instance makes the next Starten build a fresh main form.
        MyProject.Forms.ProgMain = Nothing
        File.WriteAllText(Path.Combine(Exe, "updatedone.txt"), "")
        ' With updatedone.txt and update.bat present and no Update.done, start-up must report a
        ' failed update and delete update.bat.
        File.WriteAllText(Path.Combine(Exe, "update.bat"), "")
        Starten()
        Assert.StartsWith("Fehler bei Update auf neue Version", Meldungen.Last)
        Assert.False(File.Exists(Path.Combine(Exe, "update.bat")))
    End Sub

End Class
