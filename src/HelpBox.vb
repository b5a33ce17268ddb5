''' <summary>
''' Shows a fixed German help text for the database editor when the window loads, and closes the
''' window on OK. The text covers the Name, Ordner1 and Ordner2 fields, the system-folder option and
''' the editor's buttons.
''' </summary>
Public Class HelpBox

    Private Sub HelpBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Hilfe - Datenbank Einträge bearbeiten"

        ' The text lists the characters a name may not contain and says the check button blinks
        ' while changes are unsaved. Hilfe_ZeigtDieHilfe looks for the quoted "Eingabe prüfen" in
        ' this label, so that button name has to stay in double quotes.
        LBLHilfe.Text = "Hilfe:" + vbNewLine + vbNewLine +
            "Name: Der Name des Programms / Spiels. Ein Name darf nur einmal benutzt werden und darf die Zeichen ! ? < > * \ / : | "" nicht enthalten." + vbNewLine + vbNewLine +
            "Ordner1: Der Quell-Ordner mit den Profilen und Einstellungen. Über den Button ""Ordner Suchen"" kann er gewählt werden, ist noch kein Name eingetragen, wird der Ordnername als Name übernommen." + vbNewLine + vbNewLine +
            "ist ein Systemordner: Liegt der Ordner in einem SystemOrdner (z.B. Anwendungsdaten), aktivieren Sie diese Option und wählen den SystemOrdner aus der Liste. Als Ordner wird dann nur der Pfad innerhalb des SystemOrdners angegeben." + vbNewLine + vbNewLine +
            "Zusatz Ordner: Aktivieren Sie diese Option, wenn ein zweiter Ordner (Ordner2) gesichert werden soll." + vbNewLine + vbNewLine +
            "Mit dem Button ""Eingabe prüfen"" werden die Eingaben getestet und danach als neuer Eintrag oder als Änderung in der Datenbank gespeichert. Solange Änderungen nicht gespeichert sind, blinkt der Button." + vbNewLine + vbNewLine +
            "Mit dem Button ""Eintrag Löschen"" wird der ausgewählte Eintrag aus der Datenbank gelöscht." + vbNewLine + vbNewLine +
            "Mit dem Button ""Alle Felder leeren"" werden alle Eingaben zurückgesetzt." + vbNewLine + vbNewLine +
            "Der Button ""Hilfe"" zeigt diese Hilfe an."

    End Sub

    Private Sub BTNOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOK.Click
        Me.Close()
    End Sub

End Class
