''' <summary>
''' Eine Tabelle der Datenbank nur zum Lesen/Anzeigen
''' </summary>
Public Class Class_DBTabelleZumAnzeigen
    Private Conn As System.Data.OleDb.OleDbConnection
    Private DT As New DataTable

    Public Sub New(ByVal Tabelle As String, ByVal Conn As System.Data.OleDb.OleDbConnection)
        Me.Conn = Conn
        DT.TableName = Tabelle
    End Sub

    ''' <summary>
    ''' Füllt die DataTable mit dem Ergebnis von SQL, bisherige Zeilen werden entfernt.
    ''' </summary>
    Public Sub DT_aus_DB_fuellen(ByVal SQL As String)
        Try
            DT.Clear()
            Using Adapter As New System.Data.OleDb.OleDbDataAdapter(SQL, Conn)
                Adapter.Fill(DT)
            End Using
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Class_DBTabelleZumAnzeigen > DT_aus_DB_fuellen")
        End Try
    End Sub

    Public Function Get_DT() As DataTable
        Return DT
    End Function

End Class
