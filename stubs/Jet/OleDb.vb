' Stand-in für System.Data.OleDb mit Jet (Provider=Microsoft.Jet.OLEDB.4.0), eine Windows-Komponente.
' Nur die Member, die das Programm aufruft; die SQL-Befehle gehen unverändert an SQLite
' (Mono.Data.Sqlite). Wird nur auf anderen Systemen als Windows gebaut.
Namespace System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""
        Friend Verbindung As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Die Datei ist die "Data Source" der Jet-Verbindung; "\" wird "/", da SQLite ihn nicht kennt.
        Friend Shared Function Datei(ByVal connectionString As String) As String
            For Each Teil As String In connectionString.Split(";"c)
                Dim Paar() As String = Teil.Split(New Char() {"="c}, 2)
                If Paar.Length = 2 AndAlso Paar(0).Trim.ToLower = "data source" Then Return Paar(1).Trim.Replace("\", "/")
            Next
            Throw New ArgumentException("Keine Data Source in der Verbindung: " & connectionString)
        End Function

        Public Sub Open()
            If Verbindung IsNot Nothing Then Throw New InvalidOperationException("Die Verbindung ist bereits geöffnet.")
            ' Only the Data Source part is read and Provider is ignored. The library's
            ' OleDbConnection instead rejects a connection string with no provider.
            Dim Pfad As String = Datei(ConnectionString)
            ' A missing file raises FileNotFoundException here. With the Jet provider on Windows,
            ' Open on a missing file raises an OleDbException.
            If Not IO.File.Exists(Pfad) Then Throw New IO.FileNotFoundException("Datei nicht gefunden: " & Pfad, Pfad)
            Verbindung = New SqliteConnection("Data Source=" & Pfad)
            Verbindung.Open()
        End Sub

        Public Sub Close()
            If Verbindung Is Nothing Then Exit Sub
            Verbindung.Close()
            Verbindung = Nothing
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function Befehl() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Verbindung Is Nothing Then Throw New InvalidOperationException("Die Verbindung ist nicht geöffnet.")
            Dim cmd As New SqliteCommand(CommandText, Connection.Verbindung)
            ' OLE DB bindet die "?" nach ihrer Reihenfolge, die Namen zählen nicht.
            For Each Wert As Object In Parameters.Werte
                cmd.Parameters.Add(New SqliteParameter With {.Value = Wert})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Befehl()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Befehl().ExecuteReader())
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Werte As New Collections.Generic.List(Of Object)

        Public Sub Clear()
            Werte.Clear()
        End Sub

        ''' <summary>
        ''' The parameter name is dropped and nothing is returned. The library's AddWithValue
        ''' returns the new OleDbParameter carrying that name.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Werte.Add(value)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Leser As SqliteDataReader

        Friend Sub New(ByVal leser As SqliteDataReader)
            Me.Leser = leser
        End Sub

        Public Function Read() As Boolean
            Return Leser.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Leser(name)
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return Leser.IsClosed
            End Get
        End Property

        Public Sub Close()
            Leser.Close()
        End Sub
    End Class

End Namespace
