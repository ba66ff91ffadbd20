' Brings an older database schema up to the version held in DBVersion, one step at a time.
' StartePruefung stores the access object and runs Start. Start reads the stored version, asks the
' user to confirm an upgrade and makes a backup copy. It then chains the step methods from the
' stored version onward, so each step runs only while the shared Fehler flag is still False. Each
' step opens oDB.Conn itself, runs its statements in transactions, closes the connection again and
' writes its new version number into row 17 of Daten. Fehler is the only result passed back:
' StartePruefung returns its negation.
Namespace DB
    Public Class Class_DB_aktualisieren

        Private oDB As Class_DB_Access
        Private DB_Version As Integer
        ''' <summary>
        ''' Set to True by any failing step or check; once True, Start skips every later step and
        ''' StartePruefung reports failure.
        ''' </summary>
        Private Fehler As Boolean = False
        ''' <summary>
        ''' Schema version this program expects; any lower stored version is upgraded to it. The
        ''' Select in Start has explicit upgrade cases only for 1 to 3, so a new version needs a
        ''' matching DBAkt step and Case entry.
        ''' </summary>
        Public Shared DBVersion As Integer = 4

        ''' <summary>
        ''' Runs the whole check synchronously on the caller's access object. It returns True when
        ''' the database is current or was upgraded, and False on no connection, a newer database or
        ''' a failed step. Cancel in the confirmation dialog ends the process instead of returning.
        ''' </summary>
        Public Function StartePruefung(ByVal oDB_ As Class_DB_Access) As Boolean
            oDB = oDB_
            Start()
            Return Not Fehler
        End Function

        Private Sub Start()

            ' Get_Version's result drives everything below; 0 is handled as a connection failure
            ' before any dialog is shown.
            DB_Version = oDB.Get_Version()

            If DB_Version = 0 Then
                ' dann besteht keine Verbindung zur Datenbank
                Fehler = True
                Exit Sub
            End If

            ' Only a lower stored version triggers the prompt, and it defaults to Cancel
            ' (Button2). Cancel runs End, which terminates the whole application at once without
            ' returning to the caller.
            If DB_Version < DBVersion Then
                Dim Antwort As DialogResult = _
                MessageBox.Show("Mit der neuen Programmversion ist ein Update der Datenbank erforderlich." & vbCrLf & vbCrLf & _
                "Das Programm erstellt vorher automatisch eine Sicherungskopie der Datenbank im Datenbankverzeichnis. " & vbCrLf & vbCrLf & _
                "Bitte stellen Sie sicher, dass kein weiterer Benutzer mit dieser Anwendung arbeitet. Klicken Sie ggf. auf 'Abbrechen' und informieren Sie Ihre Mitarbeiter. Starten Sie dann das Programm neu. " & vbCrLf & vbCrLf & _
                "Soll das Update jetzt ausgeführt werden? ", _
                "Datenbank-Update", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Antwort = DialogResult.Cancel Then
                    End
                End If
            End If

            If DB_Version = DBVersion Then
                Fehler = False
            Else
                ' Each Case enters the chain at the step after the stored version. For example,
                ' stored version 2 makes the backup, then runs DBAkt_2_3 and DBAkt_3_4 to reach 4.
                ' The If Not Fehler guards stop the chain at the first failing step.
                Select Case DB_Version
                    '==========================================================
                    Case 1
                        oDB.Sicherungskopie_inDBPfad_Versionswechsel(DB_Version)
                        If Not Fehler Then DBAkt_1_2()
                        If Not Fehler Then DBAkt_2_3()
                        If Not Fehler Then DBAkt_3_4()

                    Case 2
                        oDB.Sicherungskopie_inDBPfad_Versionswechsel(DB_Version)
                        If Not Fehler Then DBAkt_2_3()
                        If Not Fehler Then DBAkt_3_4()

                    Case 3
                        oDB.Sicherungskopie_inDBPfad_Versionswechsel(DB_Version)
                        If Not Fehler Then DBAkt_3_4()


                        '==========================================================
                    Case DBVersion
                    ' A database newer than this program is refused: the message shows the stored
                    ' version beside the assembly's major.minor.build, and no backup or step runs.
                    Case Is > DBVersion
                        Dim MeldeText As String = _
                        "Sie arbeiten mit einer für die verwendete Datenbank zu alten Programmversion. " & vbCrLf & _
                        "Datenbank-Version: " & DB_Version.ToString & "     Programm-Version: " & _
                        My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & _
                        My.Application.Info.Version.Build.ToString
                        Class_Fehler.Fehler(MeldeText)
                        Fehler = True
                        Exit Sub


                End Select
            End If

            ' The success notice and the help topic appear only after an upgrade that finished
            ' without Fehler; a current database starts silently.
            If DB_Version < DBVersion AndAlso Not Fehler Then
                MessageBox.Show("Datenbankupdate wurde durchgeführt.", "Datenbankupdate", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Help.ShowHelp(M_Prog.MainForm, M_Prog.HilfePfad, HelpNavigator.Topic, "neueversion.htm")
            End If

        End Sub

        ''' <summary>
        ''' Upgrades version 1 to 2 in three separately committed parts, each opening and closing
        ''' oDB.Conn itself. A failure in a later part therefore leaves earlier parts applied and
        ''' only sets Fehler.
        ''' </summary>
        Private Sub DBAkt_1_2()
            oDB.Conn.Open()
            Dim SQLStr As String
            Dim myTransaction As OleDb.OleDbTransaction = oDB.Conn.BeginTransaction
            ' 1. Teil Tabelle Links 
            Try
                ' Adds the Daten row with int_lfdNr 4 in the same transaction as the column
                ' additions, so a failure rolls back both.
                SQLStr = "INSERT INTO Daten (int_lfdNr, txt_Text, lon_Zahl,  Bemerkung) VALUES " & _
                                      "(4,'',0,'')"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD txt_Bemerkung VARCHAR(255)"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD lon_Aufrufe INTEGER"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD jn__gesperrt BIT"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Baum ADD jn__gesperrt BIT"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Register ADD jn__gesperrt BIT"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

            Catch ex As Exception
                ' Rollback comes before the close because the transaction belongs to the open
                ' connection; Exit Sub keeps the Commit below from running.
                myTransaction.Rollback()
                If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
                Class_Fehler.Fehler(ex, "Fehler bei der Aktualisierung der Datenbank aufgetreten, Vers. 1 auf 2 (1)")
                Fehler = True
                Exit Sub
            End Try
            myTransaction.Commit()
            If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
            Class_Fehler.SchreibeInFehlerdatei("DB-Update von Vers. 1 auf Vers. 2 Teil 1 erfolgreich durchgeführt." & vbCrLf & oDB.Get_DBPfadDatei)

            ' Runs in its own transaction after part 1 has committed. The new lon_Aufrufe column
            ' is empty for existing rows, so this fills it with 0.
            oDB.Conn.Open()
            myTransaction = oDB.Conn.BeginTransaction
            Try
                SQLStr = "UPDATE Links SET lon_Aufrufe=0 WHERE lon_Aufrufe IS NULL"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

            Catch ex As Exception
                myTransaction.Rollback()
                If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
                Class_Fehler.Fehler(ex, "Fehler bei der Aktualisierung der Datenbank aufgetreten, Vers. 1 auf 2 (2)")
                Fehler = True
                Exit Sub
            End Try
            myTransaction.Commit()
            If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()

            ' Writes the version number 2 into row 17 of Daten; DBAkt_2_3 and DBAkt_3_4 later
            ' write 3 and 4 into the same row.
            Class_DBCmd.db_ExecuteNonQuery("UPDATE Daten SET lon_Zahl=2 WHERE int_LfdNr=17", oDB.Conn)
            Class_Fehler.SchreibeInFehlerdatei("DB-Update von Vers. 1 auf Vers. 2 Teil 2 erfolgreich durchgeführt." & vbCrLf & oDB.Get_DBPfadDatei)

            '(txt_Bemerkung über ADOX ändern, nötig, da sonst Änderungen erst bei Eintrag einer Bemerkung auftreten)
            oDB.Conn.Open()
            myTransaction = oDB.Conn.BeginTransaction
            Try
                ' ADOX works through a second, late-bound ADODB connection built from the same
                ' connection string, not through the OleDb transaction opened above.
                Dim Datenbank As New ADOX.Catalog
                Dim myConnection As Object = _
                CreateObject("ADODB.Connection")
                myConnection.ConnectionString = oDB.Conn.ConnectionString
                myConnection.Open()
                Datenbank.ActiveConnection = myConnection


                Dim vTabelle As ADOX.Table = Datenbank.Tables("Links")
                ' The Jet provider property lets the column accept empty strings, which the ALTER
                ' TABLE statements above do not set.
                vTabelle.Columns("txt_Bemerkung").Properties("Jet OLEDB:Allow Zero Length").Value = True

                myConnection.Close()
                myConnection = Nothing

                Class_Fehler.SchreibeInFehlerdatei("DB-Update von Vers. 1 auf Vers. 2 Teil 3 ADOX erfolgreich durchgeführt." & vbCrLf & oDB.Get_DBPfadDatei)

            Catch ex As Exception
                If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
                Class_Fehler.Fehler(ex, "Fehler bei der Aktualisierung der Datenbank aufgetreten, Vers. 1 auf 2 (3)")
                Fehler = True
                Exit Sub
            End Try
            myTransaction.Commit()
            If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
        End Sub

        ''' <summary>
        ''' Version 2 to 3 changes no schema. It copies the registry value "dbpath" into the DBPfad
        ''' entry of starter.ini in the parent of the user's application-data folder, then writes 3
        ''' into row 17.
        ''' </summary>
        Private Sub DBAkt_2_3()
            Try
                ' The inner Try ignores any error in the path transfer so the version number is
                ' still written; only a failure of the UPDATE or the log write sets Fehler.
                Try
                    Dim Datei As New Class_Datei
                    Dim DBPfad As System.IO.DirectoryInfo
                    Dim SWert As Object = Class_Registry.Aus_Registry_lesen(True, "dbpath")
                    DBPfad = New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)

                    ' A missing registry value becomes an empty string. The ini entry is then
                    ' empty, and DBank.Ermittle_StdDBPfad falls back to the default folder.
                    Dim Pfad As String = CStr(IIf(SWert Is Nothing, "", CStr(SWert)))
                    Datei.INIWrite(System.IO.Path.Combine(DBPfad.Parent.FullName, "starter.ini"), "Pfade", "DBPfad", Pfad)

                    Datei = Nothing
                    DBPfad = Nothing

                    ' The warning appears only when a non-empty path was carried over, because
                    ' only the local starter.ini is written.
                    If Pfad <> "" Then MessageBox.Show("Der Pfad zur Datenbank muss bei allen anderen Clients (soweit vorhanden) manuell neu gesetzt werden!", "Wichtiger Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                Catch ex As Exception
                End Try
                Class_DBCmd.db_ExecuteNonQuery("UPDATE Daten SET lon_Zahl=3 WHERE int_LfdNr=17", oDB.Conn)
                Class_Fehler.SchreibeInFehlerdatei("DB-Update von Vers. 2 auf Vers. 3 erfolgreich durchgeführt." & vbCrLf & oDB.Get_DBPfadDatei)



            Catch ex As Exception
                Class_Fehler.Fehler(ex, "Class_DB_aktualisieren > DBakt_2_3")
                Fehler = True
                Exit Sub
            End Try
        End Sub

        ''' <summary>
        ''' Upgrades 3 to 4 in two committed parts. Part 1 adds eight Links columns in one
        ''' transaction; part 2 allows empty strings in the two new text columns and writes 4 into
        ''' row 17.
        ''' </summary>
        Private Sub DBAkt_3_4()
            oDB.Conn.Open()
            Dim SQLStr As String
            Dim myTransaction As OleDb.OleDbTransaction = oDB.Conn.BeginTransaction
            ' 1. Teil Tabelle Links 
            Try
                SQLStr = "ALTER TABLE Links ADD jn__pos_groesse BIT"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD lon_X INTEGER"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD lon_Y INTEGER"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD lon_breite INTEGER"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD lon_hoehe INTEGER"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD lon_processID INTEGER"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD txt_S1 VARCHAR(100)"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

                SQLStr = "ALTER TABLE Links ADD txt_S2 VARCHAR(100)"
                Class_DBCmd.db_ExecuteNonQuery(SQLStr, oDB.Conn, myTransaction)

            Catch ex As Exception
                myTransaction.Rollback()
                If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
                Class_Fehler.Fehler(ex, "Fehler bei der Aktualisierung der Datenbank aufgetreten, Vers. 3 auf 4 (1)")
                Fehler = True
                Exit Sub
            End Try
            myTransaction.Commit()
            If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
            Class_Fehler.SchreibeInFehlerdatei("DB-Update von Vers. 3 auf Vers. 4 Teil 1 erfolgreich durchgeführt." & vbCrLf & oDB.Get_DBPfadDatei)


            oDB.Conn.Open()
            myTransaction = oDB.Conn.BeginTransaction
            Try

                Dim Datenbank As New ADOX.Catalog
                Dim myConnection As Object = _
                CreateObject("ADODB.Connection")
                myConnection.ConnectionString = oDB.Conn.ConnectionString
                myConnection.Open()
                Datenbank.ActiveConnection = myConnection


                ' txt_S1 and txt_S2 must already exist, so this part depends on part 1 having
                ' committed.
                Dim vTabelle As ADOX.Table = Datenbank.Tables("Links")
                vTabelle.Columns("txt_S1").Properties("Jet OLEDB:Allow Zero Length").Value = True
                vTabelle.Columns("txt_S2").Properties("Jet OLEDB:Allow Zero Length").Value = True

                myConnection.Close()
                myConnection = Nothing


                ' The version number is written inside part 2's transaction after the ADOX
                ' changes, so it becomes 4 only when the Commit below runs.
                Class_DBCmd.db_ExecuteNonQuery("UPDATE Daten SET lon_Zahl=4 WHERE int_LfdNr=17", oDB.Conn, myTransaction)
                Class_Fehler.SchreibeInFehlerdatei("DB-Update von Vers. 3 auf Vers. 4 Teil 2 erfolgreich durchgeführt." & vbCrLf & oDB.Get_DBPfadDatei)

            Catch ex As Exception
                If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
                Class_Fehler.Fehler(ex, "Fehler bei der Aktualisierung der Datenbank aufgetreten, Vers. 3 auf 4 (2)")
                Fehler = True
                Exit Sub
            End Try
            myTransaction.Commit()
            If oDB.Conn.State <> ConnectionState.Closed Then oDB.Conn.Close()
        End Sub

    End Class

End Namespace
