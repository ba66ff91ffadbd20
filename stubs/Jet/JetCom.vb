' Stand-in for Jet's COM libraries JRO, ADODB and ADOX (over the SQLite-based Jet OLE DB stand-in).

Namespace Global.JRO
    ' Stand-in for JRO.JetEngine: Komprimieren per SQLite "VACUUM INTO", Kennwort des Ziels setzen.
    Public Class JetEngine
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            ' Only Data Source and the database password are taken from the destination string,
            ' and other settings such as Jet OLEDB:Engine Type are ignored, whereas JRO uses them
            ' for the compacted file.
            Dim ziel As String = System.Data.OleDb.OleDbConnection.Wert(Destconnection, "Data Source")
            Using quelle As New System.Data.OleDb.OleDbConnection(SourceConnection)
                quelle.Open()
                Using cmd As New System.Data.OleDb.OleDbCommand("VACUUM INTO ?", quelle)
                    cmd.Parameters.AddWithValue("ziel", ziel)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            System.Data.OleDb.OleDbConnection.KennwortSetzen(ziel, System.Data.OleDb.OleDbConnection.Wert(Destconnection, "Jet OLEDB:Database Password"))
        End Sub
    End Class
End Namespace

Namespace Global.ADODB
    ' Stand-in for ADODB.Connection (CreateObject("ADODB.Connection")).
    <System.Runtime.InteropServices.ProgId("ADODB.Connection")>
    Public Class Connection
        Public Property ConnectionString As String = ""
        Friend Conn As System.Data.OleDb.OleDbConnection

        Public Sub Open()
            Conn = New System.Data.OleDb.OleDbConnection(ConnectionString)
            Conn.Open()
        End Sub

        Public Sub Close()
            Conn.Close()
        End Sub
    End Class
End Namespace

Namespace Global.ADOX
    ' Stand-in for ADOX.Catalog: Tables(name) einer über ActiveConnection geöffneten Datenbank.
    Public Class Catalog
        Public Property ActiveConnection As Object

        Public ReadOnly Property Tables(name As String) As Table
            Get
                ' ActiveConnection must hold an opened ADODB.Connection of this stub; ADOX also
                ' accepts a connection string here, which this cast rejects.
                Dim conn As System.Data.OleDb.OleDbConnection = CType(ActiveConnection, ADODB.Connection).Conn
                Using cmd As New System.Data.OleDb.OleDbCommand("SELECT name FROM sqlite_master WHERE type='table' AND name=? COLLATE NOCASE", conn)
                    cmd.Parameters.AddWithValue("name", name)
                    If cmd.ExecuteScalar() Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Tabelle '" & name & "' nicht gefunden.", &H800A0CC1)
                End Using
                Return New Table With {.Name = name, .Conn = conn}
            End Get
        End Property
    End Class

    ' Stand-in for ADOX.Table: Columns(name).Properties(name).Value.
    Public Class Table
        Public Property Name As String
        Friend Conn As System.Data.OleDb.OleDbConnection

        Public ReadOnly Property Columns(spalte As String) As Column
            Get
                Using cmd As New System.Data.OleDb.OleDbCommand("SELECT name FROM pragma_table_info(?) WHERE name=? COLLATE NOCASE", Conn)
                    cmd.Parameters.AddWithValue("t", Name)
                    cmd.Parameters.AddWithValue("c", spalte)
                    If cmd.ExecuteScalar() Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Spalte '" & spalte & "' nicht gefunden.", &H800A0CC1)
                End Using
                Return New Column
            End Get
        End Property
    End Class

    ' Stand-in for ADOX.Column; "Jet OLEDB:Allow Zero Length" setzen bewirkt nichts (SQLite-Text nimmt "" ohnehin an).
    Public Class Column
        Public ReadOnly Property Properties(name As String) As [Property]
            Get
                Return New [Property]
            End Get
        End Property
    End Class

    ' Stand-in for ADOX.Property.
    Public Class [Property]
        Public Property Value As Object
    End Class
End Namespace
