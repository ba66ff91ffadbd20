''' <summary>
''' Restores the database file from a backup the user picks. For a zip, the first entry whose name
''' ends in ".mdb" is extracted over oDB.Get_DBPfadDatei; any other file is copied over it. Every
''' failure is reported through Class_Fehler and gives False.
''' </summary>
Public Class Form_DS

    ' Stellt eine Datensicherung über die aktuelle Datenbank wieder her: eine Zip-Datei von
    ' Class_ZipSev (mit der .mdb darin) oder eine einfache Kopie der .mdb.
    ' Das Formular selbst wird nicht angezeigt; Aufruf zeigt nur die Dateiauswahl.

    ' True, wenn die Datenbank ersetzt wurde.
    Public Function Aufruf() As Boolean
        Dim OD As New OpenFileDialog
        OD.Title = "Datensicherung wählen"
        OD.Filter = "Datensicherungen (*.zip;*.mdb)|*.zip;*.mdb|Zip-Dateien (*.zip)|*.zip|Datenbank-Dateien (*.mdb)|*.mdb"
        OD.InitialDirectory = oDB.Get_DBPfad
        If OD.ShowDialog() <> DialogResult.OK Then Return False

        Try
            ' The connection is closed before the file is overwritten and is not reopened here.
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()

            ' Any extension other than ".zip", in any case, takes the plain copy branch.
            If System.IO.Path.GetExtension(OD.FileName).ToLower = ".zip" Then
                Using Zip As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.OpenRead(OD.FileName)
                    Dim Eintrag As System.IO.Compression.ZipArchiveEntry = Nothing
                    For Each z As System.IO.Compression.ZipArchiveEntry In Zip.Entries
                        ' Only the first match in entry order is used, so a zip holding several
                        ' .mdb files restores just one.
                        If z.Name.ToLower.EndsWith(".mdb") Then
                            Eintrag = z
                            Exit For
                        End If
                    Next
                    If Eintrag Is Nothing Then
                        MessageBox.Show("Die Zip-Datei enthält keine Datenbank (*.mdb)." & vbNewLine & OD.FileName,
                                        "Datenbank wiederherstellen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Returning inside Using still disposes the archive.
                        Return False
                    End If
                    ' True lets the extraction overwrite the existing database file.
                    System.IO.Compression.ZipFileExtensions.ExtractToFile(Eintrag, oDB.Get_DBPfadDatei, True)
                End Using
            Else
                System.IO.File.Copy(OD.FileName, oDB.Get_DBPfadDatei, True)
            End If
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Datenbank wiederherstellen")
            Return False
        End Try

        MessageBox.Show("Die Datenbank wurde wiederhergestellt aus:" & vbNewLine & OD.FileName,
                        "Datenbank wiederherstellen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return True
    End Function

End Class
