' Datenbankpflege im Reiter "Datenbank" der Einstellungen: sichern, wiederherstellen, komprimieren, SQL-Datei, neu nummerieren.
Public Class DatenbankpflegeTests
    ''' <summary>
    ''' Each test gets its own folder, so database, ini and zip files never leak between tests.
    ''' </summary>
    Private ReadOnly Ordner As String = NeueUmgebung()
    Private ReadOnly Haupt As Form_Main
    Private ReadOnly Reg As New cRegister

    Public Sub New()
        ' The start dialog of the test version is answered by clicking OK, which lets Starte bring
        ' up the main window.
        Antworte(New Action(Of Form)(Sub(f) CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()))
        Haupt = Starte()
        ' Every test starts with one category "Kat" and one register "Reg"; Reg is kept as a field
        ' so NeuerLink can default to it.
        Dim b As New cBaum With {.Bezeichnung = "Kat", .lfdNr = 0}
        b.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Reg.idBaum = b.ID : Reg.Bezeichnung = "Reg" : Reg.lfdNr = 0
        Reg.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
    End Sub

    Private Function NeuerLink(text As String, lfdNr As Integer, Optional r As cRegister = Nothing) As Guid
        ' If(r, Reg) takes the register passed in, or the default Reg when it is Nothing.
        Return TestHilfe.NeuerLink(If(r, Reg).ID, text, lfdNr:=lfdNr)
    End Function

    ''' <summary>Öffnet die Einstellungen wie das Hauptfenster, klickt im Reiter "Datenbank" einen Knopf und schließt den Dialog danach.</summary>
    Private Sub ImDialog(knopf As Func(Of Form_Einstellungen, Button), ParamArray antworten() As Object)
        ' The first queued answer fires when Form_Einstellungen appears; BeginInvoke defers the
        ' clicks until the dialog's own message loop runs, so the button's dialogs and messages
        ' open inside it, and Close is skipped when the button's action already disposed the form.
        Antworte(New Action(Of Form)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                                          Dim ein = CType(f, Form_Einstellungen)
                                                                          ein.TabControl1.SelectedTab = ein.TabPage2
                                                                          knopf(ein).PerformClick()
                                                                          If Not f.IsDisposed Then f.Close()
                                                                      End Sub))))
        ' The remaining answers (file names, "OK", "Yes", "No") are queued after the dialog
        ' action, in the order their windows are expected to appear.
        Antworte(antworten)
        Haupt.TSBut_Einstellungen.PerformClick()
    End Sub

    ''' <summary>Beantwortet Monos Datei-Dialog (ein modales Formular, sein Feld owner ist der FileDialog): Dateiname eintragen, Öffnen/Speichern klicken; Nothing bricht ab.</summary>
    Private Shared Function Datei(name As String) As Action(Of Form)
        Return Sub(f)
                   Dim nf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                   ' Reflection reads Mono's private field owner to reach the FileDialog behind
                   ' the modal form, so this depends on Mono's internal field names.
                   Dim dlg = f.GetType().GetField("owner", nf).GetValue(f)
                   ' Closing the form without a name acts as cancel; the cancel test below relies
                   ' on this leaving the data unchanged.
                   If name Is Nothing Then f.Close() : Exit Sub
                   ' fileNameComboBox and openSaveButton are private fields of Mono's FileDialog;
                   ' setting the text and clicking the button picks the file as a user would.
                   CType(GetType(FileDialog).GetField("fileNameComboBox", nf).GetValue(dlg), ComboBox).Text = name
                   CType(GetType(FileDialog).GetField("openSaveButton", nf).GetValue(dlg), Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Sichern_schreibt_Zip_und_komprimiert_auf_Ja()
        NeuerLink("a", 0)
        Dim zip = Path.Combine(Ordner, "sich.zip")
        Dim groesse = New FileInfo(M_Prog.oDB.Get_DBPfadDatei).Length
        ' The answers follow the windows in order: the zip path for the save dialog, then "OK",
        ' "Yes" for compacting, and "OK".
        ImDialog(Function(e) e.But_DBsichern, Datei(zip), "OK", "Yes", "OK")
        Using z = Compression.ZipFile.OpenRead(zip)
            Assert.Equal("starter.mdb", z.Entries.Single().Name)
            ' The entry's uncompressed length must equal the size measured before the dialog, so
            ' the archived file is the database as it stood before compacting.
            Assert.Equal(groesse, z.Entries.Single().Length)
        End Using
        Assert.Contains(Meldungen, Function(m) m.StartsWith("Datenbank erfolgreich komprimiert"))
        ' The single link "a" must survive both backup and compacting.
        Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM Links")))
        Beende(Haupt)
    End Sub

    ''' <summary>Starter.exe als eigener Prozess wie ./start.sh, bedient mit xdotool: nach dem Wiederherstellen
    ''' endet er, und ein neuer Starter (nicht an den alten übergeben) kommt mit den wiederhergestellten Daten hoch.</summary>
    <Fact>
    Public Sub Wiederherstellen_aus_Zip_ersetzt_Datenbank_und_startet_das_Programm_neu()
        NeuerLink("a", 0)
        Dim zip As String = Nothing
        ' The backup is made directly through Class_ZipSev, and zip, which starts as Nothing,
        ' receives the name of the created file.
        Call New Class_ZipSev().DatensicherungInZipDatei(1, Ordner, False, False, zip, False)
        ' Link "b" is added after the backup, so it exists only in the current database and not in
        ' the zip.
        NeuerLink("b", 1)
        Beende(Haupt)
        Dim exe = ExeOrdner()
        ' The current database and the zip go into the exe folder, where the separate process
        ' starts and where its file dialog looks.
        File.Copy(M_Prog.oDB.Get_DBPfadDatei, Path.Combine(exe, "starter.mdb"))
        File.Copy(zip, Path.Combine(exe, Path.GetFileName(zip)))          ' der Dateidialog zeigt diesen Ordner
        ' The anchored pattern matches a window titled exactly with the program name, the notice
        ' shown at every start.
        Dim hinweis = "^" & M_Prog.Programmbezeichnung & "$"
        ' The IDs of all named windows that exist now are handed to Fenster, so the searches only
        ' find windows the new process opens.
        Dim eigene = Xdotool("search --name .")
        Try
            Using alt = StarteExe()
                Dim ersterHinweis = Fenster(hinweis, eigene)
                Xdotool("key --window " & ersterHinweis & " Return")
                Xdotool("key --window " & EinstellungenOeffnen(eigene) & " ctrl+Tab")     ' Reiter "Datenbank"
                Klicke(Fenster("^gesicherte oder exportierte", eigene))
                Dim wahl = Fenster("^Datensicherung wählen$", eigene)
                Xdotool("windowfocus " & wahl)
                Xdotool("type " & Path.GetFileName(zip))
                Klicke(Fenster("^Open$", eigene))
                Dim ok = Fenster("^OK$", eigene)                         ' "Die Datenbank wurde wiederhergestellt"
                Klicke(ok)
                ' The OK window just clicked joins the skip list, so the second search finds the
                ' next message and not the same one again.
                Klicke(Fenster("^OK$", eigene.Concat({ok}).ToArray()))   ' "wird jetzt neu gestartet"
                ' The old process gets up to 10 seconds to exit after the restore.
                Assert.True(alt.WaitForExit(10000), "der alte Starter läuft weiter")
            End Using
            ' A new notice window appearing after the old process has exited shows that a second
            ' process started.
            Dim neu = Fenster(hinweis, eigene)
            Assert.NotNull(neu)                                         ' sonst hat der neue an den alten übergeben
            Xdotool("key --window " & neu & " Return")
            Assert.NotNull(Fenster("^ Starter$", eigene))
            ' Exactly one Starter process may remain, the restarted one.
            Assert.Single(StarterProzesse())
            Dim db As New DB.Class_DB_Access
            ' A fresh Class_DB_Access opens the restored file in the exe folder, independent of
            ' the test's own connection.
            db.Init("starter.mdb", exe, "")
            Assert.Equal("a", DB_Scalar("SELECT txt_Text FROM Links", db.Conn))
        Finally
            ' Finally kills every Starter process, including one left running when an assertion
            ' fails.
            For Each p In StarterProzesse() : p.Kill() : p.WaitForExit() : Next
        End Try
    End Sub

    ''' <summary>Die laufenden Prozesse von Starter.exe (mono mit Starter.exe in der Befehlszeile).</summary>
    Private Shared Function StarterProzesse() As Process()
        Return Process.GetProcesses().Where(Function(p)
                                                Try
                                                    ' /proc/<pid>/cmdline holds a process's command line
                                                    ' on Linux; processes that exit or cannot be read
                                                    ' throw and are skipped by the Catch.
                                                    Return File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("Starter.exe")
                                                Catch
                                                    Return False
                                                End Try
                                            End Function).ToArray()
    End Function

    <Fact>
    Public Sub Komprimieren_verkleinert_Datei_an_Ort_und_Stelle()
        ' 100 links are written, then all but the one with lon_lfdNr 0 are deleted, leaving a
        ' single row and free space for compacting to reclaim.
        For i = 0 To 99 : NeuerLink("x" & i, i) : Next
        db_ExecuteNonQuery("DELETE * FROM Links WHERE lon_lfdNr>0", M_Prog.oDB.Conn)
        ImDialog(Function(e) e.but_komprimieren, "Yes", "OK")
        Dim m = Meldungen.Single(Function(x) x.StartsWith("Datenbank erfolgreich komprimiert"))
        ' The message holds the old and new size in KB, captured as groups 1 and 2.
        Dim kb = Text.RegularExpressions.Regex.Match(m, "von (\d+) KB auf (\d+) KB")
        Assert.True(CInt(kb.Groups(2).Value) < CInt(kb.Groups(1).Value), m)
        ' The new size must match the file on disk rounded to KB, e.g. 1536000 bytes / 1024 =
        ' 1500, so the compacted file replaced the database under its own path.
        Assert.Equal(CLng(kb.Groups(2).Value), CLng(Math.Round(New FileInfo(M_Prog.oDB.Get_DBPfadDatei).Length / 1024)))
        Assert.False(File.Exists(M_Prog.oDB.Get_DBPfadDatei & ".bak"))
        Assert.Equal("x0", Wert("SELECT txt_Text FROM Links"))
        ' Adding a link after compacting shows the database is still open and writable: 1 + 1 = 2
        ' rows.
        NeuerLink("y", 1)
        Assert.Equal(2, CInt(Wert("SELECT COUNT(*) FROM Links")))
        Beende(Haupt)
    End Sub

    <Fact>
    Public Sub SQL_Datei_fuehrt_Anweisungen_aus_und_meldet_Fehler_einzeln()
        Dim sql = Path.Combine(Ordner, "a.sql")
        ' The script holds three statements ended by ';' plus an empty line; the second targets
        ' table Fehlt, which is expected to fail on its own.
        File.WriteAllText(sql, "INSERT INTO Baum (ID, txt_Bezeichnung, lon_lfdNr, jn__gesperrt)" & vbLf &
                               "  VALUES ({Guid {" & Guid.NewGuid().ToString & "}}, 'aus SQL', 1, False);" & vbLf &
                               "INSERT INTO Fehlt (ID) VALUES (1);" & vbLf & vbLf &
                               "UPDATE Baum SET txt_Bezeichnung='neu' WHERE lon_lfdNr=1;" & vbLf)
        Dim ergebnis = ""
        ' The SQL form gets the same BeginInvoke treatment: its file button opens the dialog
        ' answered by Datei(sql), and the result text is read before the form closes.
        ImDialog(Function(e) e.But_SQLDateiEinlesen,
                 New Action(Of Form)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                                          CType(f, Form_SQLausDatei).but_DateiWaehlen.PerformClick()
                                                                          ergebnis = CType(f, Form_SQLausDatei).txt_Ergebnis.Text
                                                                          f.Close()
                                                                      End Sub))),
                 Datei(sql))
        Assert.Contains("ausgeführt: 2", ergebnis)
        Assert.Contains("fehlgeschlagen: 1", ergebnis)
        ' The failure is reported with its statement number (2) and the start of its text.
        Assert.Contains("Nr. 2: INSERT INTO Fehlt", ergebnis)
        ' The UPDATE after the failing INSERT still runs, so one error does not stop the rest of
        ' the script.
        Assert.Equal("neu", Wert("SELECT txt_Bezeichnung FROM Baum WHERE lon_lfdNr=1"))
        Beende(Haupt)
    End Sub

    <Fact>
    Public Sub Neu_nummerieren_zaehlt_Links_je_Register_ab_null_in_ihrer_Reihenfolge()
        Dim r2 As New cRegister With {.idBaum = Reg.idBaum, .Bezeichnung = "Reg2", .lfdNr = 1}
        r2.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        ' Links in Reg are a(5), b(2), c(9), giving order b, a, c, so a=1, b=0, c=2; in r2 they
        ' are d(3), e(1), so e=0, d=1, hence {1, 0, 2, 1, 0} below.
        Dim ids = {NeuerLink("a", 5), NeuerLink("b", 2), NeuerLink("c", 9), NeuerLink("d", 3, r2), NeuerLink("e", 1, r2)}
        ImDialog(Function(e) e.But_Neunummerierung, "Yes", "OK")
        Dim nr = ids.Select(Function(id) CInt(Wert("SELECT lon_lfdNr FROM Links WHERE ID={Guid {" & id.ToString & "}}"))).ToArray()
        Assert.Equal({1, 0, 2, 1, 0}, nr)
        Assert.Contains(Meldungen, Function(m) m.Contains("neu nummeriert"))
        Beende(Haupt)
    End Sub

    <Fact>
    Public Sub Abbrechen_aendert_nichts_und_mdb_Kopie_wird_eingespielt()
        NeuerLink("a", 7)
        Dim kopie = Path.Combine(Ordner, "kopie.mdb")
        File.Copy(M_Prog.oDB.Get_DBPfadDatei, kopie)
        NeuerLink("b", 8)

        ' Wiederherstellen abgebrochen: kein Neustart, Daten unverändert
        ImDialog(Function(e) e.But_DBImport, Datei(Nothing))
        ' An undisposed main window shows that no restart took place after the cancel.
        Assert.False(Haupt.IsDisposed)
        Assert.Equal(2, CInt(Wert("SELECT COUNT(*) FROM Links")))
        ' Neu nummerieren mit Nein: nichts geändert
        ImDialog(Function(e) e.But_Neunummerierung, "No")
        ' After "No" the lowest number is still 7 from link "a", which renumbering would have set
        ' to 0.
        Assert.Equal(7, CInt(Wert("SELECT MIN(lon_lfdNr) FROM Links")))

        ' eine einfache .mdb-Kopie ersetzt die Datenbank
        Dim ds As New Form_DS
        Antworte(Datei(kopie), "OK")
        Assert.True(ds.Aufruf())
        Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM Links")))
        Beende(Haupt)
    End Sub
End Class
