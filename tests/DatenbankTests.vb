' Die Datenbankschicht über die Klassen des Programms: Class_DB_Access, Class_DBCmd, Class_DBTabelle, Class_Datei.
Public Class DatenbankTests
    Private ReadOnly Ordner As String = NeueUmgebung()
    Private ReadOnly DB As DB.Class_DB_Access = M_Prog.oDB

    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "starter.mdb"), Path.Combine(Ordner, "starter.mdb"))
    End Sub

    <Fact>
    Public Sub Init_oeffnet_meldet_fehlende_Datei_und_falsches_Kennwort()
        Assert.Equal(0, CInt(DB.Init("starter.mdb", Ordner, "")))
        Assert.Equal(4, DB.Get_Version())
        Assert.Equal(1, CInt(New DB.Class_DB_Access().Init("fehlt.mdb", Ordner, "")))

        Assert.True(DB.RepairAndCompactDatabase(False, 1, "x"))
        Assert.Equal(2, CInt(New DB.Class_DB_Access().Init("starter.mdb", Ordner, "")))
        Assert.Equal(0, CInt(New DB.Class_DB_Access().Init("starter.mdb", Ordner, "x")))
    End Sub

    <Fact>
    Public Sub DBTabelle_schreibt_geaenderte_Zeilen_zurueck()
        DB.Init("starter.mdb", Ordner, "")
        Dim r = Guid.NewGuid()
        For i = 0 To 1
            db_ExecuteNonQuery("INSERT INTO Links (ID, txt_Text, id__idRegister, lon_lfdNr) VALUES ({Guid {" & Guid.NewGuid().ToString & "}}, 'L" & i & "', {Guid {" & r.ToString & "}}, " & i & ")", DB.Conn)
        Next
        Dim t As New Class_DBTabelle("Links", DB.Conn)
        t.DT_aus_DB_fuellen_mit_Commandbuilder("SELECT * FROM Links WHERE id__idRegister={Guid {" & r.ToString & "}} ORDER BY lon_lfdNr")
        Assert.IsType(Of Guid)(t.Get_DT.Rows(0)("ID"))
        t.Get_DT.Rows(1)("lon_processID") = 4711
        t.Daten_Speichern_in_DB()
        Assert.Equal(4711, CInt(DB_Scalar("SELECT lon_processID FROM Links WHERE txt_Text='L1'", DB.Conn)))
        Assert.Equal(ConnectionState.Closed, DB.Conn.State)
    End Sub

    <Fact>
    Public Sub INI_schreiben_und_lesen()
        Dim ini = Path.Combine(Ordner, "starter.ini")
        Dim d As New Class_Datei
        d.INIWrite(ini, "Pfade", "DBPfad", "/tmp/x")
        d.INIWrite(ini, "Einstellungen", "ImVordergrund", "False")
        d.INIWrite(ini, "Pfade", "DBPfad", "/tmp/y")
        Assert.Equal("/tmp/y", d.INIRead(ini, "Pfade", "DBPfad", ""))
        Assert.Equal("False", d.INIRead(ini, "Einstellungen", "ImVordergrund", "True"))
        Assert.Equal("vor", d.INIRead(ini, "Pfade", "fehlt", "vor"))
    End Sub
End Class
