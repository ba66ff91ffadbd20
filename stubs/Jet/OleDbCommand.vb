' Stand-in for the Microsoft Jet OLE DB provider (System.Data.OleDb): commands and parameters; Jet SQL is translated for SQLite.
Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Boolean] = 11
        Guid = 72
        VarChar = 200
    End Enum

    Public NotInheritable Class OleDbCommand
        Inherits Common.DbCommand

        Private _conn As OleDbConnection
        Private _tr As OleDbTransaction
        Private ReadOnly _params As New OleDbParameterCollection()

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            _conn = connection
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            CommandText = cmdText
            _conn = connection
            _tr = transaction
        End Sub

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' CommandTimeout is only stored, because SqliteBefehl never hands it to the SQLite
        ''' command, whereas System.Data.OleDb applies it to each execution.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _params
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As Common.DbParameterCollection
            Get
                Return _params
            End Get
        End Property

        Protected Overrides Property DbConnection As Common.DbConnection
            Get
                Return _conn
            End Get
            Set(value As Common.DbConnection)
                _conn = CType(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As Common.DbTransaction
            Get
                Return _tr
            End Get
            Set(value As Common.DbTransaction)
                _tr = CType(value, OleDbTransaction)
            End Set
        End Property

        ''' <summary>
        ''' Does nothing in this stub; the System.Data.OleDb command tries to cancel a running
        ''' execution.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As Common.DbParameter
            Return New OleDbParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using c = SqliteBefehl()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        ' Nothing, wenn keine Zeile kommt; DBNull bei leerem Feld.
        Public Overrides Function ExecuteScalar() As Object
            Using c = SqliteBefehl()
                Return c.ExecuteScalar()
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As Common.DbDataReader
            Dim c = SqliteBefehl()
            Return New OleDbDataReader(c.ExecuteReader(behavior And Not CommandBehavior.CloseConnection), c, _conn, (behavior And CommandBehavior.CloseConnection) <> 0)
        End Function

        ' Baut den SQLite-Befehl: Jet-SQL übersetzt, Parameter nach Position gebunden.
        Private Function SqliteBefehl() As Global.Mono.Data.Sqlite.SqliteCommand
            If _conn Is Nothing OrElse _conn.Inner Is Nothing Then Throw New InvalidOperationException("Der Befehl benötigt eine geöffnete Verbindung.")
            ' CommandType is ignored, so StoredProcedure or TableDirect text runs as plain SQL,
            ' unlike System.Data.OleDb, which handles those kinds differently.
            Dim c As New Global.Mono.Data.Sqlite.SqliteCommand(JetSql.Uebersetzen(CommandText), _conn.Inner)
            ' Nothing checks that the command carries the connection's pending transaction.
            ' System.Data.OleDb throws InvalidOperationException when a command runs without it
            ' while the connection has a local transaction open, but here such a command is not
            ' rejected.
            If _tr IsNot Nothing Then c.Transaction = _tr.Inner
            For i As Integer = 0 To _params.Count - 1
                Dim v As Object = _params(i).Value
                ' Each value is bound only by its position as @p0, @p1, and so on; its name,
                ' OleDbType, Size and Direction are not used, whereas System.Data.OleDb converts
                ' the value to its OleDbType and supports output parameters.
                c.Parameters.Add(New Global.Mono.Data.Sqlite.SqliteParameter("@p" & i, If(v, DBNull.Value)))
            Next
            Return c
        End Function
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits Common.DbParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Property OleDbType As OleDbType = OleDbType.VarChar
        ''' <summary>
        ''' DbType and OleDbType are kept apart here and neither is inferred from Value; in
        ''' System.Data.OleDb setting one sets the other, and both follow the value when not set.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits Common.DbParameterCollection

        Private ReadOnly _liste As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            _liste.Add(value)
            Return value
        End Function

        Public Overloads Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter With {.ParameterName = name, .Value = value})
        End Function

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return _liste(index)
            End Get
            Set(value As OleDbParameter)
                _liste(index) = value
            End Set
        End Property

        Public Overrides Function Add(value As Object) As Integer
            _liste.Add(CType(value, OleDbParameter))
            Return _liste.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _liste.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _liste
            End Get
        End Property

        Public Overrides Sub Clear()
            _liste.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _liste.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(_liste, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _liste.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _liste.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _liste.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _liste.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _liste.Remove(TryCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _liste.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _liste.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As Common.DbParameter
            Return _liste(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As Common.DbParameter
            Return _liste(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As Common.DbParameter)
            _liste(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As Common.DbParameter)
            _liste(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
    End Class

    ' Jet-SQL -> SQLite. Nur außerhalb von '...'-Texten:
    '  {Guid {…}} -> X'…' (Bytes von Guid.ToByteArray, so speichert Mono.Data.Sqlite Guids)
    '  DELETE * FROM -> DELETE FROM;  SELECT [DISTINCT] TOP n … -> SELECT [DISTINCT] … LIMIT n
    '  ? und @name -> @p0, @p1, … (Bindung nach Position)
    '  a+b zweier Spalten/Parameter -> jet_plus(a, b) (Texte verketten, Zahlen addieren, Null bleibt Null)
    '  ADD spalte BIT -> … BIT DEFAULT 0 (ein Ja/Nein-Feld ist nie Null: bestehende Zeilen lesen Nein)
    Friend NotInheritable Class JetSql
        Private Const Opt As Global.System.Text.RegularExpressions.RegexOptions = Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase
        Private Const Operand As String = "(?:@?[A-Za-z_]\w*|\[[^\]]*\])(?:\.(?:[A-Za-z_]\w*|\[[^\]]*\]))?"
        Private Shared ReadOnly rxText As New Global.System.Text.RegularExpressions.Regex("('(?:[^']|'')*')")
        Private Shared ReadOnly rxGuid As New Global.System.Text.RegularExpressions.Regex("\{\s*guid\s*\{([0-9a-f-]{36})\}\s*\}", Opt)
        Private Shared ReadOnly rxDelete As New Global.System.Text.RegularExpressions.Regex("\bDELETE\s+\*\s*FROM\b", Opt)
        Private Shared ReadOnly rxTop As New Global.System.Text.RegularExpressions.Regex("^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+", Opt)
        Private Shared ReadOnly rxParam As New Global.System.Text.RegularExpressions.Regex("\?|@\w+")
        Private Shared ReadOnly rxBit As New Global.System.Text.RegularExpressions.Regex("\bADD\s+(?:COLUMN\s+)?(?:\w+|\[[^\]]*\])\s+BIT\b", Opt)
        Private Shared ReadOnly rxPlus As New Global.System.Text.RegularExpressions.Regex("(?<![\w.\]@])(" & Operand & ")\s*\+\s*(" & Operand & ")(?![\w.(\[])")

        Friend Shared Function Uebersetzen(sql As String) As String
            Dim teile() As String = rxText.Split(sql)
            Dim nr As Integer = 0
            Dim limit As String = ""
            For i As Integer = 0 To teile.Length - 1 Step 2
                Dim s As String = teile(i)
                If i = 0 Then
                    ' TOP is translated only at the very start of the statement, so a TOP inside a
                    ' subquery stays as it is, while Jet accepts it there too.
                    Dim m = rxTop.Match(s)
                    If m.Success Then
                        limit = " LIMIT " & m.Groups(2).Value
                        s = m.Groups(1).Value & s.Substring(m.Length)
                    End If
                End If
                s = rxDelete.Replace(s, "DELETE FROM")
                s = rxBit.Replace(s, "$0 DEFAULT 0")
                s = rxParam.Replace(s, Function(m)
                                           nr += 1
                                           Return "@p" & (nr - 1)
                                       End Function)
                s = rxPlus.Replace(s, "jet_plus($1, $2)")
                s = rxGuid.Replace(s, Function(m) "X'" & BitConverter.ToString(New Guid(m.Groups(1).Value).ToByteArray()).Replace("-", "") & "'")
                teile(i) = s
            Next
            sql = String.Concat(teile)
            If limit <> "" Then sql = sql.TrimEnd().TrimEnd(";"c) & limit
            Return sql
        End Function
    End Class

    ' Jets "+" : zwei Texte werden verkettet, sonst addiert; Null auf einer Seite gibt Null.
    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="jet_plus", Arguments:=2, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class JetPlus
        Inherits Global.Mono.Data.Sqlite.SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim a As Object = args(0), b As Object = args(1)
            If IsDBNull(a) OrElse IsDBNull(b) OrElse a Is Nothing OrElse b Is Nothing Then Return DBNull.Value
            If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
            If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) + CLng(b)
            Return CDbl(a) + CDbl(b)
        End Function
    End Class

End Namespace
