' Die Datenbankschicht über die Klassen des Programms: Class_DB_Access, Class_DBCmd, Class_DBTabelle, Class_Datei,
' die Datensatzklassen, die Auswahllisten von Service und Class_GesperrtVererben.
Public Class DatenbankTests
    ''' <summary>
    ''' xUnit builds the class anew for every test, so each test gets its own folder and, through
    ''' the constructor, its own fresh copy of starter.mdb.
    ''' </summary>
    Private ReadOnly Ordner As String = NeueUmgebung()
    ''' <summary>
    ''' DB is the program-wide M_Prog.oDB rather than a private instance; the checks that need a
    ''' second, independent Init result create their own Class_DB_Access instead.
    ''' </summary>
    Private ReadOnly DB As DB.Class_DB_Access = M_Prog.oDB

    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "starter.mdb"), Path.Combine(Ordner, "starter.mdb"))
    End Sub

    <Fact>
    Public Sub Init_oeffnet_meldet_fehlende_Datei_und_falsches_Kennwort()
        ' Init's result is compared as an integer: 0 when the file opens, 1 below for a file that
        ' does not exist, 2 for an existing file opened with the wrong password.
        Assert.Equal(0, CInt(DB.Init("starter.mdb", Ordner, "")))
        Assert.Equal(4, DB.Get_Version())
        Assert.Equal(1, CInt(New DB.Class_DB_Access().Init("fehlt.mdb", Ordner, "")))

        ' Compacting with the password "x" changes how the file opens: afterwards an empty
        ' password yields 2, while "x" yields 0.
        Assert.True(DB.RepairAndCompactDatabase(False, 1, "x"))
        Assert.Equal(2, CInt(New DB.Class_DB_Access().Init("starter.mdb", Ordner, "")))
        Assert.Equal(0, CInt(New DB.Class_DB_Access().Init("starter.mdb", Ordner, "x")))
    End Sub

    <Fact>
    Public Sub DBTabelle_schreibt_geaenderte_Zeilen_zurueck()
        DB.Init("starter.mdb", Ordner, "")
        Dim r = Guid.NewGuid()
        For i = 0 To 1
            ' Both rows share the register Guid r and get lon_lfdNr 0 and 1, so the ORDER BY below
            ' puts L1 at row index 1; Guids are written as {Guid {...}} literals.
            db_ExecuteNonQuery("INSERT INTO Links (ID, txt_Text, id__idRegister, lon_lfdNr) VALUES ({Guid {" & Guid.NewGuid().ToString & "}}, 'L" & i & "', {Guid {" & r.ToString & "}}, " & i & ")", DB.Conn)
        Next
        Dim t As New Class_DBTabelle("Links", DB.Conn)
        t.DT_aus_DB_fuellen_mit_Commandbuilder("SELECT * FROM Links WHERE id__idRegister={Guid {" & r.ToString & "}} ORDER BY lon_lfdNr")
        Assert.IsType(Of Guid)(t.Get_DT.Rows(0)("ID"))
        ' Only one column of the second row changes; the check reads it back through txt_Text='L1'
        ' to make sure the save reached that row.
        t.Get_DT.Rows(1)("lon_processID") = 4711
        t.Daten_Speichern_in_DB()
        Assert.Equal(4711, CInt(DB_Scalar("SELECT lon_processID FROM Links WHERE txt_Text='L1'", DB.Conn)))
        ' The connection is expected closed again after the save and the scalar read.
        Assert.Equal(ConnectionState.Closed, DB.Conn.State)
    End Sub

    <Fact>
    Public Sub Lesen_ohne_erreichbare_Datenbank_meldet_den_Fehler_und_wirft_nicht()
        DB.Init("starter.mdb", Ordner, "")
        ' Renaming the file while Init's path stays set makes every following read fail.
        File.Move(DB.Get_DBPfadDatei, DB.Get_DBPfadDatei & ".weg")
        Antworte()
        Call New cLinks().DatenLesenAusDB(Guid.NewGuid())
        Call New cBaum().DatenLesenAusDB(Guid.NewGuid())
        Call New cRegister().DatenLesenAusDB(Guid.NewGuid())
        ' Both names are tried so each Service fill method runs once for a number-bound list and
        ' once for a text list.
        For Each name In {"comiListe", "comsListe"}                ' gebundene Liste (Zahl) und Textliste
            Service.ComboFuellen_TabellenListe(New ComboBox With {.Name = name}, "x", False)
            Service.ComboFuellen_Listen(New ComboBox With {.Name = name}, "x", False)
        Next
        ' The first line of each message is cut after its last ':' and before '>', leaving the
        ' reporting class: one each from the three record classes, then four from Service (two
        ' methods times two combo names).
        Assert.Equal({"cLinks", "cBaum", "cRegister", "Service", "Service", "Service", "Service"},
                     Meldungen.Select(Function(m) m.Split({vbCrLf}, StringSplitOptions.None)(0).Split(":"c).Last().Split(">"c)(0).Trim()))
    End Sub

    <Fact>
    Public Sub Sperre_einer_Kategorie_geht_an_ihre_Register_und_Links()
        DB.Init("starter.mdb", Ordner, "")
        Dim b As New cBaum With {.Bezeichnung = "K", .lfdNr = 0}
        b.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim r As New cRegister With {.idBaum = b.ID, .Bezeichnung = "R", .lfdNr = 0}
        r.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        NeuerLink(r.ID, "L")
        Dim v As New Class_GesperrtVererben
        ' ENDE is called before the checks; the register and the link below the category are then
        ' both expected to carry jn__gesperrt.
        v.RegisterGesperrtGeaendert(b.ID, True)
        v.ENDE()
        Assert.True(CBool(DB_Scalar("SELECT jn__gesperrt FROM Register", DB.Conn)))
        Assert.True(CBool(DB_Scalar("SELECT jn__gesperrt FROM Links", DB.Conn)))
    End Sub

    <Fact>
    Public Sub INI_schreiben_und_lesen()
        Dim ini = Path.Combine(Ordner, "starter.ini")
        Dim d As New Class_Datei
        d.INIWrite(ini, "Pfade", "DBPfad", "/tmp/x")
        d.INIWrite(ini, "Einstellungen", "ImVordergrund", "False")
        ' Writing DBPfad a second time replaces the first value, and the key in the other section
        ' is kept.
        d.INIWrite(ini, "Pfade", "DBPfad", "/tmp/y")
        Assert.Equal("/tmp/y", d.INIRead(ini, "Pfade", "DBPfad", ""))
        Assert.Equal("False", d.INIRead(ini, "Einstellungen", "ImVordergrund", "True"))
        ' A key that is not present returns the default passed in, here "vor".
        Assert.Equal("vor", d.INIRead(ini, "Pfade", "fehlt", "vor"))
    End Sub
End Class
