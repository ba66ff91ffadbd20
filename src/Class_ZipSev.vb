Public Class Class_ZipSev

    ' Datensicherung in eine Zip-Datei (System.IO.Compression).
    ' Art: 1 = die Datenbank (oDB.Get_DBPfadDatei); andere Arten gibt es nicht.
    ' Zielpfad: Ordner der Sicherung, "" = Ordner der Datenbank.
    ' mitAuswahldialog: Zieldatei im SaveFileDialog wählen lassen, sonst Standardname im Zielpfad.
    ' mitMeldung: gelungene Sicherung melden.
    ' GesichertInDatei: gibt die Zip-Datei zurück (der Aufrufer übergibt Nothing).
    ' mitKennwort: nur False (System.IO.Compression kennt kein Zip-Kennwort).
    ' Ergebnis: True, wenn gesichert wurde.
    Public Function DatensicherungInZipDatei(ByVal Art As Byte,
                                             ByVal Zielpfad As String,
                                             ByVal mitAuswahldialog As Boolean,
                                             ByVal mitMeldung As Boolean,
                                             ByRef GesichertInDatei As String,
                                             ByVal mitKennwort As Boolean) As Boolean
        Dim sZipDatei As String
        Dim sStdName As String = System.IO.Path.GetFileNameWithoutExtension(oDB.Get_DBDatei) &
                                 String.Format("{0:-yyyy-MM-dd}", Today) & ".zip"

        If Zielpfad = "" Then Zielpfad = oDB.Get_DBPfad
        If mitAuswahldialog Then
            Dim Sav As New SaveFileDialog
            Sav.Title = "Datenbank sichern"
            Sav.Filter = "Zip-Dateien (*.zip)|*.zip"
            Sav.FileName = sStdName
            Sav.InitialDirectory = Zielpfad
            If Sav.ShowDialog() <> DialogResult.OK Then Return False
            sZipDatei = Sav.FileName
        Else
            sZipDatei = System.IO.Path.Combine(Zielpfad, sStdName)
        End If

        Try
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
            If System.IO.File.Exists(sZipDatei) Then System.IO.File.Delete(sZipDatei)
            Using Zip As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.Open(sZipDatei, System.IO.Compression.ZipArchiveMode.Create)
                System.IO.Compression.ZipFileExtensions.CreateEntryFromFile(Zip, oDB.Get_DBPfadDatei, oDB.Get_DBDatei)
            End Using
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Datensicherung in Zip-Datei")
            Return False
        End Try

        GesichertInDatei = sZipDatei
        If mitMeldung Then
            MessageBox.Show("Die Datenbank wurde gesichert in:" & vbNewLine & sZipDatei,
                            "Datenbank sichern", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return True
    End Function

End Class
