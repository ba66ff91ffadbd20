' Der Schutz. Gesperrte Kategorien, Register und Links bleiben verborgen, bis Form_PWG das Kennwort aus Daten Zeile 4 annimmt.
Public Class SchutzTests
    Implements IDisposable
    Private ReadOnly Ordner As String = NeueUmgebung()
    Private Haupt As Form_Main
    Private Offen As Guid

    ''' <summary>Startet und legt an: Kategorie "Offen" mit Register "Frei" (Links "frei" und gesperrt "geheim") und gesperrtem Register "Privat", dazu die gesperrte Kategorie "Gesperrt".</summary>
    Private Sub StarteMitGesperrtem()
        Antworte(New Action(Of Form)(Sub(f) CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()))
        Haupt = Starte()
        Dim k As New cBaum With {.Bezeichnung = "Offen", .lfdNr = 1}
        k.DatenSpeichernInDB(eAenderArt.Neu)
        Offen = k.ID
        Call New cBaum With {.Bezeichnung = "Gesperrt", .lfdNr = 2, .gesperrt = True}.DatenSpeichernInDB(eAenderArt.Neu)
        Dim r As New cRegister With {.idBaum = Offen, .Bezeichnung = "Frei", .lfdNr = 1}
        r.DatenSpeichernInDB(eAenderArt.Neu)
        Call New cRegister With {.idBaum = Offen, .Bezeichnung = "Privat", .lfdNr = 2, .gesperrt = True}.DatenSpeichernInDB(eAenderArt.Neu)
        Call New cLinks With {.idRegister = r.ID, .Text = "frei", .UrlPfad = "http://frei.example", .lfdNr = 1}.DatenSpeichernInDB(eAenderArt.Neu)
        Call New cLinks With {.idRegister = r.ID, .Text = "geheim", .UrlPfad = "http://geheim.example", .lfdNr = 2, .gesperrt = True}.DatenSpeichernInDB(eAenderArt.Neu)
        Haupt.TreeView_Einlesen(Offen, Guid.Empty)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Haupt IsNot Nothing Then Beende(Haupt)
    End Sub

    ''' <summary>Was das Hauptfenster zeigt: Kategorien | Register | Links des ersten Registers.</summary>
    Private Function Sichtbar() As String
        Dim k = String.Join(",", Haupt.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Dim r = String.Join(",", Haupt.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text.Replace("    (gesperrt)", "")))
        Dim l = String.Join(",", Haupt.TabControl1.TabPages(0).Controls(0).Controls.Cast(Of Control).Select(Function(b) b.Text))
        Return k & "|" & r & "|" & l
    End Function

    ''' <summary>Beantwortet Form_PWG: Kennwort (beim Ändern auch die zwei neuen) eintragen, OK; bleibt der Dialog offen, merkt es die geleerten Felder und bricht ab.</summary>
    Private Shared Function Kennwort(pw As String, Optional abgewiesen As List(Of String) = Nothing, Optional neu1 As String = "", Optional neu2 As String = "") As Action(Of Form)
        Return Sub(f)
                   Dim p = CType(f, Form_PWG)
                   p.txt_PW0.Text = pw : p.txt_PW1.Text = neu1 : p.txt_PW2.Text = neu2
                   p.but_OK.PerformClick()
                   If p.Visible Then
                       If abgewiesen IsNot Nothing Then abgewiesen.Add(p.txt_PW0.Text & ":" & p.txt_PW1.Text & ":" & p.txt_PW2.Text)
                       p.but_Abbrechen.PerformClick()
                   End If
               End Sub
    End Function

    ''' <summary>Einstellungen über den Knopf des Hauptfensters, dort "Passwort ändern" (später geklickt, in der Schleife der Einstellungen, damit der Timer Form_PWG bedient), dann "Schließen".
    ''' Form_PWG wird nach dem Tick bedient, so beantwortet der Timer auch ihre Rückfrage (mit rueckfrage); gibt den Dialog.</summary>
    Private Function PasswortAendern(alt As String, neu1 As String, neu2 As String, Optional abgewiesen As List(Of String) = Nothing, Optional rueckfrage As String = Nothing) As Form
        Dim dialog As Form = Nothing
        Antworte(New Action(Of Form)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                                 CType(f, Form_Einstellungen).but_Passwort.PerformClick()
                                                                                 CType(f, Form_Einstellungen).but_schliessen.PerformClick()
                                                                             End Sub))),
                 New Action(Of Form)(Sub(f)
                                         dialog = f
                                         f.BeginInvoke(New MethodInvoker(Sub() Kennwort(alt, abgewiesen, neu1, neu2)(f)))
                                     End Sub))
        If rueckfrage IsNot Nothing Then Antworte(rueckfrage)
        Haupt.TSBut_Einstellungen.PerformClick()
        Return dialog
    End Function

    ''' <summary>Die Taste F5 im Steuerelement, wie sie von der Tastatur kommt: WM_KEYDOWN in die Nachrichtenschleife (Monos XplatUI; ohne Fenstermanager wird unter Xvfb kein Fenster aktiv, SendKeys erreicht keins).</summary>
    Private Shared Sub DrueckeF5(c As Control)
        Dim wf = GetType(Form).Assembly
        Dim wmKeyDown = [Enum].ToObject(wf.GetType("System.Windows.Forms.Msg"), &H100)
        wf.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing,
            {GetType(IntPtr), wmKeyDown.GetType(), GetType(IntPtr), GetType(IntPtr)}, Nothing).Invoke(Nothing, {c.Handle, wmKeyDown, New IntPtr(Keys.F5), IntPtr.Zero})
    End Sub

    <Fact>
    Public Sub Schloss_und_F5_zeigen_Gesperrtes_erst_nach_dem_Kennwort()
        StarteMitGesperrtem()
        Assert.Equal("Offen|Frei|frei", Sichtbar())

        PasswortAendern("", "Sesam", "Sesam")

        Antworte(Kennwort("sesam"))
        Haupt.TSB_Schloss.PerformClick()
        Assert.False(M_Prog.Schutz)
        Assert.Equal("Offen,Gesperrt|Frei,Privat|frei,geheim", Sichtbar())

        Haupt.TSB_Schloss.PerformClick()
        Assert.True(M_Prog.Schutz)
        Assert.Equal("Offen|Frei|frei", Sichtbar())

        Antworte(Kennwort("Sesam"))
        Haupt.TreeView1.Focus()
        DrueckeF5(Haupt.TreeView1)
        Warte(Function() Not M_Prog.Schutz)
        Assert.False(M_Prog.Schutz)
        Assert.Equal("Offen,Gesperrt|Frei,Privat|frei,geheim", Sichtbar())
    End Sub

    <Fact>
    Public Sub Falsches_Kennwort_laesst_den_Schutz_an()
        StarteMitGesperrtem()
        Dim abgewiesen As New List(Of String)
        Antworte(Kennwort("falsch", abgewiesen))
        Haupt.TSB_Schloss.PerformClick()
        Assert.Equal({"::"}, abgewiesen)
        Assert.True(M_Prog.Schutz)
        Assert.Equal("Offen|Frei|frei", Sichtbar())
    End Sub

    <Fact>
    Public Sub Passwort_aendern_prueft_das_alte_und_die_Wiederholung()
        StarteMitGesperrtem()
        Dim abgewiesen As New List(Of String)
        PasswortAendern("", "eins", "eins")
        ' der nächste Zugriff, der die Verbindung selbst öffnet (wie der Kategorie-Dialog)
        Call New cBaum With {.Bezeichnung = "danach", .lfdNr = 3}.DatenSpeichernInDB(eAenderArt.Neu)
        PasswortAendern("falsch", "zwei", "zwei", abgewiesen)
        PasswortAendern("eins", "zwei", "drei", abgewiesen)
        ' kein neues: die Rückfrage "löschen?" mit Nein beantwortet lässt das alte. Der Dialog wird danach freigegeben:
        ' sonst wirft Monos Finalizer der Rückfrage, die er besaß, beim Beenden (GDI+ InvalidParameter).
        Dim dialog = PasswortAendern("eins", "", "", abgewiesen, "No")
        ' falsches altes Kennwort: Feld geleert; zwei verschiedene neue: beide geleert; Rückfrage mit Nein: Dialog bleibt offen
        Assert.Equal({":zwei:zwei", "eins::", "eins::"}, abgewiesen)
        Assert.Equal({"Passwort ändern: Es wurde kein Passwort erfasst." & vbCrLf & vbCrLf & "Soll es gelöscht werden?"}, Meldungen)
        Assert.True(dialog.IsDisposed)

        Antworte(Kennwort("zwei"))
        Haupt.TSB_Schloss.PerformClick()
        Assert.True(M_Prog.Schutz)
        Antworte(Kennwort("eins"))
        Haupt.TSB_Schloss.PerformClick()
        Assert.False(M_Prog.Schutz)
    End Sub
End Class
