''' <summary>
''' Eine Tabelle der Datenbank als DataTable. Mit Commandbuilder gefüllt, lassen sich die
''' geänderten Zeilen mit Daten_Speichern_in_DB zurückschreiben.
''' </summary>
Public Class Class_DBTabelle
    Private Tabelle As String
    Private Conn As System.Data.OleDb.OleDbConnection
    Private DT As New DataTable
    Private DA As System.Data.OleDb.OleDbDataAdapter
    Private CB As System.Data.OleDb.OleDbCommandBuilder

    Public Sub New(ByVal Tabelle As String, ByVal Conn As System.Data.OleDb.OleDbConnection)
        Me.Tabelle = Tabelle
        Me.Conn = Conn
        DT.TableName = Tabelle
    End Sub

    ''' <summary>
    ''' Füllt die DataTable mit dem Ergebnis von SQL ("" = ganze Tabelle). Bei Anhaengen=False
    ''' werden die bisherigen Zeilen vorher entfernt. Die DataTable bleibt dieselbe (Bindungen bleiben).
    ''' </summary>
    Public Sub DT_aus_DB_fuellen(ByVal SQL As String, ByVal Anhaengen As Boolean)
        If SQL = "" Then SQL = "SELECT * FROM " & Tabelle
        Try
            If Not Anhaengen Then DT.Clear()
            ' Der Adapter öffnet und schließt die Verbindung selbst, wenn sie geschlossen ist
            Using Adapter As New System.Data.OleDb.OleDbDataAdapter(SQL, Conn)
                Adapter.Fill(DT)
            End Using
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Class_DBTabelle > DT_aus_DB_fuellen")
        End Try
    End Sub

    ''' <summary>
    ''' Füllt die DataTable mit dem Ergebnis von SQL und behält Adapter und Commandbuilder für Daten_Speichern_in_DB.
    ''' </summary>
    Public Sub DT_aus_DB_fuellen_mit_Commandbuilder(ByVal SQL As String)
        If SQL = "" Then SQL = "SELECT * FROM " & Tabelle
        Try
            DT.Clear()
            DA = New System.Data.OleDb.OleDbDataAdapter(SQL, Conn)
            CB = New System.Data.OleDb.OleDbCommandBuilder(DA)
            ' Zeilen nur über den Schlüssel finden: lon_Aufrufe zählt OeffneLink direkt in der DB hoch
            CB.ConflictOption = ConflictOption.OverwriteChanges
            DA.Fill(DT)
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Class_DBTabelle > DT_aus_DB_fuellen_mit_Commandbuilder")
        End Try
    End Sub

    ''' <summary>
    ''' Schreibt die geänderten Zeilen der DataTable in die Datenbank (nur nach DT_aus_DB_fuellen_mit_Commandbuilder).
    ''' </summary>
    Public Sub Daten_Speichern_in_DB()
        Try
            DA.Update(DT)
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Class_DBTabelle > Daten_Speichern_in_DB")
        End Try
    End Sub

    Public Function Get_DT() As DataTable
        Return DT
    End Function

    ''' <summary>
    ''' Eine neue DataView auf die DataTable (eigener Filter und eigene Sortierung)
    ''' </summary>
    Public Function Get_DataView() As DataView
        Return New DataView(DT)
    End Function

End Class
