' Handles the main form's commands for registers (the tab pages): creating, renaming and deleting
' them, reordering them, reordering links inside a tab and tree nodes, and switching protection
' mode on and off. Every reorder works the same way. It reads the lon_lfdNr sort numbers, finds
' the nearest neighbour in the chosen direction, swaps the two numbers with two UPDATE statements,
' and then rebuilds the view through TabControlAllesEinlesen or TreeView_Einlesen. Tab pages, list
' items and tree nodes are read as carrying their record Guid in Tag. SelNode and SelTab read that
' Guid back and fall back to Guid.Empty. Each rebuild receives the current node and tab Guid, so
' the view returns to the same place.
Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region "Register"

    Private Sub RegisterUmbenennenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterUmbenennenToolStripMenuItem.Click
        Try
            Dim fR As New Form_Register
            ' The selected tab's Guid and the selected tree node tell the dialog which register to
            ' edit, and eAenderArt.Aendern selects edit mode.
            fR.Aufruf(TabControl1.SelectedTab.Tag, SelNode(), eAenderArt.Aendern)
            fR.Dispose()
            ' Any result other than eAenderArt.Abbruch rebuilds the current node's tabs, passing
            ' the same tab Guid so that tab stays the one in view.
            If fR.Result <> eAenderArt.Abbruch Then
                TabControlAllesEinlesen(SelNode, TabControl1.SelectedTab.TAG)
            End If
        Catch ex As Exception
            Fehler(ex)
        End Try
    End Sub

    Private Sub RegisterLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterLöschenToolStripMenuItem.Click
        Register_Loeschen()
    End Sub

    Private Sub TS_NeuRegister_Click(sender As Object, e As EventArgs) Handles TS_NeuRegister.Click
        Register_Neu()
    End Sub

    Private Sub Register_Neu()
        ' A register is always created under a tree node, so without a selected node there is
        ' nothing to attach it to.
        If IsNothing(TreeView1.SelectedNode) = True Then
            MessageBox.Show("Bitte zuerst eine Kategorie markieren")
            Exit Sub
        End If

        Dim F_Reg As New Form_Register
        ' Guid.Empty as the register ID together with eAenderArt.Neu has the dialog create a
        ' record instead of loading one.
        F_Reg.Aufruf(Guid.Empty, SelNode(), eAenderArt.Neu)
        ' The tabs are rebuilt only when the dialog reports Neu, and the new register's ID is
        ' passed as the tab argument, the same way other callers pass the tab they want kept.
        If F_Reg.Result = eAenderArt.Neu Then TabControlAllesEinlesen(SelNode(), F_Reg.oRG.ID)
        F_Reg.Dispose()

    End Sub

    ''' <summary>
    ''' Creates and saves a register without any dialog, using sort number 0 and not locked, then
    ''' rebuilds the tabs of ID_Baum with the new register's ID as the tab argument.
    ''' </summary>
    Private Sub Tab_anlegen_Automatisch(ByVal ID_Baum As Guid, ByVal Bezeichnung As String)
        Dim tempR As New cRegister
        tempR.idBaum = ID_Baum
        tempR.lfdNr = 0
        tempR.gesperrt = False
        tempR.Bezeichnung = Bezeichnung
        tempR.DatenSpeichernInDB(eAenderArt.Neu)
        TabControlAllesEinlesen(ID_Baum, tempR.ID)
        tempR = Nothing
    End Sub

    Private Sub TS_LoeschenRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Register_Loeschen()
    End Sub

    Private Sub Register_Loeschen()
        ' With no tab pages there is no SelectedTab whose Tag could be read.
        If TabControl1.TabPages.Count = 0 Then Exit Sub
        Dim tempTab As TabPage = TabControl1.SelectedTab
        ' Deletion is refused while any row in Links still points at this register through
        ' id__idRegister, and the tab's Tag Guid is written into the query inside the Guid brace
        ' literal.
        Dim SQlWhere As String = "Select count(*) FROM Links WHERE id__idRegister={Guid {" & tempTab.Tag.ToString & "}}"
        Dim cntlinks = DB_Scalar(SQlWhere, oDB.Conn)
        ' If the count comes back non-numeric, the method stops silently and shows no message.
        If IsNumeric(cntlinks) = False Then Exit Sub
        If CInt(cntlinks) > 0 Then
            MessageBox.Show("Es gibt noch Links in dem Register. Bitte löschen Sie zuerst alle Links/Buttons", "")
        Else
            ' Button2 (No) is the default button, so pressing Enter cancels the deletion.
            If MessageBox.Show("Das Register '" & tempTab.Text & "' wirklich löschen?", "Register löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                SQlWhere = "DELETE FROM Register WHERE ID={Guid {" & tempTab.Tag.ToString & "}}"
                ' Exactly one deleted row counts as success, and any other count is reported as a
                ' failure while the tabs stay as they are.
                If db_ExecuteNonQuery(SQlWhere, oDB.Conn) <> 1 Then
                    MessageBox.Show("Löschen fehlgeschlagen")
                    Exit Sub
                End If
                ' Guid.Empty is passed as the tab because the deleted register's tab no longer
                ' exists.
                TabControlAllesEinlesen(SelNode(), Guid.Empty)
            End If
        End If
    End Sub

#End Region

#Region "ToolStrip"

    Private Sub TSBut_Einstellungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBut_Einstellungen.Click
        Dim F_Ein As New Form_Einstellungen
        F_Ein.Aufruf()
        ' Button width and height are taken from the settings dialog's track bars after Aufruf
        ' returns and before Dispose releases the dialog.
        Me.ButBreite = F_Ein.TrackBarBreite.Value
        Me.butHoehe = F_Ein.TrackBarHoehe.Value
        F_Ein.Dispose()
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' The second column holds the link target, and Process.Start opens it with the shell's
            ' default handler for that kind of target.
            Process.Start(CType(sender, ListView).SelectedItems(0).SubItems(1).Text)
        Catch ex As Exception
            ' The target text is added to the error message so the user can see which entry could
            ' not be opened.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & CType(sender, ListView).SelectedItems(0).SubItems(1).Text, "Fehler")
        End Try

    End Sub

    Private Sub TSBut_elrador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Any exception from Process.Start is discarded, so the user sees nothing when the
            ' start fails.
            System.Diagnostics.Process.Start("http://www.hersteller.example")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "ContextMenuStripLink"

    Private Sub LinkNachOben_TSMI_Click(sender As Object, e As EventArgs) Handles LiNachOben_TSMI.Click
        ' The move is skipped when But_List is True.
        If But_List = True Then Exit Sub
        If TabControl1.TabPages.Count = 0 Then Exit Sub
        Dim ID_Tab_vorh As Guid = CType(TabControl1.SelectedTab.Tag, Guid)
        ' The tab's first control is treated as its ListView, and the selected item's Tag Guid is
        ' stored in ID_buttonCM so the same link can be reselected after the rebuild.
        If CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems.Count > 0 Then
            ID_buttonCM = CType(CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems(0).Tag, Guid)
        Else
            Dim Meldung As New ToolTip
            Meldung.ToolTipTitle = "Bitte klicken Sie auf den gewünschten Eintrag"
            Meldung.ToolTipIcon = ToolTipIcon.Info
            ' Without a selection, a tooltip appears for two seconds over the list; its title
            ' carries the message and its text is a single space.
            Meldung.Show(" ", TabControl1.SelectedTab.Controls(0), 30, 60, 2000)
            Exit Sub
        End If
        ' The third column (SubItems(2)) holds the link's sort number, and a non-numeric value
        ' stops the move.
        If Not IsNumeric(CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems(0).SubItems(2).Text) Then Exit Sub

        Dim lfdNrVorhanden As Integer = CType(CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems(0).SubItems(2).Text, Integer)
        ' -1 marks "nothing found", and the loop below keeps the largest number that is still
        ' below the current one. Example: with numbers 2, 5 and 9 and 5 selected, the loop finds
        ' 2; with 2 selected, the value stays -1 and the method exits.
        Dim lfdNrNachher As Integer = -1

        '***  Find nächste lfdnr
        For Each itm As ListViewItem In CType(TabControl1.SelectedTab.Controls(0), ListView).Items
            If Not IsNumeric(itm.SubItems(2).Text) Then Continue For
            Dim iLfdNr As Integer = CInt(itm.SubItems(2).Text)
            If iLfdNr < lfdNrVorhanden AndAlso iLfdNr > lfdNrNachher Then
                lfdNrNachher = iLfdNr
            End If
        Next

        If lfdNrNachher = -1 Then Exit Sub  'kein niedrigerer Wert vorhanden

        '*** ID für die niedrigere lfdNr ermitteln
        Dim idNachher As Guid
        ' A second pass finds the item carrying that number, and if several items share it, the
        ' first one in list order is used.
        For Each itm As ListViewItem In CType(TabControl1.SelectedTab.Controls(0), ListView).Items
            If Not IsNumeric(itm.SubItems(2).Text) Then Continue For
            If CInt(itm.SubItems(2).Text) = lfdNrNachher Then
                idNachher = CType(itm.Tag, Guid)
                Exit For
            End If
        Next


        ' Swaps the numbers: the selected link takes the neighbour's number and the neighbour
        ' takes the old one, so with 5 and 2 the selected link becomes 2 and the neighbour becomes
        ' 5.
        Dim str() As String = {"Update Links SET lon_lfdNr=", lfdNrNachher.ToString, " WHERE ID={Guid {", ID_buttonCM.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.conn)
        str = {"Update Links SET lon_lfdNr=", lfdNrVorhanden.ToString, " WHERE ID={Guid {", idNachher.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.conn)

        TabControl1.SuspendLayout()

        ' ID_Tab_vorh was read before the updates, so the rebuild keeps the same tab selected.
        TabControlAllesEinlesen(SelNode(), ID_Tab_vorh)

        ' The rebuild creates new items, so the moved link is found again by comparing each item's
        ' Tag with ID_buttonCM and is then selected and focused.
        For Each itm As ListViewItem In CType(TabControl1.SelectedTab.Controls(0), ListView).Items
            If CType(itm.Tag, Guid) = ID_buttonCM Then
                itm.Selected = True
                itm.Focused = True
            End If
        Next
        TabControl1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Mirrors LinkNachOben_TSMI_Click, but swaps with the nearest higher sort number instead of
    ''' the nearest lower one.
    ''' </summary>
    Private Sub LinkNachUnten_TSMI_Click(sender As Object, e As EventArgs) Handles LiNachUnten_TSMI.Click
        If But_List = True Then Exit Sub
        If TabControl1.TabPages.Count = 0 Then Exit Sub
        Dim ID_Tab_vorh As Guid = CType(TabControl1.SelectedTab.Tag, Guid)
        If CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems.Count > 0 Then
            ID_buttonCM = CType(CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems(0).Tag, Guid)
        Else
            Dim Meldung As New ToolTip
            Meldung.ToolTipTitle = "Bitte klicken Sie auf den gewünschten Eintrag"
            Meldung.ToolTipIcon = ToolTipIcon.Info
            Meldung.Show(" ", TabControl1.SelectedTab.Controls(0), 30, 60, 2000)
            Exit Sub
        End If
        If Not IsNumeric(CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems(0).SubItems(2).Text) Then Exit Sub

        Dim lfdNrVorhanden As Integer = CType(CType(TabControl1.SelectedTab.Controls(0), ListView).SelectedItems(0).SubItems(2).Text, Integer)
        ' 1000 marks "nothing found", and the loop keeps the smallest number above the current
        ' one, so sort numbers of 1000 or more are never chosen. Example: with 2, 5 and 9 and 5
        ' selected, the loop finds 9; with 9 selected, the value stays 1000 and the method exits.
        Dim lfdNrNachher As Integer = 1000

        '***  Find nächste lfdnr
        For Each itm As ListViewItem In CType(TabControl1.SelectedTab.Controls(0), ListView).Items
            If Not IsNumeric(itm.SubItems(2).Text) Then Continue For
            Dim iLfdNr As Integer = CInt(itm.SubItems(2).Text)
            If iLfdNr > lfdNrVorhanden AndAlso iLfdNr < lfdNrNachher Then
                lfdNrNachher = iLfdNr
            End If
        Next

        If lfdNrNachher = 1000 Then Exit Sub  'kein höherer Wert vorhanden

        '*** ID für die höhere lfdNr ermitteln
        Dim idNachher As Guid
        For Each itm As ListViewItem In CType(TabControl1.SelectedTab.Controls(0), ListView).Items
            If Not IsNumeric(itm.SubItems(2).Text) Then Continue For
            If CInt(itm.SubItems(2).Text) = lfdNrNachher Then
                idNachher = CType(itm.Tag, Guid)
                Exit For
            End If
        Next


        Dim str() As String = {"Update Links SET lon_lfdNr=", lfdNrNachher.ToString, " WHERE ID={Guid {", ID_buttonCM.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.conn)
        str = {"Update Links SET lon_lfdNr=", lfdNrVorhanden.ToString, " WHERE ID={Guid {", idNachher.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.conn)

        TabControl1.SuspendLayout()

        ' The tab's Tag is read after the updates; no statement in between changes the selected
        ' tab, so it is still the same tab.
        TabControlAllesEinlesen(SelNode(), TabControl1.SelectedTab.Tag)

        For Each itm As ListViewItem In CType(TabControl1.SelectedTab.Controls(0), ListView).Items
            If CType(itm.Tag, Guid) = ID_buttonCM Then
                itm.Selected = True
                itm.Focused = True
            End If
        Next
        TabControl1.ResumeLayout()
    End Sub

#End Region

#Region "Links/Baumnodes verschieben"

    Private Sub NachObenVerschiebenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NachObenVerschiebenToolStripMenuItem.Click
        BaumNodesVerschieben(True)
    End Sub

    Private Sub NachUntenVerschiebenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NachUntenVerschiebenToolStripMenuItem.Click
        BaumNodesVerschieben(False)
    End Sub
    ''' <summary>
    ''' Swaps the lon_lfdNr of aTN in table Baum with that of its previous or next sibling,
    ''' depending on NachOben; the neighbour comes from the tree's sibling order, not from the
    ''' stored numbers.
    ''' </summary>
    Private Sub BaumNodesVerschieben(ByVal NachOben As Boolean)
        Try
            Dim ID_Nach As Guid = Guid.Empty
            If IsNothing(aTN) Then Exit Sub
            Dim r As Object = DB_Scalar("SELECT lon_lfdNr FROM Baum WHERE id={Guid {" & aTN.Tag.ToString & "}}", oDB.Conn)
            Dim lnrVor As Integer
            ' A missing or non-numeric number counts as 0, and if both nodes end up with 0 the
            ' swap changes nothing.
            If IsNumeric(r) Then lnrVor = CInt(r) Else lnrVor = 0
            If NachOben = True Then
                ' The first sibling cannot move up and the last sibling cannot move down.
                If IsNothing(aTN.PrevNode) Then Exit Sub
                ID_Nach = CType(aTN.PrevNode.Tag, Guid)
            Else
                If IsNothing(aTN.NextNode) Then Exit Sub
                ID_Nach = CType(aTN.NextNode.Tag, Guid)
            End If
            r = DB_Scalar("SELECT lon_lfdNr FROM Baum WHERE id={Guid {" & ID_Nach.ToString & "}}", oDB.Conn)
            Dim lnrNach As Integer
            If IsNumeric(r) Then lnrNach = CInt(r) Else lnrNach = 0
            Dim str() As String = {"Update Baum SET lon_lfdNr=", lnrNach.ToString, " WHERE ID={Guid {", aTN.Tag.ToString, "}}"}
            db_ExecuteNonQuery(String.Concat(str), oDB.conn)

            str = {"Update Baum SET lon_lfdNr=", lnrVor.ToString, " WHERE ID={Guid {", ID_Nach.ToString, "}}"}
            db_ExecuteNonQuery(String.Concat(str), oDB.conn)
            TreeView1.SuspendLayout()
            ' The tree is reloaded with aTN's Guid and an empty tab Guid, and EnsureVisible then
            ' scrolls aTN into view.
            TreeView_Einlesen(aTN.Tag, Guid.Empty)
            aTN.EnsureVisible()
            TreeView1.ResumeLayout()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "Register verschieben"

    ''' <summary>
    ''' The sort numbers here are read from the Register table rather than taken from the order of
    ''' the tabs on screen.
    ''' </summary>
    Private Sub RegisterNachVornToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegisterNachVornToolStripMenuItem.Click
        If TabControl1.TabPages.Count = 0 Then Exit Sub
        Dim ID_RegisterVor As Guid = CType(TabControl1.SelectedTab.Tag, Guid)
        Dim LfdNrVor As Object = DB_Scalar("SELECT lon_lfdNr FROM Register WHERE id={Guid {" & ID_RegisterVor.ToString & "}}", oDB.Conn)
        Dim lnrVor As Integer
        ' A missing number counts as 0, which leaves only negative numbers as possible lower
        ' neighbours.
        If IsNumeric(LfdNrVor) Then lnrVor = CInt(LfdNrVor) Else lnrVor = 0

        '*** Nächst niedrigere Nummer ermitteln
        Dim lnrNach As Integer = -1
        Dim RegisterDT As New Class_DBTabelleZumAnzeigen("Register", oDB.Conn)
        ' Loads every register of the selected tree node, and one pass finds the nearest lower
        ' number together with its ID. Example: with 1, 3 and 4 and 3 current, lnrNach becomes 1.
        RegisterDT.DT_aus_DB_fuellen("Select * from Register WHERE id__idBaum={Guid {" & SelNode().ToString & "}}")
        Dim ID_RegisterNach As Guid
        For Each dr As DataRow In RegisterDT.Get_DT.Rows
            If Not IsNumeric(dr("lon_lfdNr")) Then Continue For
            Dim lfdNr As Integer = CInt(dr("lon_lfdnr"))
            If lfdNr < lnrVor Then
                If lfdNr > lnrNach Then
                    lnrNach = lfdNr
                    ID_RegisterNach = CType(dr("ID"), Guid)
                End If
            End If
        Next
        ' -1 means no lower number exists, so this register is already first.
        If lnrNach = -1 Then Exit Sub

        '*** Lfdnr austauschen
        Dim str() As String
        str = {"Update Register SET lon_lfdNr=", lnrNach.ToString, " WHERE ID={Guid {", ID_RegisterVor.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.Conn)
        str = {"Update Register SET lon_lfdNr=", lnrVor.ToString, " WHERE ID={Guid {", ID_RegisterNach.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.Conn)
        TabControl1.SuspendLayout()

        TabControlAllesEinlesen(SelNode(), TabControl1.SelectedTab.Tag)

        TabControl1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Mirrors RegisterNachVornToolStripMenuItem_Click, swapping with the nearest higher number
    ''' instead.
    ''' </summary>
    Private Sub RegisterNachHintenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegisterNachHintenToolStripMenuItem.Click
        If TabControl1.TabPages.Count = 0 Then Exit Sub
        Dim ID_RegisterVor As Guid = CType(TabControl1.SelectedTab.Tag, Guid)
        Dim LfdNrVor As Object = DB_Scalar("SELECT lon_lfdNr FROM Register WHERE id={Guid {" & ID_RegisterVor.ToString & "}}", oDB.Conn)
        Dim lnrVor As Integer
        If IsNumeric(LfdNrVor) Then lnrVor = CInt(LfdNrVor) Else lnrVor = 0

        '*** Nächst höhere Nummer ermitteln
        Dim lnrNach As Integer = 999
        Dim RegisterDT As New Class_DBTabelleZumAnzeigen("Register", oDB.Conn)
        RegisterDT.DT_aus_DB_fuellen("Select * from Register WHERE id__idBaum={Guid {" & SelNode().ToString & "}}")
        Dim ID_RegisterNach As Guid
        For Each dr As DataRow In RegisterDT.Get_DT.Rows
            If Not IsNumeric(dr("lon_lfdNr")) Then Continue For
            Dim lfdNr As Integer = CInt(dr("lon_lfdnr"))
            If lfdNr > lnrVor Then
                If lfdNr < lnrNach Then
                    lnrNach = lfdNr
                    ID_RegisterNach = CType(dr("ID"), Guid)
                End If
            End If
        Next
        ' 999 marks "nothing found", so numbers of 999 or more are never chosen. Example: with 1,
        ' 3 and 4 and 3 current, the loop finds 4; with 4 current, the value stays 999 and the
        ' method exits.
        If lnrNach = 999 Then Exit Sub

        '*** Lfdnr austauschen
        Dim str() As String
        str = {"Update Register SET lon_lfdNr=", lnrNach.ToString, " WHERE ID={Guid {", ID_RegisterVor.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.Conn)
        str = {"Update Register SET lon_lfdNr=", lnrVor.ToString, " WHERE ID={Guid {", ID_RegisterNach.ToString, "}}"}
        db_ExecuteNonQuery(String.Concat(str), oDB.Conn)
        TabControl1.SuspendLayout()

        ' After the rebuild, the loop selects the tab whose Tag equals ID_RegisterVor, and an
        ' exception during the search is shown as a message.
        TabControlAllesEinlesen(SelNode(), SelTab())
        Try
            For Each tb As TabPage In TabControl1.TabPages
                If CType(tb.Tag, Guid) = ID_RegisterVor Then
                    TabControl1.SelectedTab = tb
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        TabControl1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Returns the selected tab's Guid, or Guid.Empty when reading it throws, for example when no
    ''' tab is selected.
    ''' </summary>
    Friend Function SelTab() As Guid
        Try
            Return CType(TabControl1.SelectedTab.Tag, Guid)
        Catch ex As Exception
            Return Guid.Empty
        End Try
    End Function

#End Region

#Region "Hilfsprozeduren"

    ''' <summary>
    ''' Returns the selected tree node's Guid, or Guid.Empty when reading it throws, for example
    ''' when no node is selected.
    ''' </summary>
    Friend Function SelNode() As Guid
        Try
            Return CType(TreeView1.SelectedNode.Tag, Guid)
        Catch ex As Exception
            Return Guid.Empty
        End Try
    End Function

#End Region

#Region "Passwortschutz"

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F5 switches protection mode, and TopMost is cleared before SchutzDialog runs.
        If e.KeyCode = Keys.F5 Then
            Me.TopMost = False
            SchutzDialog()
        End If
    End Sub

    Private Sub SchutzDialog()
        ' Turning protection on needs no password, while turning it off needs an OK result from
        ' Form_PWG; any other result leaves Schutz unchanged and skips the reload.
        If Schutz = False Then
            Schutz = True
            Panel1.Visible = False
        Else
            Dim fp As New Form_PWG
            fp.Aufruf(1)
            If fp.Result <> eAenderArt.OK Then
                fp.Dispose()
                Exit Sub
            End If
            fp.Dispose()
            Schutz = False
            Panel1.Visible = True
        End If
        ' In both cases the tree is reloaded with the current node and tab, and then
        ' Node_erweitern(False) is called.
        TreeView_Einlesen(SelNode(), SelTab)
        Node_erweitern(False)
        Dim Meldung As New ToolTip
        If Schutz = True Then
            Meldung.ToolTipTitle = "geschützte Inhalte bleiben verborgen!"
            Meldung.ToolTipIcon = ToolTipIcon.Info
        Else
            Meldung.ToolTipTitle = "geschützte Inhalte werden angezeigt!"
            Meldung.ToolTipIcon = ToolTipIcon.Warning
        End If
        ' The tooltip appears for one second, offset 200 to the right and 50 above ToolStrip4's
        ' origin, and confirms the new protection state.
        Meldung.Show(" ", ToolStrip4, 200, -50, 1000)
    End Sub

#End Region

End Class
