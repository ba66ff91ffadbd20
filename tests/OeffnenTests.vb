' Links öffnen, Fensterpositionen, Links-Tabelle und die Fensterknöpfe des Hauptfensters.
' Ein ausführbares Skript im Testordner steht für ein Programm; es schreibt seine PID, seinen Namen und seine
' Argumente in aufrufe.txt. Der Explorer-Ersatz (stubs/bin) schreibt seine Argumente in EXPLORER_PROTOKOLL.
Public Class OeffnenTests
    Implements IDisposable
    Private ReadOnly Ziel As String = Path.Combine(Path.GetTempPath(), "starter-ziel-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Protokoll As String = Path.Combine(Ziel, "explorer.txt")
    Private ReadOnly Aufrufe As String = Path.Combine(Ziel, "aufrufe.txt")
    Private Haupt As Form_Main

    Public Sub New()
        NeueUmgebung()
        Directory.CreateDirectory(Ziel)
        Environment.SetEnvironmentVariable("EXPLORER_PROTOKOLL", Protokoll)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Haupt IsNot Nothing Then Beende(Haupt)
    End Sub

    ' Ein Skript, das seinen Aufruf protokolliert und kurz lebt (Prozessname lesbar).
    Private Function Programm(name As String) As String
        Dim p = Path.Combine(Ziel, name)
        File.WriteAllText(p, "#!/bin/sh" & vbLf & "echo ""$$ " & name & " $*"" >> " & Aufrufe & vbLf & "sleep 0.5" & vbLf)
        Process.Start("chmod", "+x " & p).WaitForExit()
        Return p
    End Function

    ' Startet das Programm und legt Kategorie, Register und Links (Ziel, gesperrt) mit den Klassen des Programms an.
    Private Sub StarteMitLinks(ParamArray links() As Tuple(Of String, Boolean))
        Antworte(New Action(Of Form)(Sub(f) CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()))
        Haupt = Starte()
        Dim b As New cBaum With {.Bezeichnung = "Kat", .lfdNr = 0}
        b.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim r As New cRegister With {.idBaum = b.ID, .Bezeichnung = "Reg", .lfdNr = 0}
        r.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        ' rückwärts eingefügt: die Reihenfolge kommt aus lon_lfdNr
        For i = links.Length - 1 To 0 Step -1
            Dim l As New cLinks With {.Text = "L" & i, .UrlPfad = links(i).Item1, .gesperrt = links(i).Item2, .idRegister = r.ID, .lfdNr = i, .Aufrufe = 0}
            l.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Next
        Haupt.TreeView_Einlesen(b.ID, r.ID)
    End Sub

    Private Function L(ziel As String, Optional gesperrt As Boolean = False) As Tuple(Of String, Boolean)
        Return Tuple.Create(ziel, gesperrt)
    End Function

    Private Function Feld(spalte As String, ziel As String) As Object
        Return DB_Scalar("SELECT " & spalte & " FROM Links WHERE txt_UrlPfad='" & ziel & "'", M_Prog.oDB.Conn)
    End Function

    Private Function Zeilen(datei As String, anzahl As Integer) As String()
        Warte(Function() File.Exists(datei) AndAlso File.ReadAllLines(datei).Length >= anzahl)
        Return If(File.Exists(datei), File.ReadAllLines(datei), {})
    End Function

    ' Unter Mono heißt jedes Fenster "null" und FindWindow fehlt: laufen die Programme noch, bricht der Abgleich ab (Wirt)
    Private Sub WarteAufEndeDerProgramme()
        Warte(Function() Not File.ReadAllLines(Aufrufe).Any(Function(s) Process.GetProcesses().Any(Function(p) p.Id = CInt(s.Split(" "c)(0)))))
    End Sub

    <Fact>
    Public Sub Button_startet_Programm_Parameter_und_Ordner_und_zaehlt_Doppelklick_startet()
        ' Groß- und Kleinschreibung von Programm, Parametern und Ordner bleibt erhalten
        Dim prog = Programm("prog.sh"), app = Programm("App.exe"), ordner = Path.Combine(Ziel, "Ordner")
        Directory.CreateDirectory(ordner)
        StarteMitLinks(L(prog), L(app & " -X"), L(ordner))
        Dim knoepfe = Haupt.TabControl1.SelectedTab.Controls(0).Controls.OfType(Of Button)().ToList()
        Assert.Equal(3, knoepfe.Count)

        knoepfe(0).PerformClick()
        ' Windows findet "App.exe" im Arbeitsordner; Mono sucht ein Programm ohne Pfad im aktuellen Ordner (Wirt).
        Dim vorher = Environment.CurrentDirectory
        Environment.CurrentDirectory = Ziel
        Try
            knoepfe(1).PerformClick()
        Finally
            Environment.CurrentDirectory = vorher
        End Try
        knoepfe(2).PerformClick()

        Dim z = Zeilen(Aufrufe, 2)
        Assert.Contains(z, Function(s) s.EndsWith(" prog.sh "))
        Assert.Contains(z, Function(s) s.EndsWith(" App.exe -X"))
        Assert.Equal({ordner}, Zeilen(Protokoll, 1))
        Assert.Equal(1, CInt(Feld("lon_Aufrufe", prog)))
        Assert.Equal(1, CInt(Feld("lon_Aufrufe", app & " -X")))
        Assert.Equal(1, CInt(Feld("lon_Aufrufe", ordner)))
        ' die Prozessdaten des Programms mit Parametern kommen mit "Pos speichern" in die Datenbank
        WarteAufEndeDerProgramme()
        Antworte("OK")
        Haupt.TSB_PositionSpeichern.PerformClick()
        Assert.Equal(CInt(z.Single(Function(s) s.EndsWith(" App.exe -X")).Split(" "c)(0)), CInt(Feld("lon_processID", app & " -X")))

        ' Listenansicht: Doppelklick auf den ersten Eintrag startet ihn
        Haupt.TSBut_Liste1.PerformClick()
        Dim lv = CType(Haupt.TabControl1.SelectedTab.Controls(0), ListView)
        lv.Items(0).Selected = True
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
        Assert.Equal(2, Zeilen(Aufrufe, 3).Count(Function(s) s.EndsWith(" prog.sh ")))
    End Sub

    <Fact>
    Public Sub Fehlendes_Ziel_zeigt_Kurzhinweis_und_zaehlt_nicht()
        Dim fehlt = Path.Combine(Ziel, "fehlt.sh")
        StarteMitLinks(L(fehlt))
        CType(Haupt.TabControl1.SelectedTab.Controls(0).Controls(0), Button).PerformClick()
        Dim k = Application.OpenForms.OfType(Of Form_Kurzhinweis)().Single()
        Assert.Contains(fehlt, k.lbl_Hinweis.Text)
        Assert.Contains("Cannot find the specified file", k.lbl_Hinweis.Text)
        Assert.Equal(0, CInt(Feld("lon_Aufrufe", fehlt)))
        Warte(Function() k.IsDisposed)
        Assert.True(k.IsDisposed)
    End Sub

    <Fact>
    Public Sub Alle_oeffnen_dann_Pos_speichern_schreibt_Prozessdaten_und_anordnen_laeuft()
        Dim a = Programm("a.sh"), b = Programm("b.sh"), c = Programm("c.sh")
        ' ein Link ohne Namensteil (endet mit "/") passt auf kein Fenster
        StarteMitLinks(L(a), L(b, True), L(c), L("http://x.example/", True))
        Haupt.TSMI_alle_oeffnen.PerformClick()
        ' Startreihenfolge = PID-Reihenfolge
        Dim z = Zeilen(Aufrufe, 2).OrderBy(Function(s) CInt(s.Split(" "c)(0))).Select(Function(s) s.Split(" "c)(1)).ToArray()
        Assert.Equal({"a.sh", "c.sh"}, z)
        WarteAufEndeDerProgramme()

        Antworte("OK")
        Haupt.TSB_PositionSpeichern.PerformClick()
        Haupt.TSB_anordnen.PerformClick()
        Assert.True(1 = Meldungen.Count, String.Join(vbLf, Meldungen))
        Assert.StartsWith("Speichern: Position der Fenster speichern?", Meldungen(0))
        Assert.Equal(1, CInt(Feld("lon_Aufrufe", a)))
        Assert.Equal(0, CInt(Feld("lon_Aufrufe", b)))
        Assert.IsType(Of DBNull)(Feld("lon_processID", b))
        Assert.True(CInt(Feld("lon_processID", a)) < CInt(Feld("lon_processID", c)))
        Assert.IsType(Of String)(Feld("txt_S1", a))
    End Sub

    <Fact>
    Public Sub Tabellenknopf_zeigt_geladene_Links_und_Fenstertitel()
        StarteMitLinks(L("http://a.example"), L("http://b.example"))
        Dim zeilen As Integer = -1
        Antworte(New Action(Of Form)(Sub(f)
                                         zeilen = CType(f, Form_DataGridView).DGV.Rows.Count
                                         f.Close()
                                     End Sub))
        Haupt.ToolStripButton1.PerformClick()
        Assert.Equal(2, zeilen)
        Assert.Single(Meldungen)
        Assert.Contains(" /ID: " & Process.GetCurrentProcess().Id, Meldungen(0))
    End Sub

    <Fact>
    Public Sub Vordergrund_Minimieren_und_Explorer()
        StarteMitLinks()
        Assert.True(Haupt.TopMost)
        Haupt.TSB_TopMost.PerformClick()
        Assert.False(Haupt.TopMost)
        Haupt.TSB_TopMost.PerformClick()
        Assert.True(Haupt.TopMost)

        Global.Starter.My.MySettings.Default.StartPos = 3
        Haupt.ToolStripButton4.PerformClick()
        ' Minimiert wird ein X11-Fenster vom Fenstermanager; Xvfb hat keinen, das Fenster bleibt normal (Wirt).
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Bottom - Haupt.Height, Haupt.Top)
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Left, Haupt.Left)

        Haupt.TSBut_Explorer.PerformClick()
        Assert.Single(Zeilen(Protokoll, 1))
    End Sub
End Class
