' Runs single SQL statements through OleDb. The overloads without a transaction open the
' connection when needed and close it afterwards. The transaction overloads leave the connection
' alone, so the caller keeps it open across several statements. Errors are shown or logged and
' turned into a default return value, except in the transaction NonQuery overload.
Imports System.Data.OleDb

Public Class Class_DBCmd

    ' mit NonQuery können sowohl Datensätze eingefügt, als auch upgedatet bzw auch gelöscht werden
    Public Shared Function db_ExecuteNonQuery(ByVal ssQL As String, ByVal conn As OleDbConnection) As Integer
        ' Stays 0 when the command fails before executing, so callers get 0 affected rows on
        ' error.
        Dim iRec As Integer
        Try
            ' Dbc erstellen
            Dim Dbc As New OleDbCommand(ssQL, conn)

            If conn.State <> ConnectionState.Open Then conn.Open()
            ' und ausführen
            iRec = Dbc.ExecuteNonQuery()
            ' Closes the connection even if the caller had opened it before this call.
            If conn.State = ConnectionState.Open Then conn.Close()
            Dbc.Dispose() : Dbc = Nothing

            Return iRec
        Catch ex As Exception
            ' The error is reported here and not rethrown.
            Class_Fehler.Fehler(ex, "db_executeNonQuery")
            If conn.State = ConnectionState.Open Then conn.Close()
            Return iRec
        End Try

    End Function

    ' NonQuery Funktion mit Transaktion
    Public Shared Function db_ExecuteNonQuery(ByVal ssQL As String, ByVal conn As OleDbConnection, ByVal tr As OleDbTransaction) As Integer

        ' Dbc erstellen
        Dim dbc As New OleDbCommand(ssQL, conn)
        ' There is no Try here, so exceptions propagate to the caller.
        dbc.Transaction = tr
        ' und ausführen
        Dim i_rec As Integer = dbc.ExecuteNonQuery() : dbc.Dispose() : dbc = Nothing
        Return i_rec

    End Function

    ' mit Scalar bekommt man einzelne Werte, zB. vorbesetzen 
    Public Shared Function DB_Scalar(ByVal sSQL As String, ByVal conn As OleDbConnection) As Object
        ' Remains Nothing when the command throws. ExecuteScalar returns the first column of the
        ' first row.
        Dim objResult As Object = Nothing
        Try
            Dim cmd As New OleDbCommand(sSQL, conn)
            If conn.State <> ConnectionState.Open Then conn.Open()

            objResult = cmd.ExecuteScalar()
            cmd.Dispose() : cmd = Nothing
        Catch er As Exception
            ' 27.01.10 Fehlerfunktion scheint nicht mehr tragbar :-P
            MessageBox.Show(er.Message, "Es ist ein Fehler aufgetreten:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs on success and on failure, so the connection always ends closed.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

        Return objResult

    End Function

    Public Shared Function DB_Scalar(ByVal sSQL As String, ByVal conn As OleDbConnection, ByVal tr As OleDbTransaction) As Object
        Dim objResult As Object = Nothing
        Try
            Dim cmd As New OleDbCommand(sSQL, conn)
            ' conn is neither opened nor closed here, so it must already be open with tr started
            ' on it.
            cmd.Transaction = tr

            objResult = cmd.ExecuteScalar()
            cmd.Dispose() : cmd = Nothing
        Catch er As Exception
            MessageBox.Show(er.Message, "Es ist ein Fehler aufgetreten:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Return objResult

    End Function

End Class
