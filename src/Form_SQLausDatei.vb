Public Class Form_SQLausDatei

    ' Führt die SQL-Anweisungen einer Datei nacheinander in der Datenbank aus.
    ' Dateiformat: eine Anweisung endet mit ";" am Zeilenende und darf über mehrere Zeilen gehen;
    ' die letzte darf ohne ";" enden. Leerzeilen zählen nicht.
    ' Jede Anweisung läuft in einer eigenen Transaktion: eine fehlerhafte wird zurückgenommen,
    ' die übrigen laufen weiter. Das Ergebnis steht in txt_Ergebnis.

    Private Sub but_DateiWaehlen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_DateiWaehlen.Click
        Dim OD As New OpenFileDialog
        OD.Title = "SQL-Datei wählen"
        OD.Filter = "SQL-Dateien (*.sql;*.txt)|*.sql;*.txt"
        If OD.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim Anweisungen As New List(Of String)
        Dim sAnw As String = ""
        For Each Zeile As String In System.IO.File.ReadAllLines(OD.FileName, System.Text.Encoding.Default)
            sAnw &= Zeile & vbNewLine
            If Zeile.TrimEnd.EndsWith(";") Then
                If sAnw.Trim.TrimEnd(";"c).Trim <> "" Then Anweisungen.Add(sAnw.Trim.TrimEnd(";"c).Trim)
                sAnw = ""
            End If
        Next
        If sAnw.Trim <> "" Then Anweisungen.Add(sAnw.Trim)

        Dim iOK As Integer = 0
        Dim sFehler As String = ""
        Try
            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()
            For i As Integer = 0 To Anweisungen.Count - 1
                Dim tr = oDB.Conn.BeginTransaction()
                Try
                    Class_DBCmd.db_ExecuteNonQuery(Anweisungen(i), oDB.Conn, tr)
                    tr.Commit()
                    iOK += 1
                Catch ex As Exception
                    tr.Rollback()
                    sFehler &= vbNewLine & "Nr. " & (i + 1).ToString & ": " & Anweisungen(i) & vbNewLine &
                               "   Fehler: " & ex.Message & vbNewLine
                End Try
            Next
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "SQL-Datei einlesen")
        Finally
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
        End Try

        txt_Ergebnis.Text = "Datei: " & OD.FileName & vbNewLine &
                            "Anweisungen: " & Anweisungen.Count.ToString & vbNewLine &
                            "ausgeführt: " & iOK.ToString & vbNewLine &
                            "fehlgeschlagen: " & (Anweisungen.Count - iOK).ToString & vbNewLine & sFehler
    End Sub

End Class
