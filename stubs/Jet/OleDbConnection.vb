' Stand-in for the Microsoft Jet OLE DB provider (System.Data.OleDb): the .mdb file is an SQLite database (Mono.Data.Sqlite).
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits Common.DbConnection

        Friend Inner As Global.Mono.Data.Sqlite.SqliteConnection
        Friend ReadOnly Leser As New List(Of OleDbDataReader) ' offene Reader: Close schließt sie, sonst bliebe die Datei offen
        Private _cs As String = ""

        Shared Sub New()
            Global.Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(JetPlus))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _cs = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(value As String)
                _cs = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Wert(_cs, "Data Source")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' This fixed string is returned even on a closed connection, whereas
                ' System.Data.OleDb throws InvalidOperationException when closed and otherwise
                ' reports the provider's version.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ' Fehlende Datei: Fehler (es wird keine Datei angelegt); Kennwort wie Jet prüfen.
        Public Overrides Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("Die Verbindung wurde nicht geschlossen. Der aktuelle Verbindungszustand ist 'Open'.")
            Dim datei As String = DataSource
            If datei = "" OrElse Not Global.System.IO.File.Exists(datei) Then
                Throw New OleDbException("Die Datei '" & datei & "' wurde nicht gefunden.", -2147467259)
            End If
            Dim c = RohOeffnen(datei)
            Try
                Dim gespeichert As Object = KennwortHash(c)
                If gespeichert IsNot Nothing AndAlso CStr(gespeichert) <> Hash(Wert(_cs, "Jet OLEDB:Database Password")) Then
                    c.Dispose()
                    Throw New OleDbException("Kein gültiges Kennwort.", -2147217843)
                End If
            Catch ex As Global.Mono.Data.Sqlite.SqliteException
                c.Dispose()
                Throw New OleDbException(ex.Message, -2147467259)
            End Try
            Inner = c
        End Sub

        Public Overrides Sub Close()
            If Inner Is Nothing Then Exit Sub
            For Each r As OleDbDataReader In Leser.ToArray()
                r.Close()
            Next
            Inner.Dispose()
            Inner = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return CType(BeginDbTransaction(IsolationLevel.Unspecified), OleDbTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As Common.DbTransaction
            If Inner Is Nothing Then Throw New InvalidOperationException("Die Verbindung ist nicht geöffnet.")
            ' The requested isolation level is ignored and the SQLite transaction is always begun
            ' as ReadCommitted, whereas System.Data.OleDb passes the requested level on to the
            ' provider.
            Return New OleDbTransaction(Me, Inner.BeginTransaction(IsolationLevel.ReadCommitted))
        End Function

        Protected Overrides Function CreateDbCommand() As Common.DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ' --- Hilfen für die Stand-ins (auch JRO/ADOX) ---

        ' Wert eines Schlüssels der Verbindungszeichenfolge ("" wenn nicht vorhanden).
        Friend Shared Function Wert(cs As String, schluessel As String) As String
            For Each teil As String In If(cs, "").Split(";"c)
                Dim i As Integer = teil.IndexOf("="c)
                ' Values are taken up to the next semicolon, untrimmed and without quote handling,
                ' unlike the OleDb connection-string parser, which trims values and accepts quoted
                ' ones containing semicolons.
                If i > 0 AndAlso String.Equals(teil.Substring(0, i).Trim(), schluessel, StringComparison.OrdinalIgnoreCase) Then Return teil.Substring(i + 1)
            Next
            Return ""
        End Function

        Friend Shared Function RohOeffnen(datei As String) As Global.Mono.Data.Sqlite.SqliteConnection
            Dim c As New Global.Mono.Data.Sqlite.SqliteConnection("Data Source=" & datei & ";Pooling=False;FailIfMissing=True")
            c.Open()
            Return c
        End Function

        ' Das Kennwort steht als SHA-256 in der Tabelle __jet_password; ohne sie hat die Datei keins.
        Private Shared Function KennwortHash(c As Global.Mono.Data.Sqlite.SqliteConnection) As Object
            Using cmd As New Global.Mono.Data.Sqlite.SqliteCommand("SELECT count(*) FROM sqlite_master WHERE type='table' AND name='__jet_password'", c)
                If CLng(cmd.ExecuteScalar()) = 0 Then Return Nothing
            End Using
            Using cmd As New Global.Mono.Data.Sqlite.SqliteCommand("SELECT hash FROM __jet_password", c)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Friend Shared Sub KennwortSetzen(datei As String, pw As String)
            Using c = RohOeffnen(datei)
                Using cmd As New Global.Mono.Data.Sqlite.SqliteCommand("DROP TABLE IF EXISTS __jet_password", c)
                    cmd.ExecuteNonQuery()
                End Using
                If pw = "" Then Exit Sub
                Using cmd As New Global.Mono.Data.Sqlite.SqliteCommand("CREATE TABLE __jet_password (hash TEXT); INSERT INTO __jet_password VALUES (@h)", c)
                    cmd.Parameters.Add(New Global.Mono.Data.Sqlite.SqliteParameter("@h", Hash(pw)))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Shared Function Hash(pw As String) As String
            Using sha = Global.System.Security.Cryptography.SHA256.Create()
                Return BitConverter.ToString(sha.ComputeHash(Global.System.Text.Encoding.UTF8.GetBytes(pw))).Replace("-", "")
            End Using
        End Function

    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits Common.DbTransaction

        Private ReadOnly _conn As OleDbConnection
        Friend ReadOnly Inner As Global.Mono.Data.Sqlite.SqliteTransaction

        Friend Sub New(conn As OleDbConnection, inner As Global.Mono.Data.Sqlite.SqliteTransaction)
            _conn = conn
            Me.Inner = inner
        End Sub

        Protected Overrides ReadOnly Property DbConnection As Common.DbConnection
            Get
                Return _conn
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public NotInheritable Class OleDbException
        Inherits Common.DbException

        Friend Sub New(message As String, errorCode As Integer)
            MyBase.New(message, errorCode)
        End Sub
    End Class

End Namespace
