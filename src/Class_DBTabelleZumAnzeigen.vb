''' <summary>
''' Eine Tabelle der Datenbank nur zum Lesen/Anzeigen
''' </summary>
Public Class Class_DBTabelleZumAnzeigen
    Inherits Class_DBTabelle

    Public Sub New(ByVal Tabelle As String, ByVal Conn As System.Data.OleDb.OleDbConnection)
        MyBase.New(Tabelle, Conn)
    End Sub

    ''' <summary>
    ''' Füllt die DataTable mit dem Ergebnis von SQL, bisherige Zeilen werden entfernt.
    ''' </summary>
    Public Overloads Sub DT_aus_DB_fuellen(ByVal SQL As String)
        DT_aus_DB_fuellen(SQL, False)
    End Sub

End Class
