' Der Programmstart mit Testhinweis, Vorlage-Datenbank, Testbenutzer, Kennwort und Update der Datenbank.
Public Class StartTests
    ''' <summary>
    ''' Each test gets a fresh folder from NeueUmgebung; Vorlage copies the template there, and the
    ''' checks on starter.mdb and starter.ini look there.
    ''' </summary>
    Private ReadOnly Ordner As String = NeueUmgebung()
    ''' <summary>Schließt den Testhinweis (vor weiteren Antworten für Dialoge).</summary>
    Private ReadOnly Weiter As New Action(Of Form)(Sub(f) f.Close())

    <Fact>
    Public Sub Erster_Start_kopiert_Vorlage_bindet_Benutzer_und_zeigt_Hauptfenster()
        Dim hinweis As String = ""
        ' The handler is queued for the trial notice; the day label is read before OK so it can be
        ' checked after Starte returns.
        Antworte(New Action(Of Form)(Sub(f)
                                         hinweis = CType(f, Form_ProgStart_Testversion).Label_UsedDays.Text
                                         CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()
                                     End Sub))
        Dim haupt = Starte()
        Assert.Contains("1. Tag", hinweis)
        Assert.True(haupt.Visible)
        Assert.Equal(0, haupt.TreeView1.Nodes.Count)
        Assert.True(File.Exists(Path.Combine(Ordner, "starter.mdb")))
        ' Row 27 of Daten is expected to hold the current user name, a pipe and that name's
        ' GetHashCode, which ties the trial to this user.
        Assert.Equal(Environment.UserName & "|" & Environment.UserName.GetHashCode(), DB_Scalar("SELECT txt_Text From Daten WHERE int_lfdNr=27", M_Prog.oDB.Conn))
        Beende(haupt)
    End Sub

    <Fact>
    Public Sub Anderer_gespeicherter_Testbenutzer_wird_abgelehnt()
        ' Another user stored in row 27 of the copied database does not match the current one, so
        ' Starte is expected to return an already disposed form.
        db_ExecuteNonQuery("UPDATE Daten SET txt_Text='jemand|123', lon_Zahl=1 WHERE int_lfdNr=27", Vorlage().Conn)
        Assert.True(Starte().IsDisposed)
        Assert.Contains(Meldungen, Function(m) m.Contains("Gespeicherter Benutzer zum Test der Anwendung ist: jemand"))
    End Sub

    <Fact>
    Public Sub Kennwort_wird_erfragt_bis_es_stimmt_Abbrechen_beendet_den_Start()
        ' After this call the copied database is expected to need the password geheim, so the
        ' start shows Form_PW.
        Vorlage().RepairAndCompactDatabase(False, 1, "geheim")
        ' Answers are used in order: Weiter closes the notice, the wrong password gives one
        ' message and a second prompt, the right one opens the main window.
        Antworte(Weiter, Kennwort("falsch"), Kennwort("geheim"))
        Dim haupt = Starte()
        Assert.True(haupt.Visible)
        Assert.Equal({"Login: falsches Kennwort"}, Meldungen)
        Beende(haupt)

        ' Second start on the same protected database: cancelling the login must leave only a
        ' disposed form.
        Antworte(Weiter, New Action(Of Form)(Sub(f) CType(f, Form_PW).but_Abbrechen.PerformClick()))
        Assert.True(Starte().IsDisposed)
    End Sub

    <Fact>
    Public Sub Fehlender_DBPfad_wird_gemeldet_und_der_Standardordner_genommen()
        ' An INI entry pointing at a missing folder must cause a message, with starter.mdb in
        ' Ordner used instead.
        Call New Class_Datei().INIWrite(Path.Combine(Ordner, "starter.ini"), "Pfade", "DBPfad", Path.Combine(Ordner, "fehlt"))
        Dim haupt = Starte()
        Assert.Contains(Meldungen, Function(m) m.Contains("Gespeicherter Pfad zu den Datenbanken ist nicht verfügbar"))
        Assert.True(haupt.Visible)
        Assert.Equal(Path.Combine(Ordner, "starter.mdb"), M_Prog.oDB.Get_DBPfadDatei)
        Beende(haupt)
    End Sub

    <Fact>
    Public Sub Datenbank_Version_1_mit_Daten_wird_beim_Start_auf_4_gebracht()
        ' Kategorie, Register und Link mit den Klassen des Programms, dann die Spalten weg, die Version 1 nicht hat
        M_Prog.oDB = Vorlage()
        Dim b As New cBaum With {.Bezeichnung = "Kat", .lfdNr = 0}
        b.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim r As New cRegister With {.idBaum = b.ID, .Bezeichnung = "Reg", .lfdNr = 0}
        r.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Call New cLinks With {.Text = "Link", .UrlPfad = "http://link.example", .idRegister = r.ID, .lfdNr = 0}.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim c = M_Prog.oDB.Conn
        ' M_Prog.oDB gets an unopened instance so Starte opens the database itself, while c stays
        ' the connection used for the schema changes below.
        M_Prog.oDB = New DB.Class_DB_Access
        ' Dropping these columns, the jn__gesperrt columns of Baum and Register and row 4, and
        ' setting row 17 to 1, turns the template into a version 1 database that still holds data.
        For Each s In "txt_Bemerkung lon_Aufrufe jn__gesperrt jn__pos_groesse lon_X lon_Y lon_breite lon_hoehe lon_processID txt_S1 txt_S2".Split(" "c)
            db_ExecuteNonQuery("ALTER TABLE Links DROP " & s, c)
        Next
        db_ExecuteNonQuery("ALTER TABLE Baum DROP jn__gesperrt", c)
        db_ExecuteNonQuery("ALTER TABLE Register DROP jn__gesperrt", c)
        db_ExecuteNonQuery("DELETE FROM Daten WHERE int_lfdNr=4", c)
        db_ExecuteNonQuery("UPDATE Daten SET lon_Zahl=1 WHERE int_lfdNr=17", c)
        Dim info = Global.Starter.My.MyProject.Application.Info
        Dim schluessel = "Software\" & info.CompanyName & "\" & info.ProductName
        ' The database folder is given through the registry value dbpath under company and product
        ' name; the key is removed right after start.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(schluessel).SetValue("dbpath", Ordner)

        ' OK answers the update message.
        Antworte("OK")
        Dim haupt = Starte()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(schluessel)
        Assert.True(haupt.Visible)
        Assert.Contains(Meldungen, Function(m) m.StartsWith("Datenbank-Update: "))
        ' Exactly one backup whose name starts with starter_V1 is expected in the folder after the
        ' update.
        Assert.Single(Directory.GetFiles(Ordner, "starter_V1*"))
        Assert.Equal(4, CInt(DB_Scalar("SELECT lon_Zahl FROM Daten WHERE int_lfdNr=17", M_Prog.oDB.Conn)))
        Assert.Equal(1, CInt(DB_Scalar("SELECT COUNT(*) FROM Daten WHERE int_lfdNr=4", M_Prog.oDB.Conn)))
        For Each s In {"Links.txt_Bemerkung", "Links.lon_Aufrufe", "Links.jn__gesperrt", "Links.txt_S2", "Baum.jn__gesperrt", "Register.jn__gesperrt"}
            Assert.True(Spalten(s.Split("."c)(0)).Contains(s.Split("."c)(1)), s)
        Next
        ' The folder taken from the registry is expected to be written to starter.ini.
        Assert.Equal(Ordner, New Class_Datei().INIRead(Path.Combine(Ordner, "starter.ini"), "Pfade", "DBPfad", ""))
        ' Category, register and link stored before the columns were dropped must still show after
        ' the update.
        Assert.Equal("Kat", haupt.TreeView1.Nodes(0).Text)
        Assert.Equal("Reg", haupt.TabControl1.TabPages(0).Text)
        Assert.Equal("Link", haupt.TabControl1.TabPages(0).Controls(0).Controls(0).Text)
        Beende(haupt)
    End Sub

    <Fact>
    Public Sub Abgelaufene_Testzeit_zeigt_beenden_und_lehnt_jeden_Schluessel_ab()
        ' Ten past days in sevlock.dat use up the trial before the notice is built.
        TestzeitAbgelaufen(Ordner)
        Lizenz.sevLock_StartUp("100701")                ' zählt heute, wie Class_Lizenz beim Start
        Dim knopf As String = ""
        ' Geklickt wird nach dem Tick (BeginInvoke): der Timer beantwortet den nächsten Dialog erst danach.
        Antworte(New Action(Of Form)(Sub(f)
                                         Dim t = CType(f, Form_ProgStart_Testversion)
                                         ' With the trial over, the OK button is expected to read
                                         ' beenden.
                                         knopf = t.but_OK.Text
                                         t.BeginInvoke(New Action(Sub()
                                                                      t.but_Registrieren.PerformClick()
                                                                      t.Close()
                                                                  End Sub))
                                     End Sub),
                 New Action(Of Form)(Sub(f)
                                         Dim r = CType(f, Form_Registrierungsdialog)
                                         ' Any key is expected to be refused; this one must
                                         ' produce the invalid-key message and leave the program
                                         ' unregistered.
                                         r.txt_Lizenzschluessel.Text = "ABCD-1234"
                                         r.BeginInvoke(New Action(Sub()
                                                                      r.but_OK.PerformClick()
                                                                      r.Close()
                                                                  End Sub))
                                     End Sub))
        ' The notice is built and shown directly instead of through Starte, so the two queued
        ' handlers answer it and then the registration dialog.
        Dim hinweis As New Form_ProgStart_Testversion("100701", ProgrammURL, Programmbezeichnung)
        hinweis.Aufruf(Lizenz.sevLock_HasExpired)
        Assert.Equal("beenden", knopf)
        Assert.Contains(Meldungen, Function(m) m.Contains("Der Lizenzschlüssel ist ungültig"))
        Assert.False(hinweis.Registriert)
        Assert.Equal(0, Lizenz.sevLock_IsRegistered())
        hinweis.Dispose()
    End Sub

    ''' <summary>Starter.exe als eigener Prozess, denn End beendet ihn; der Hinweis wird mit xdotool beantwortet.</summary>
    <Fact>
    Public Sub Abgelaufene_Testzeit_beendet_das_Programm_ohne_Hauptfenster()
        Dim exe = ExeOrdner()
        TestzeitAbgelaufen(exe)
        ' Windows with the program title that already belong to this test process are collected
        ' first, so Fenster can skip them and find only the new process's notice.
        Dim eigene = Xdotool("search --name ""^" & M_Prog.Programmbezeichnung & "$""")     ' Fenster dieses Testprozesses
        Using p = StarteExe()
            Dim hinweis = Fenster("^" & M_Prog.Programmbezeichnung & "$", eigene)
            Assert.NotNull(hinweis)
            Xdotool("key --window " & hinweis & " Return")
            ' The process gets ten seconds to end after Return; no starter.mdb afterwards shows
            ' the start stopped before the template was copied.
            Assert.True(p.WaitForExit(10000))
        End Using
        Assert.False(File.Exists(Path.Combine(exe, "starter.mdb")))
    End Sub

    <Fact>
    Public Sub Zurueckgestelltes_Systemdatum_beendet_das_Programm_und_zaehlt_nicht()
        Dim exe = ExeOrdner()
        Dim tage = Path.Combine(exe, "sevlock.dat")
        ' A single day one ahead of today in sevlock.dat makes the system date look set back.
        File.WriteAllLines(tage, {Today.AddDays(1).ToString("yyyy-MM-dd")})
        Using p = StarteExe()
            Dim meldung = Fenster("^Fehlerhinweis$")
            Assert.NotNull(meldung)
            Xdotool("key --window " & meldung & " Return")
            Assert.True(p.WaitForExit(10000))
        End Using
        Assert.False(File.Exists(Path.Combine(exe, "starter.mdb")))
        ' The file still has its one line, so the refused start counted no day.
        Assert.Single(File.ReadAllLines(tage))
    End Sub

    ''' <summary>Die Vorlage als starter.mdb im Benutzerordner, geöffnet mit eigener Class_DB_Access.</summary>
    Private Function Vorlage() As DB.Class_DB_Access
        ' File.Copy without overwrite throws if starter.mdb is already there, so each test may
        ' call Vorlage only once in its folder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "starter.mdb"), Path.Combine(Ordner, "starter.mdb"))
        Dim db As New DB.Class_DB_Access
        db.Init("starter.mdb", Ordner, "")
        Return db
    End Function

    ''' <summary>
    ''' Fills the password of Form_PW and clicks OK; whether the dialog closes or asks again is up
    ''' to the form.
    ''' </summary>
    Private Function Kennwort(pw As String) As Action(Of Form)
        Return Sub(f)
                   CType(f, Form_PW).txt_Password.Text = pw
                   CType(f, Form_PW).but_OK.PerformClick()
               End Sub
    End Function

    Private Function Spalten(tabelle As String) As DataColumnCollection
        Dim t As New Class_DBTabelle(tabelle, M_Prog.oDB.Conn)
        ' The table is filled so that Get_DT carries the columns the database has at this point.
        t.DT_aus_DB_fuellen("", False)
        Return t.Get_DT.Columns
    End Function

    ''' <summary>Die Tagesdatei des sevLock-Ersatzes mit 10 vergangenen Testtagen.</summary>
    Private Sub TestzeitAbgelaufen(ordner As String)
        ' Lines for today minus 1 through today minus 10, each in yyyy-MM-dd, e.g. yesterday first
        ' and ten days ago last.
        File.WriteAllLines(Path.Combine(ordner, "sevlock.dat"), Enumerable.Range(1, 10).Select(Function(i) Today.AddDays(-i).ToString("yyyy-MM-dd")))
    End Sub
End Class
