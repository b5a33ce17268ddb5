' Stand-in für ADOX.Catalog (eine Windows-Komponente), das Programm holt ihn mit CreateObject.
' Create legt die neue, leere Datenbank als SQLite-Datei an, mit 64 KB Seiten, damit sie mit
' ihren Tabellen so groß ist wie eine Jet-Datei (über 90 000 bzw. 100 000 Bytes).
Imports System.Data.OleDb

Namespace ADOX

    Public Class Catalog
        Public Property ActiveConnection As OleDbConnection

        Public Function Create(ByVal connectionString As String) As OleDbConnection
            Dim Pfad As String = OleDbConnection.Datei(connectionString)
            If IO.File.Exists(Pfad) Then Throw New InvalidOperationException("Die Datenbank existiert bereits: " & Pfad)
            IO.File.WriteAllBytes(Pfad, New Byte() {})
            ActiveConnection = New OleDbConnection(connectionString)
            ActiveConnection.Open()
            Call New OleDbCommand("PRAGMA page_size = 65536; VACUUM", ActiveConnection).ExecuteNonQuery()
            Return ActiveConnection
        End Function
    End Class

End Namespace
