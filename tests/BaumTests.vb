' Kategorien, Register und Links anlegen, ändern, löschen und verschieben, über die
' Knöpfe und Kontextmenüs des Hauptfensters und die echten Dialoge; dazu laufende Nummern und Schutz.
Public Class BaumTests
    ''' <summary>
    ''' xUnit creates a new instance of the class for each Fact, so this initializer runs once per
    ''' test and each test gets its own folder from NeueUmgebung.
    ''' </summary>
    Private ReadOnly Ordner As String = NeueUmgebung()

    <Fact>
    Public Sub Kategorien_anlegen_aendern_loeschen_verschieben()
        Dim h = Hauptfenster()
        ' A new top-level category is checked twice: it takes sequence number 0, and unlike the
        ' subcategory below, it creates no register, so the Register table stays empty.
        Antworte(Kategorie("A"))
        h.TSB_NeuBaumEintrag.PerformClick()
        Dim a = Zeile("Baum", "A")
        Assert.Equal(0, CInt(a("lon_lfdNr")))
        Assert.Equal(0, CInt(Wert("SELECT COUNT(*) FROM Register")))

        ' A subcategory made from A's context menu gets A's ID as its parent, and a register with
        ' its name is created and tied to its Baum ID.
        Rechtsklick(h, "A") : Antworte(Kategorie("A1"))
        h.TSMI_Neu_untergeordnet.PerformClick()
        Assert.Equal(a("ID"), Zeile("Baum", "A1")("ID__Parent"))
        Assert.Equal(Zeile("Baum", "A1")("ID"), Zeile("Register", "A1")("id__idBaum"))

        ' "Same level" relative to A1 makes a sibling under A. As A's second child, it gets
        ' sequence number 1, and the tree lists it after A1.
        Rechtsklick(h, "A1") : Antworte(Kategorie("A2"))
        h.TSMI_Neu_gleicheEbene.PerformClick()
        Assert.Equal(a("ID"), Zeile("Baum", "A2")("ID__Parent"))
        Assert.Equal(1, CInt(Zeile("Baum", "A2")("lon_lfdNr")))
        Assert.Equal({"A1", "A2"}, Knoten(h, "A").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' alle auf- und zuklappen, Baum aus- und einblenden
        h.TSB_Collapse.PerformClick()
        Assert.False(Knoten(h, "A").IsExpanded)
        h.TSB_expand.PerformClick()
        Assert.True(Knoten(h, "A").IsExpanded)
        ' The visibility button toggles Panel1Collapsed on each click, so two clicks restore the
        ' panel.
        h.TSB_BaumSichtbar.PerformClick()
        Assert.True(h.SplitContainer1.Panel1Collapsed)
        h.TSB_BaumSichtbar.PerformClick()
        Assert.False(h.SplitContainer1.Panel1Collapsed)

        ' verschieben: A2 nach oben tauscht die laufenden Nummern mit A1, nach unten zurück
        Rechtsklick(h, "A2") : h.NachObenVerschiebenToolStripMenuItem.PerformClick()
        ' Worked case: before the move A1 has 0 and A2 has 1, afterwards A2 has 0 and A1 has 1.
        ' Moving back down is checked only by the tree order.
        Assert.Equal({"A2", "A1"}, Knoten(h, "A").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal(0, CInt(Zeile("Baum", "A2")("lon_lfdNr")))
        Assert.Equal(1, CInt(Zeile("Baum", "A1")("lon_lfdNr")))
        Rechtsklick(h, "A2") : h.NachUntenVerschiebenToolStripMenuItem.PerformClick()
        Assert.Equal({"A1", "A2"}, Knoten(h, "A").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' ändern: Name, übergeordneter Eintrag (leer = oberste Ebene) und gesperrt
        Rechtsklick(h, "A2") : Antworte(Kategorie("B", Guid.Empty, True))
        ' Guid.Empty in the parent combo means top level, so A2 is renamed B, moved out from under
        ' A and locked in one dialog.
        h.TSMI_Aendern.PerformClick()
        Dim b = Zeile("Baum", "B")
        ' Top level is stored as Guid.Empty, not as DBNull, and the move keeps the old sequence
        ' number 1 rather than renumbering B among the roots.
        Assert.Equal(Guid.Empty, b("ID__Parent"))
        Assert.True(CBool(b("jn__gesperrt")))
        Assert.Equal(1, CInt(b("lon_lfdNr")))
        ' Locked categories are drawn dark red, even while protection is off.
        Assert.Equal(Drawing.Color.DarkRed, Knoten(h, "B").ForeColor)

        ' löschen: verweigert, solange Links oder Unterkategorien da sind
        NeuerLink(Zeile("Register", "A1")("ID"), "L1")
        NeuerLink(NeuesRegister(a("ID"), "R"), "L2")
        ' No answer is queued here: both refusals only add to Meldungen. A1 is refused for links,
        ' and A for links plus its child A1.
        For Each k In {"A1", "A"}
            Rechtsklick(h, k) : h.TSMI_Loeschen.PerformClick()
        Next
        ' With all links gone, A is refused only for its subcategory, which gives the third
        ' message. The three rows A, A1 and B all remain.
        db_ExecuteNonQuery("DELETE FROM Links", M_Prog.oDB.Conn)
        Rechtsklick(h, "A") : h.TSMI_Loeschen.PerformClick()
        Assert.Equal({"Löschen nicht möglich: Eintrag darf nicht gelöscht werden, da dem Eintrag noch Links zugeordnet sind." & vbCrLf & vbCrLf & "Dialog wird beendet.",
                      "Löschen nicht möglich: Eintrag darf nicht gelöscht werden, da dem Eintrag noch Links zugeordnet sind und Einträge untergeordnet sind." & vbCrLf & vbCrLf & "Dialog wird beendet.",
                      "Löschen nicht möglich: Eintrag darf nicht gelöscht werden, da dem Eintrag noch Einträge untergeordnet sind." & vbCrLf & vbCrLf & "Dialog wird beendet."}, Meldungen)
        Assert.Equal(3, CInt(Wert("SELECT COUNT(*) FROM Baum")))

        ' löschen erlaubt, wenn leer: das Register der Kategorie geht mit
        Rechtsklick(h, "A1") : Antworte(New Action(Of Form)(Sub(f) CType(f, Form_Kategorie).but_OK.PerformClick()))
        ' Deleting an empty category opens Form_Kategorie, and its OK confirms the deletion. The
        ' category's register is removed with the tree row and node.
        h.TSMI_Loeschen.PerformClick()
        Assert.Null(Zeile("Baum", "A1"))
        Assert.Null(Zeile("Register", "A1"))
        Assert.Null(Knoten(h, "A1"))

        Beende(h)
    End Sub

    <Fact>
    Public Sub Register_anlegen_aendern_loeschen_verschieben()
        Dim h = Hauptfenster()
        ' Without a selected category, a new register is refused, and the message caption is
        ' empty, which is why the text starts with ": ".
        h.TS_NeuRegister.PerformClick()
        Assert.Equal({": Bitte zuerst eine Kategorie markieren"}, Meldungen)

        Antworte(Kategorie("K"))
        h.TSB_NeuBaumEintrag.PerformClick()
        Dim k = Zeile("Baum", "K")("ID")
        ' löschen ohne Register: nichts geschieht
        h.RegisterLöschenToolStripMenuItem.PerformClick()
        ' Still only the earlier message, so deleting when the category has no register shows
        ' nothing at all.
        Assert.Single(Meldungen)
        Antworte(Register("R1"))
        h.TS_NeuRegister.PerformClick()
        Antworte(Register("R2"))
        h.TS_NeuRegister.PerformClick()
        ' Registers are numbered in creation order from 0, and the tab of the newest register
        ' becomes the selected one.
        Assert.Equal(0, CInt(Zeile("Register", "R1")("lon_lfdNr")))
        Assert.Equal(1, CInt(Zeile("Register", "R2")("lon_lfdNr")))
        Assert.Equal(k, Zeile("Register", "R2")("id__idBaum"))
        Assert.Equal({"R1", "R2"}, Reiter(h))
        Assert.Equal("R2", h.TabControl1.SelectedTab.Text)

        ' ändern (Name und gesperrt); "Löschen" mit Nein beantwortet lässt OK nur ändern. Der Dialog wird danach freigegeben:
        ' sonst wirft Monos Finalizer der Rückfrage, die er besaß, beim Beenden (GDI+ InvalidParameter).
        Dim dialog As Form = Nothing
        ' The answer is deferred with BeginInvoke so it runs inside the dialog's own message loop.
        ' It keeps the form for the disposal check, answers the delete question with No and then
        ' saves R3 as locked.
        Antworte(New Action(Of Form)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                                 dialog = f : Antworte("No")
                                                                                 CType(f, Form_Register).but_loeschen.PerformClick()
                                                                                 Register("R3", True)(f)
                                                                             End Sub))))
        h.RegisterUmbenennenToolStripMenuItem.PerformClick()
        Assert.True(dialog.IsDisposed)
        Assert.True(CBool(Zeile("Register", "R3")("jn__gesperrt")))
        ' A locked register's tab shows its name followed by four spaces and "(gesperrt)", even
        ' with protection off.
        Assert.Equal({"R1", "R3    (gesperrt)"}, Reiter(h))

        ' nach vorn tauscht die laufenden Nummern, nach hinten zurück
        h.RegisterNachVornToolStripMenuItem.PerformClick()
        Assert.Equal({"R3    (gesperrt)", "R1"}, Reiter(h))
        Assert.Equal(0, CInt(Zeile("Register", "R3")("lon_lfdNr")))
        Assert.Equal(1, CInt(Zeile("Register", "R1")("lon_lfdNr")))
        h.RegisterNachHintenToolStripMenuItem.PerformClick()
        Assert.Equal({"R1", "R3    (gesperrt)"}, Reiter(h))

        ' löschen: verweigert, solange Links darin sind; leer nach Rückfrage gelöscht
        NeuerLink(Zeile("Register", "R1")("ID"), "L")
        ' Tab 0 is R1, which now holds the link, so deletion is refused. Tab 1 is the empty R3,
        ' which is deleted after the Yes.
        h.TabControl1.SelectedIndex = 0
        Meldungen.Clear()
        h.RegisterLöschenToolStripMenuItem.PerformClick()
        Assert.Equal({": Es gibt noch Links in dem Register. Bitte löschen Sie zuerst alle Links/Buttons"}, Meldungen)
        h.TabControl1.SelectedIndex = 1
        Antworte("Yes")
        h.RegisterLöschenToolStripMenuItem.PerformClick()
        Assert.Null(Zeile("Register", "R3"))
        Assert.Equal({"R1"}, Reiter(h))
        Beende(h)
    End Sub

    <Fact>
    Public Sub Links_anlegen_aendern_loeschen_ansehen_verschieben()
        Dim h = Hauptfenster()
        Dim k As New cBaum With {.Bezeichnung = "K", .lfdNr = 0}
        k.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim r1 = NeuesRegister(k.ID, "R1"), r2 = NeuesRegister(k.ID, "R2")
        ' The data is written straight to the database, so the tree and tabs are loaded by hand,
        ' showing K with R1 selected.
        h.TreeView_Einlesen(k.ID, r1)
        Dim datei = Path.Combine(Ordner, "auf.sh"), prog = Path.Combine(Ordner, "prog.exe"), ordner1 = Path.Combine(Ordner, "Projekte")
        ' The script creates a marker file when it runs, so the later Warte can prove that the
        ' dialog's "Aufrufen" really started it. chmod is needed for it to be executable.
        File.WriteAllText(datei, "#!/bin/sh" & vbLf & "touch """ & datei & ".lief""" & vbLf) : Shell("chmod +x """ & datei & """", AppWinStyle.Hide, True)
        ' An empty prog.exe and the Projekte folder only need to exist for the file chooser and
        ' the folder dialog to accept them.
        File.WriteAllText(prog, "") : Directory.CreateDirectory(ordner1)

        ' Web- und Mailadresse über ihre Knöpfe, Datei (im Dialog aufgerufen), Ordner und Programm mit Argumenten über die Auswahl
        Antworte(Link(Sub(l)
                          l.txt_Link.Text = "example.org"
                          l.but_URL.PerformClick()
                      End Sub))
        h.TSBut_NeuLink.PerformClick()
        Antworte(Link(Sub(l)
                          l.txt_Link.Text = "info@example.org"
                          l.but_mailto.PerformClick()
                      End Sub))
        h.TSBut_NeuLink.PerformClick()
        Antworte(Link(Sub(l)
                          Antworte(DateiWaehlen(datei)) : l.but_DateiWaehlen.PerformClick()
                          l.but_Aufrufen.PerformClick()
                      End Sub))
        h.TSBut_NeuLink.PerformClick()
        Antworte(Link(Sub(l)
                          ' The folder dialog is simply confirmed with OK. The stored link is the
                          ' Projekte folder itself, with its name as the button text, not the
                          ' typed path ending in x.
                          l.txt_Link.Text = Path.Combine(ordner1, "x")
                          Antworte(New Action(Of Form)(Sub(f) Alle(f).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()))
                          l.but_PfadWaehlen.PerformClick()
                      End Sub))
        h.TSBut_NeuLink.PerformClick()
        Antworte(Link(Sub(l)
                          l.txt_Link.Text = prog
                          ' The program chooser fills the link, and the arguments are appended
                          ' afterwards. The stored text is the file name without extension
                          ' ("prog"), while the link keeps " -a b".
                          Antworte(DateiWaehlen(prog)) : l.but_ProgrammWaehlen.PerformClick()
                          l.txt_Link.Text &= " -a b"
                      End Sub))
        h.TSBut_NeuLink.PerformClick()
        ' Each new link takes the next sequence number in R1, giving 0 to 4 in creation order.
        Assert.Equal({"www.example.org|http://www.example.org|0", "info@example.org|mailto:info@example.org|1", "auf.sh|" & datei & "|2",
                      "Projekte|" & ordner1 & "|3", "prog|" & prog & " -a b|4"}, Links(r1))
        ' The script is started without waiting, so the test polls for the marker before
        ' asserting.
        Warte(Function() File.Exists(datei & ".lief"))
        Assert.True(File.Exists(datei & ".lief"))
        Assert.Equal({"www.example.org", "info@example.org", "auf.sh", "Projekte", "prog"}, Knoepfe(h).Select(Function(b) b.Text))

        ' leere Beschriftung, leerer Link und fehlende Datei
        Meldungen.Clear()
        Dim dialog As Form = Nothing
        ' First OK with both fields empty fails on sText, then on Link. The missing file's
        ' question is answered No, which keeps the dialog open. The helper's final OK asks again
        ' and gets the queued Yes, saving F as the sixth link.
        Antworte(Link(Sub(l)
                          dialog = l
                          l.but_OK.PerformClick()
                          l.txt_sText.Text = "F" : l.but_OK.PerformClick()
                          l.txt_Link.Text = Path.Combine(Ordner, "fehlt.txt") : Antworte("No") : l.but_OK.PerformClick()
                          Antworte("Yes")
                      End Sub))
        h.TSBut_NeuLink.PerformClick()
        Assert.Equal({"Eingabefehler (1): Feld: sText" & vbCrLf & vbCrLf & "Eingabe erforderlich", "Eingabefehler (1): Feld: Link" & vbCrLf & vbCrLf & "Eingabe erforderlich",
                      ": Fehlerhafte Datei-/Verzeichnis-Adresse. " & vbCrLf & vbCrLf & "Möchten Sie diese dennoch speichern?",
                      ": Fehlerhafte Datei-/Verzeichnis-Adresse. " & vbCrLf & vbCrLf & "Möchten Sie diese dennoch speichern?"}, Meldungen)
        Assert.Equal(6, Links(r1).Count)
        Assert.True(dialog.IsDisposed)                  ' wie beim Register: sonst wirft der Finalizer der Meldungen beim Beenden

        ' ändern über das Kontextmenü des Knopfes: die Aufrufe bleiben bei gleichem Ziel und gehen bei neuem auf 0
        db_ExecuteNonQuery("UPDATE Links SET lon_Aufrufe=5", M_Prog.oDB.Conn)
        ' A right-button MouseDown on a link button opens the context menu with the link items
        ' available and the register item hidden.
        Maus(Knoepfe(h)(0), MouseButtons.Right, 1, 1)
        Assert.True(h.LinkAendernTSMI.Available)
        Assert.False(h.RegisterUmbenennenToolStripMenuItem.Available)
        ' Changing only the caption keeps the call count of 5, while a new target resets it to 0.
        Antworte(Link(Sub(l) l.txt_sText.Text = "Web"))
        h.LinkAendernTSMI.PerformClick()
        Assert.Equal(5, CInt(Zeile("Links", "Web")("lon_Aufrufe")))
        Maus(Knoepfe(h)(0), MouseButtons.Right, 1, 1) : Antworte(Link(Sub(l) l.txt_Link.Text = "http://example.com"))
        h.LinkAendernTSMI.PerformClick()
        Assert.Equal(0, CInt(Zeile("Links", "Web")("lon_Aufrufe")))
        Assert.Equal("http://example.com", Zeile("Links", "Web")("txt_UrlPfad"))

        ' in ein anderes Register verschoben kommt der Link dort ans Ende (MAX+1)
        NeuerLink(r2, "L2", lfdNr:=3)
        Maus(Knoepfe(h)(1), MouseButtons.Right, 1, 1) : Antworte(Link(Sub(l) l.comGRegister.SelectedValue = r2))
        h.LinkAendernTSMI.PerformClick()
        Assert.Equal({"L2|http://L2|3", "info@example.org|mailto:info@example.org|4"}, Links(r2))

        ' löschen
        Maus(Knoepfe(h)(1), MouseButtons.Right, 1, 1) : Antworte(Link(Sub(l) Return))
        h.LinkLoeschenTSMI.PerformClick()
        Assert.Null(Zeile("Links", "auf.sh"))
        Assert.Equal({"Web", "Projekte", "prog", "F"}, Knoepfe(h).Select(Function(b) b.Text))

        ' Listenansicht: nach oben/unten tauscht die laufenden Nummern; zurück zur Knopfansicht
        h.TSBut_Liste1.PerformClick()
        Dim lv = CType(h.TabControl1.SelectedTab.Controls(0), ListView)
        Assert.Equal({"Web", "Projekte", "prog", "F"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        lv.Items(1).Selected = True
        h.LiNachOben_TSMI.PerformClick()
        ' Worked case: after the move and the deletion, R1 holds Web 0, Projekte 3, prog 4 and F
        ' 5. Moving Projekte up swaps the numbers to 0 and 3 and keeps the gaps.
        Assert.Equal({"Projekte|" & ordner1 & "|0", "Web|http://example.com|3", "prog|" & prog & " -a b|4", "F|" & Path.Combine(Ordner, "fehlt.txt") & "|5"}, Links(r1))
        h.LiNachUnten_TSMI.PerformClick()
        Assert.Equal({"Web", "Projekte", "prog", "F"}, CType(h.TabControl1.SelectedTab.Controls(0), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        h.TSBut_Buttons.PerformClick()
        Assert.Equal(4, Knoepfe(h).Count)
        Beende(h)
    End Sub

    <Fact>
    Public Sub Schutz_verbirgt_gesperrte_Eintraege_in_Baum_Registern_Knoepfen_und_Auswahllisten()
        Dim h = Hauptfenster()
        ' KG is locked at sequence 1, and KU is an unlocked child of the locked KG. This lets the
        ' test show that hiding a locked category also hides what lies below it.
        Dim k As New cBaum With {.Bezeichnung = "K", .lfdNr = 0}, kg As New cBaum With {.Bezeichnung = "KG", .lfdNr = 1, .gesperrt = True}
        k.DatenSpeichernInDB(M_Prog.eAenderArt.Neu) : kg.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim ku As New cBaum With {.Bezeichnung = "KU", .Parent = kg.ID, .lfdNr = 0}
        ku.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Dim r = NeuesRegister(k.ID, "R")
        NeuesRegister(k.ID, "RG", True)
        ' LG is locked and gets sequence number 1 so that it follows L.
        NeuerLink(r, "L") : NeuerLink(r, "LG", True, 1)
        h.TreeView_Einlesen(k.ID, r)
        Assert.Equal({"K", "KG"}, h.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.NotNull(Knoten(h, "KU"))
        Assert.Equal(Drawing.Color.DarkRed, Knoten(h, "KG").ForeColor)
        Assert.Equal({"R", "RG    (gesperrt)"}, Reiter(h))
        Assert.Equal({"L", "LG"}, Knoepfe(h).Select(Function(b) b.Text))

        ' Schloss: Schutz ein (ohne Kennwort), gesperrte Kategorie samt Unterkategorie, Register und Link verschwinden
        h.TSB_Schloss.PerformClick()
        Assert.True(M_Prog.Schutz)
        Assert.Equal({"K"}, h.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Empty(h.TreeView1.Nodes(0).Nodes)
        ' Selecting K reloads its registers and buttons under protection, so only the unlocked R
        ' and L remain.
        h.TreeView1.SelectedNode = h.TreeView1.Nodes(0)
        Assert.Equal({"R"}, Reiter(h))
        Assert.Equal({"L"}, Knoepfe(h).Select(Function(b) b.Text))

        ' die Auswahllisten der Dialoge bieten nur Ungesperrtes an, das Häkchen "gesperrt" ist aus
        Dim listen As New List(Of String)
        Dim lesen = New Action(Of Form)(Sub(f)
                                            Dim c = Alle(f)
                                            ' For each dialog, the test records the Text1 of every
                                            ' combo item and whether the "gesperrt" box is
                                            ' enabled, then cancels so nothing is saved.
                                            listen.Add(String.Join(",", c.OfType(Of ComboBox).Single().Items.Cast(Of cSG).Select(Function(x) x.Text1)) & "|" & c.OfType(Of CheckBox).Single().Enabled)
                                            c.OfType(Of Button).Single(Function(b) b.Name = "but_Abbrechen").PerformClick()
                                        End Sub)
        Antworte(lesen) : h.TSB_NeuBaumEintrag.PerformClick()
        Antworte(lesen) : h.TS_NeuRegister.PerformClick()
        Antworte(lesen) : h.TSBut_NeuLink.PerformClick()
        ' The category list starts with an empty entry for top level. KU is still offered even
        ' though its parent KG is locked: only the locked entries themselves are left out.
        Assert.Equal({",K,KU|False", "K,KU|False", "R|False"}, listen)
        Beende(h)
    End Sub

    ' --- Hilfen ---

    ''' <summary>Füllt Form_Link und klickt OK (im Löschdialog: OK bestätigt); erst nach dem Timer-Tick, damit
    ''' der Timer die Dialoge, die dabei aufgehen, wieder beantworten kann.</summary>
    Private Shared Function Link(fuellen As Action(Of Form_Link)) As Action(Of Form)
        Return Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                          fuellen(CType(f, Form_Link))
                                                          CType(f, Form_Link).but_OK.PerformClick()
                                                      End Sub))
    End Function

    ''' <summary>Beantwortet Monos Dateiauswahl: Dateiname eintragen, "Open" klicken.</summary>
    Private Shared Function DateiWaehlen(pfad As String) As Action(Of Form)
        Return Sub(f)
                   Dim alle1 = Alle(f)
                   ' Only a plain ComboBox in drop-down style is taken, because the type check
                   ' excludes derived combo classes in the dialog.
                   alle1.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = pfad
                   ' Mnemonic ampersands are stripped before comparing the button text.
                   alle1.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
               End Sub
    End Function

    Private Shared Function Alle(c As Control) As IEnumerable(Of Control)
        ' The result is a depth-first flattening, with each control followed by its descendants.
        ' It is materialised so that callers can enumerate it several times.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Alle(x))).ToList()
    End Function

    ''' <summary>Die Links eines Registers nach laufender Nummer als "Text|Link|Nr".</summary>
    Private Shared Function Links(idRegister As Guid) As List(Of String)
        Dim t As New Class_DBTabelle("Links", M_Prog.oDB.Conn)
        ' The register ID goes in as a Jet GUID literal. Ordering by lon_lfdNr makes the list show
        ' sequence order, not insertion order.
        t.DT_aus_DB_fuellen("SELECT * FROM Links WHERE id__idRegister={Guid {" & idRegister.ToString & "}} ORDER BY lon_lfdNr", False)
        Return t.Get_DT.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("txt_Text") & "|" & r("txt_UrlPfad") & "|" & r("lon_lfdNr"))).ToList()
    End Function

    Private Shared Function Knoepfe(h As Form_Main) As List(Of Button)
        ' Buttons are direct children of the first control on the selected tab; nested controls
        ' are not searched.
        Return h.TabControl1.SelectedTab.Controls(0).Controls.OfType(Of Button).ToList()
    End Function

    Private Shared Function Register(name As String, Optional gesperrt As Boolean = False) As Action(Of Form)
        ' The action can be queued as a dialog answer or, as in the register test, called directly
        ' on a dialog that is already open.
        Return Sub(f)
                   Dim r = CType(f, Form_Register)
                   r.txt_Bezeichnung.Text = name
                   r.chk_gesperrt.Checked = gesperrt
                   r.but_OK.PerformClick()
               End Sub
    End Function

    Private Shared Function Reiter(h As Form_Main) As IEnumerable(Of String)
        Return h.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToList()
    End Function

    ''' <summary>Startet das Programm mit beantwortetem Testhinweis; Schutz aus, wie nach Eingabe des Kennworts.</summary>
    Private Function Hauptfenster() As Form_Main
        Antworte(New Action(Of Form)(Sub(f) CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()))
        Dim h = Starte()
        ' Protection is cleared only after Starte returns, so the start-up itself runs with
        ' whatever protection state the program chooses.
        M_Prog.Schutz = False
        Return h
    End Function

    Private Shared Function Kategorie(name As String, Optional parent As Object = Nothing, Optional gesperrt As Boolean = False) As Action(Of Form)
        Return Sub(f)
                   Dim k = CType(f, Form_Kategorie)
                   k.txt_Bezeichnung.Text = name
                   ' When no parent is given, the combo keeps its preselection; Guid.Empty picks
                   ' the top level.
                   If parent IsNot Nothing Then k.comGuebergOE.SelectedValue = parent
                   k.chk_gesperrt.Checked = gesperrt
                   k.but_OK.PerformClick()
               End Sub
    End Function

    Private Shared Function NeuesRegister(idBaum As Guid, text As String, Optional gesperrt As Boolean = False) As Guid
        ' The register is written directly with sequence number 0, bypassing the dialog and its
        ' numbering.
        Dim r As New cRegister With {.idBaum = idBaum, .Bezeichnung = text, .lfdNr = 0, .gesperrt = gesperrt}
        r.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Return r.ID
    End Function

    ''' <summary>Die Zeile der Tabelle mit dieser Bezeichnung (Links: txt_Text).</summary>
    Private Shared Function Zeile(tabelle As String, text As String) As DataRow
        Dim t As New Class_DBTabelle(tabelle, M_Prog.oDB.Conn)
        t.DT_aus_DB_fuellen("", False)
        ' The whole table is loaded and filtered in memory. FirstOrDefault gives Nothing when no
        ' row matches, which the Assert.Null checks rely on.
        Return t.Get_DT.Select(If(tabelle = "Links", "txt_Text", "txt_Bezeichnung") & "='" & text & "'").FirstOrDefault()
    End Function

    Private Shared Function Knoten(h As Form_Main, text As String) As TreeNode
        ' The variable is declared before the lambda is assigned so the lambda can call itself for
        ' the child nodes. The search is depth-first and returns the first match.
        Dim alle As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
        alle = Function(nn) nn.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(alle(n.Nodes)))
        Return alle(h.TreeView1.Nodes).FirstOrDefault(Function(n) n.Text = text)
    End Function

    ''' <summary>Maustaste auf einem Steuerelement, wie Windows sie meldet (löst dessen MouseDown aus).</summary>
    Private Shared Sub Maus(c As Control, knopf As MouseButtons, x As Integer, y As Integer)
        ' The protected OnMouseDown is called by reflection with one click and no wheel delta.
        ' This fires the control's MouseDown handlers without real input.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(knopf, 1, x, y, 0)})
    End Sub

    Private Shared Sub Rechtsklick(h As Form_Main, text As String)
        Dim n = Knoten(h, text)
        ' EnsureVisible expands the node's ancestors so that its Bounds are real. The point 2
        ' pixels inside the node lets the tree's MouseDown handler find the node by position.
        n.EnsureVisible()
        Maus(h.TreeView1, MouseButtons.Right, n.Bounds.X + 2, n.Bounds.Y + 2)
    End Sub
End Class
