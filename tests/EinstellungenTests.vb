' Die Einstellungen (Form_Einstellungen über den Knopf des Hauptfensters): Startposition, Baum, Autostart, Vordergrund, Knopfgröße, Datenbankpfad.
Public Class EinstellungenTests
    Implements IDisposable
    Private ReadOnly Ordner As String = NeueUmgebung()
    Private Haupt As Form_Main
    Private Kat As Guid

    ''' <summary>
    ''' The main window is closed only when the test started one; Haupt stays Nothing when a test
    ''' fails before Start.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Haupt IsNot Nothing Then Beende(Haupt)
    End Sub

    Private Sub Start()
        Antworte(New Action(Of Form)(Sub(f) CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()))
        Haupt = Starte()
    End Sub

    ''' <summary>Wie ein neuer Programmstart im selben Benutzerordner: My.Settings bleiben, Datenbank und Fenster neu.</summary>
    Private Sub NeuStart()
        Beende(Haupt)
        ' New DBank and Class_DB_Access objects replace the shared ones so the next Start opens
        ' the database afresh, and Schutz is set back to True.
        M_Prog.oDBank = New DBank : M_Prog.oDB = New DB.Class_DB_Access : M_Prog.Schutz = True
        Start()
    End Sub

    ''' <summary>Startet mit Kategorie "Kat" (Unterkategorie "Unter", Register "Reg" mit einem Link).</summary>
    Private Sub StarteMitLink()
        Start()
        Dim k As New cBaum With {.Bezeichnung = "Kat", .lfdNr = 1}
        k.DatenSpeichernInDB(eAenderArt.Neu)
        Kat = k.ID
        ' "Unter" has Parent=Kat so the category node has a child; the check on IsExpanded depends
        ' on that.
        Call New cBaum With {.Bezeichnung = "Unter", .Parent = Kat, .lfdNr = 1}.DatenSpeichernInDB(eAenderArt.Neu)
        Dim r As New cRegister With {.idBaum = Kat, .Bezeichnung = "Reg", .lfdNr = 1}
        r.DatenSpeichernInDB(eAenderArt.Neu)
        Call New cLinks With {.idRegister = r.ID, .Text = "Link", .UrlPfad = "http://link.example", .lfdNr = 1}.DatenSpeichernInDB(eAenderArt.Neu)
        ' The saved data is read into the main window, where LinkKnopf then finds the button for
        ' the one link.
        Haupt.TreeView_Einlesen(Kat, Guid.Empty)
    End Sub

    ''' <summary>Öffnet die Einstellungen über den Knopf des Hauptfensters; tun läuft in ihrer Nachrichtenschleife (so bedient der Timer die Dialoge und Meldungen, die es öffnet: danach), dann "Schließen".</summary>
    Private Sub Einstellungen(tun As Action(Of Form_Einstellungen), ParamArray danach() As Object)
        ' tun runs inside the dialog's message loop via BeginInvoke, and "Schließen" is clicked
        ' afterwards unless tun already closed the form.
        Antworte(New Action(Of Form)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                                 tun(CType(f, Form_Einstellungen))
                                                                                 If Not f.IsDisposed Then CType(f, Form_Einstellungen).but_schliessen.PerformClick()
                                                                             End Sub))))
        Antworte(danach)
        Haupt.TSBut_Einstellungen.PerformClick()
    End Sub

    ''' <summary>Klickt einen Knopf der Registerkarte "Datenbank" (erst sichtbar, wenn sie gewählt ist).</summary>
    Private Shared Sub Klicke(e As Form_Einstellungen, knopf As Button)
        e.TabControl1.SelectedTab = e.TabPage2
        knopf.PerformClick()
    End Sub

    Private Function LinkKnopf() As Control
        ' This depends on the layout: the first control inside the first control of the first tab
        ' page is taken as the button of the only link.
        Return Haupt.TabControl1.TabPages(0).Controls(0).Controls(0)
    End Function

    Private Shared Function RunWert() As Object
        ' The autostart entry is the Run value named after the product; the test expects the exe
        ' path when autostart is on and an empty string when it is off.
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue(Global.Starter.My.MyProject.Application.Info.ProductName)
    End Function

    Private Function Ini() As String
        Return File.ReadAllText(Path.Combine(Ordner, "starter.ini"))
    End Function

    <Fact>
    Public Sub Einstellungen_werden_gespeichert_und_beim_naechsten_Start_benutzt()
        StarteMitLink()
        ' The defaults before any change are a topmost window and an expanded tree.
        Assert.True(Haupt.TopMost)
        Assert.True(Haupt.TreeView1.Nodes(0).IsExpanded)
        Dim vorschau As Drawing.Size
        Einstellungen(Sub(e)
                          e.rad_TreeEin.Checked = True
                          e.rad_AutostartJA.Checked = True
                          e.rad_Hintergrund.Checked = True
                          e.TrackBarBreite.Value = 200
                          e.TrackBarHoehe.Value = 40
                          ' The preview button is read inside the dialog, since its size must
                          ' follow the track bars right away, before the dialog closes.
                          vorschau = e.Button1.Size
                      End Sub)
        Assert.Equal(New Drawing.Size(200, 40), vorschau)
        Assert.Equal(Application.ExecutablePath, RunWert())
        ' Turning off "in front" is written to starter.ini as ImVordergrund=False; the lines are
        ' split on both CR and LF.
        Assert.Contains("ImVordergrund=False", Ini().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        ' The link button takes the new size only once the tree is read again.
        Haupt.TreeView_Einlesen(Kat, Guid.Empty)
        Assert.Equal(New Drawing.Size(200, 40), LinkKnopf().Size)

        NeuStart()
        Assert.False(Haupt.TopMost)
        Assert.False(Haupt.TreeView1.Nodes(0).IsExpanded)
        Assert.Equal(New Drawing.Size(200, 40), LinkKnopf().Size)

        Einstellungen(Sub(e) e.rad_AutostartNein.Checked = True)
        Assert.Equal("", RunWert())
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub Jede_Startposition_wird_gespeichert_und_beim_naechsten_Start_benutzt(pos As Integer)
        ' The stored start position is preset to a different value (3 for pos 0 to 2, 0 for pos
        ' 3), so the check after the dialog proves the choice was saved.
        Global.Starter.My.MySettings.Default.StartPos = If(pos = 3, 0, 3)
        Start()
        ' The radio texts are indexed by pos: 0 top left, 1 maximised, 2 as at last exit, 3 normal
        ' at bottom left.
        Einstellungen(Sub(e) e.GroupBox3.Controls.OfType(Of RadioButton).First(Function(r) r.Text = {"links oben", "maximiert", "wie bei letztem Programmende", "normal (links unten)"}(pos)).Checked = True)
        Assert.Equal(pos, CInt(Global.Starter.My.MySettings.Default.StartPos))
        ' These bounds are the ones position 2 must restore after the restart.
        Haupt.SetBounds(40, 30, 850, 500)
        NeuStart()
        Dim wa = Screen.PrimaryScreen.WorkingArea
        Select Case pos
            Case 0 : Assert.Equal(New Drawing.Point(0, 0), Haupt.Location)
            Case 1 ' maximiert: ohne Fenstermanager maximiert Xvfb kein Fenster (Grenze des Wirts), es zählt nur die gespeicherte 1
            Case 2 : Assert.Equal(New Drawing.Rectangle(40, 30, 850, 500), Haupt.Bounds)
            ' Position 3 puts the window's bottom edge on the bottom of the working area, at its
            ' left edge.
            Case 3 : Assert.Equal(New Drawing.Point(wa.Left, wa.Bottom - Haupt.Height), Haupt.Location)
        End Select
    End Sub

    <Fact>
    Public Sub Standard_setzt_Vorschau_und_Groesse_zurueck()
        Start()
        Dim vorschau As Drawing.Size
        Einstellungen(Sub(e)
                          e.TrackBarBreite.Value = 250
                          e.but_Standard.PerformClick()
                          vorschau = e.Button1.Size
                      End Sub)
        ' "Standard" resets both the preview and the stored settings to 165 × 66, overriding the
        ' width of 250 set just before.
        Assert.Equal(New Drawing.Size(165, 66), vorschau)
        Assert.Equal(165, Global.Starter.My.MySettings.Default.ButBreite)
        Assert.Equal(66, Global.Starter.My.MySettings.Default.ButHoehe)
    End Sub

    <Fact>
    Public Sub Anderer_Datenbankpfad_ist_in_der_Testversion_nicht_zugelassen()
        Start()
        Einstellungen(Sub(e) Klicke(e, e.But_PfadDatenbank))
        Assert.Contains(Meldungen, Function(m) m.Contains("Diese Aktion ist in Testanwendungen nicht zugelassen."))
        ' The check passes when starter.ini is missing or holds no DBPfad.
        Assert.False(File.Exists(Path.Combine(Ordner, "starter.ini")) AndAlso Ini().Contains("DBPfad"))
    End Sub

    <Fact>
    Public Sub Lokaler_Standardpfad_fragt_schreibt_starter_ini_und_startet_neu()
        Dim anderswo = Path.Combine(Ordner, "anderswo")
        Directory.CreateDirectory(anderswo)
        ' starter.ini points DBPfad at another folder; the start is expected to create starter.mdb
        ' there.
        File.WriteAllText(Path.Combine(Ordner, "starter.ini"), "[Pfade]" & vbCrLf & "DBPfad=" & anderswo & vbCrLf)
        Start()
        Assert.True(File.Exists(Path.Combine(anderswo, "starter.mdb")))
        ' Das Programm endet; neu gestartet wird beim Shutdown von My.Application, den nur Starter.exe auslöst
        ' (geprüft im Test der Wiederherstellung).
        Einstellungen(Sub(e) Klicke(e, e.but_PfadLoeschen), "Yes")
        ' "Yes" confirms the question, and Warte polls until the main window has been disposed.
        Warte(Function() Haupt.IsDisposed)
        ' DBPfad is expected to point back at the test folder.
        Assert.Contains("DBPfad=" & Ordner, Ini().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.Contains(Meldungen, Function(m) m.Contains("Lokalen Standard-Datenbankpfad setzen?"))
        Assert.Contains(Meldungen, Function(m) m.Contains("Das Programm wird jetzt neu gestartet."))
        Assert.True(Haupt.IsDisposed)
    End Sub

    <Fact>
    Public Sub Datenbankverzeichnis_geht_an_den_Explorer()
        Dim protokoll = Path.Combine(Ordner, "explorer.txt")
        ' The test expects the folder handed to the explorer to be written to the file named by
        ' EXPLORER_PROTOKOLL; the variable is cleared afterwards so later tests do not write to
        ' it.
        Environment.SetEnvironmentVariable("EXPLORER_PROTOKOLL", protokoll)
        Start()
        Einstellungen(Sub(e) Klicke(e, e.but_DB_Verzeichnis))
        Warte(Function() File.Exists(protokoll))
        Environment.SetEnvironmentVariable("EXPLORER_PROTOKOLL", Nothing)
        Assert.Equal(Ordner, File.ReadAllText(protokoll).Trim())
    End Sub
End Class
