' Loads the link collection from an OleDb database into a tab control and lets the user maintain
' categories and links. When a tree node is selected, each register row of that category becomes a
' tab page. Each tab shows its links either as buttons in a FlowLayoutPanel or as ListViewItems,
' and the flag But_List records which of the two views is built. The register readers open the
' shared oDB.Conn and close it at the end. The per-register link readers run while the outer
' reader is still open and reuse that connection without opening or closing it. Context-menu and
' tree handlers store the clicked link ID (ID_buttonCM) and the right-clicked node (aTN), and the
' editing routines read these fields later.
Imports System.Data.OleDb

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

#End Region

#Region "Register laden"
    ''' <summary>
    ''' Builds one tab per register of category idKat, each holding a button panel. It then selects
    ''' the tab whose ID is idTab, or the first tab.
    ''' </summary>
    Private Sub Register_Einlesen(ByVal idKat As Guid, ByVal idTab As Guid)
        Dim lfdnr As Integer = 0

        ' Marks button view. Link_Aufruf reads this flag to decide whether the link to edit comes
        ' from a ListView selection or from ID_buttonCM.
        But_List = True
        ' Fills ot_Links with the Links rows of every register in this category, ordered by
        ' register and then by lon_lfdnr. The category Guid is written into the SQL text in Jet's
        ' {Guid {...}} literal form instead of being passed as a parameter.
        ot_Links.DT_aus_DB_fuellen_mit_Commandbuilder("SELECT Links.* FROM (Links INNER JOIN Register ON Links.id__idRegister = Register.ID) WHERE (Register.id__idBaum ={Guid {" & idKat.ToString & "}}) ORDER BY Links.id__idRegister, Links.lon_lfdnr")

        Dim SQL As String
        SQL = "SELECT * FROM Register WHERE id__idBaum=? ORDER BY lon_lfdnr"

        Dim COM1 As New OleDbCommand(SQL, oDB.Conn)
        COM1.Parameters.AddWithValue("@idBaum", idKat)
        Dim RDR As OleDbDataReader
        Try
            ' The connection is opened only if it is not already open, but the Finally block
            ' closes it either way. The connection is therefore closed once the tabs are built,
            ' even if it was open before.
            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()

            RDR = COM1.ExecuteReader
            Using (RDR)
                Do While RDR.Read()
                    ' When Schutz is set, locked registers are skipped entirely. Otherwise they
                    ' are shown with a "(gesperrt)" suffix. VB's And evaluates both operands, so
                    ' the jn__gesperrt field is read in every case.
                    If (Schutz And RDR.Item("jn__gesperrt") = True) Then
                        Continue Do
                    End If
                    lfdnr += 1
                    Dim TP As New TabPage
                    TP.Text = RDR.Item("txt_Bezeichnung")
                    ' The Tag holds the register ID as a Guid. The tab-selection loop below and
                    ' Link_Aufruf cast it back to Guid.
                    TP.Tag = RDR.Item("ID")
                    TP.Name = RDR.Item("ID").ToString
                    If RDR.Item("jn__gesperrt") = True Then TP.Text &= "    (gesperrt)"
                    TabControl1.TabPages.Add(TP)

                    Dim FLP As New System.Windows.Forms.FlowLayoutPanel
                    FLP.Dock = DockStyle.Fill
                    FLP.AutoScroll = True
                    TP.Controls.Add(FLP)
                    ' A mouse press on the empty panel area switches ContextMenuStrip1 to its
                    ' register entries.
                    AddHandler FLP.MouseDown, AddressOf FlowLayoutPanel_MouseDown
                    ' Runs while RDR is still open, issuing a second reader on the same connection
                    ' for this register's links.
                    LinksInRegisterEinlesen(CType(RDR.Item("ID"), System.Guid), FLP)
                Loop
            End Using

        Finally
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()

        End Try

        ' If idTab names a tab that was built, that tab is selected and the method returns. If
        ' idTab is Guid.Empty, or names a locked register skipped under Schutz, no tab matches and
        ' the first tab is selected. With no tabs at all, nothing is selected.
        If Not idTab = Guid.Empty Then
            For Each TP As TabPage In TabControl1.TabPages
                If CType(TP.Tag, System.Guid) = idTab Then
                    TabControl1.SelectTab(TP)
                    Return
                End If
            Next
        End If

        If TabControl1.TabPages.Count > 0 Then
            TabControl1.SelectTab(TabControl1.TabPages(0))
        End If


    End Sub
    ''' <summary>
    ''' Adds one button per link of register idRegister to FLP. It expects the caller to have opened
    ''' oDB.Conn already, because it never opens the connection itself.
    ''' </summary>
    Private Sub LinksInRegisterEinlesen(ByVal idRegister As Guid, ByVal FLP As System.Windows.Forms.FlowLayoutPanel)
        Dim lfdnr As Integer = 0
        Dim SQL As String
        Dim merk As String = ""

        SQL = "SELECT * FROM Links WHERE id__idRegister=? ORDER BY lon_lfdNr"

        Dim COM1 As New OleDbCommand(SQL, oDB.Conn)
        COM1.Parameters.AddWithValue("@idRegister", idRegister)
        Dim RDR As OleDbDataReader
        Try
            RDR = COM1.ExecuteReader
            Using (RDR)
                Do While RDR.Read()
                    If (Schutz And RDR.Item("jn__gesperrt") = True) Then
                        Continue Do
                    End If
                    lfdnr += 1

                    ' Neuen Button erzeugen und konfigurieren.
                    Dim btn As New Button
                    With btn
                        .AutoSize = False
                        ' AutoSize is off, so every button gets the fixed size ButBreite ×
                        ' butHoehe regardless of its text.
                        .Width = ButBreite
                        .Height = butHoehe

                        ' The button Name carries the link ID as a string, and Button_MouseDown
                        ' parses it back into a Guid for ID_buttonCM.
                        .Name = RDR.Item("ID").ToString
                        .Text = RDR.Item("txt_Text")
                        ' The Tag carries the raw URL or path, which Button_Click passes to
                        ' OeffneLink.
                        .Tag = RDR.Item("txt_urlpfad")
                        .ImageAlign = ContentAlignment.MiddleLeft
                        If RDR.Item("jn__gesperrt") = True Then btn.BackColor = Color.Snow
                        ' The tooltip shows the text, the path and txt_Bemerkung on three lines.
                        ToolTip1.SetToolTip(btn, .Text + vbCrLf + .Tag + vbCrLf + RDR.Item("txt_Bemerkung"))
                        ' setting the tooltip for each button

                    End With

                    AddHandler btn.Click, AddressOf Button_Click
                    AddHandler btn.MouseDown, AddressOf Button_MouseDown

                    ' Chooses the button image. Paths starting with "http" get the globe image and
                    ' "mailto" gets the envelope; the match is case-sensitive. Any other value
                    ' gets the shell icon of the file if one can be extracted, otherwise the
                    ' folder image if the value names an existing directory, otherwise no image.
                    If RDR.Item("txt_urlpfad").ToString.StartsWith("http") Then
                        btn.Image = My.Resources.base_globe_32
                    Else
                        If RDR.Item("txt_urlpfad").ToString.StartsWith("mailto") Then
                            btn.Image = My.Resources._1446_envelope_stamp_clsd_32
                        Else
                            Try   ' für Fall "C:\WINDOWS\explorer.exe "Datei\ xxx"" ')
                                ' Cuts arguments off an executable command line. For "c:\a.exe x",
                                ' InStr gives 5 for ".exe" (1-based), and Mid(pfad, 1, 5 + 3)
                                ' keeps the 8 characters "c:\a.exe". The check needs ".exe "
                                ' followed by a space, so a bare "c:\a.exe" is left as it is.
                                Dim pfad As String = RDR.Item("txt_urlpfad").ToString.ToLower.Trim
                                If pfad.Contains(".exe ") Then
                                    Dim pos As Integer = InStr(pfad, ".exe")
                                    pfad = Mid(pfad, 1, pos + 3).Trim
                                End If

                                Dim pfadinfo1 As New System.IO.DirectoryInfo(pfad)
                                Dim fileinfo As New System.IO.FileInfo(pfad)
                                ' Any exception here, for example when the path is not an existing
                                ' file, falls into the Catch block and tries the directory check
                                ' instead.
                                Dim ic As Icon = System.Drawing.Icon.ExtractAssociatedIcon(fileinfo.FullName)
                                btn.Image = ic.ToBitmap
                            Catch ex As Exception
                                Try
                                    ' Uses the original, untrimmed and not lower-cased value. If
                                    ' this check also fails or throws, the button simply keeps no
                                    ' image.
                                    Dim pfad1 As New System.IO.DirectoryInfo(CStr(RDR.Item("txt_urlpfad")))
                                    If pfad1.Exists Then btn.Image = My.Resources.folderopen.ToBitmap
                                Catch ex1 As Exception
                                End Try

                            End Try
                        End If
                    End If
                    FLP.Controls.Add(btn)

                    If Not merk = "" Then
                        MessageBox.Show(merk, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        merk = ""
                    End If

                Loop
            End Using

        Finally
        End Try
        ' Raised once per register read. The counter is later handed to Form_Link.Aufruf by
        ' Link_Aufruf.
        lfdNrLink = lfdNrLink + 1
    End Sub
#End Region

#Region "LB laden"
    ''' <summary>
    ''' List-view counterpart of Register_Einlesen. It takes the category from the field SelNode
    ''' instead of a parameter, and passes Art through to set the view mode of each ListView.
    ''' </summary>
    Private Sub ListView_Einlesen(ByVal Art As Byte, ByVal idTab As Guid)
        Dim lfdnr As Integer = 0

        ' Clears the flag so that Link_Aufruf takes the link ID from the selected ListViewItem.
        But_List = False

        Dim SQL As String

        SQL = "SELECT * FROM Register WHERE id__idBaum=? ORDER BY lon_lfdnr"

        Dim COM1 As New OleDbCommand(SQL, oDB.Conn)
        COM1.Parameters.AddWithValue("@idBaum", SelNode)
        Dim RDR As OleDbDataReader
        Try
            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()

            RDR = COM1.ExecuteReader
            Using (RDR)
                Do While RDR.Read()
                    If (Schutz And RDR.Item("jn__gesperrt") = True) Then
                        Continue Do
                    End If
                    lfdnr += 1
                    Dim TP As New TabPage
                    TP.Text = RDR.Item("txt_Bezeichnung")
                    TP.Tag = RDR.Item("ID")
                    TP.Name = RDR.Item("ID").ToString
                    ' Unlike the button view, locked registers shown here get no "(gesperrt)"
                    ' suffix in the tab text.
                    TabControl1.TabPages.Add(TP)

                    Dim lb As New ListView
                    lb.Dock = DockStyle.Fill
                    TP.Controls.Add(lb)

                    ' Called while the register reader is open, on the same connection opened
                    ' above.
                    LinksInListViewEinlesen(CType(RDR.Item("ID"), System.Guid), lb, Art)

                Loop
            End Using

        Finally
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()

        End Try

        ' Same selection rule as in Register_Einlesen: the matching idTab first, otherwise the
        ' first tab.
        If Not idTab = Guid.Empty Then
            For Each TP As TabPage In TabControl1.TabPages
                If CType(TP.Tag, System.Guid) = idTab Then
                    TabControl1.SelectTab(TP)
                    Return
                End If
            Next
        End If
        If TabControl1.TabPages.Count > 0 Then
            TabControl1.SelectTab(TabControl1.TabPages(0))
        End If


    End Sub
    ''' <summary>
    ''' Fills LiV with the links of one register. Art picks the view: 1 = Details, 2 = LargeIcon, 3
    ''' = List. Any other value leaves the ListView default, LargeIcon.
    ''' </summary>
    Private Sub LinksInListViewEinlesen(ByVal idRegister As Guid, ByVal LiV As ListView, ByVal Art As Byte)
        Dim lfdnr As Integer = 0
        Dim SQL As String
        Dim LIT As ListViewItem
        Dim merk As String = ""

        ' A single new ImageList serves both the large and small icon views, so the image keys
        ' below resolve in every view mode.
        Dim imlist As New ImageList
        LiV.LargeImageList = imlist
        LiV.SmallImageList = imlist

        imlist.ColorDepth = ColorDepth.Depth24Bit

        With LiV
            .Clear()
            Select Case Art
                Case 1  '1 = Details 
                    .View = View.Details
                    .FullRowSelect = True  ' für Spalteneinträge im Listview
                Case 2  '2 = große Icons
                    .View = View.LargeIcon
                Case 3  '3 = Liste
                    .View = View.List
            End Select

            ' The three columns appear only in Details view. "Nr" shows lon_lfdNr, not the running
            ' counter.
            .Columns.Add("Bezeichnung", 200, HorizontalAlignment.Left)
            .Columns.Add("Pfad", 450, HorizontalAlignment.Left)
            .Columns.Add("Nr", 30, HorizontalAlignment.Right)

            .HideSelection = False   ' bleibt die Auswahl in der LiV bestehen
            .MultiSelect = False

            .Items.Clear()
            ' Each ListView is created new for its tab, so the double-click handler is attached
            ' once per list.
            AddHandler LiV.DoubleClick, AddressOf ListView_DoubleClick
            ' Suspends redrawing while items are added. The matching EndUpdate comes after the
            ' reader block.
            .BeginUpdate()
        End With

        SQL = "SELECT * FROM Links WHERE id__idRegister=? ORDER BY lon_lfdNr"


        Dim COM1 As New OleDbCommand(SQL, oDB.Conn)
        COM1.Parameters.AddWithValue("@idRegister", idRegister)
        Dim RDR As OleDbDataReader
        Try
            RDR = COM1.ExecuteReader
            Using (RDR)
                Do While RDR.Read()
                    If (Schutz And RDR.Item("jn__gesperrt") = True) Then
                        Continue Do
                    End If
                    lfdnr += 1

                    LIT = New ListViewItem(RDR.Item("txt_Text").ToString)
                    LIT.SubItems.Add(RDR.Item("txt_urlpfad").ToString)
                    LIT.SubItems.Add(RDR.Item("lon_lfdNr").ToString)
                    ' The item Tag holds the link ID, which Link_Aufruf reads from
                    ' SelectedItems(0) when changing or deleting.
                    LIT.Tag = RDR.Item("ID")


                    If RDR.Item("txt_urlpfad").ToString.StartsWith("http") Then
                        ' Image keys are "Bild" plus the count of rows shown so far, e.g. "Bild1",
                        ' "Bild2". Skipped locked rows do not advance lfdnr, so keys stay unique
                        ' within this list.
                        imlist.Images.Add("Bild" & lfdnr.ToString, My.Resources.base_globe_32)
                    Else
                        If RDR.Item("txt_urlpfad").ToString.StartsWith("mailto") Then
                            imlist.Images.Add("Bild" & lfdnr.ToString, My.Resources._1446_envelope_stamp_clsd_32)
                        Else
                            ' Same icon rules as the button view: the executable is cut out of a
                            ' command line, the file icon is tried first, then the folder image if
                            ' the directory exists.
                            Try   ' für Fall "C:\WINDOWS\explorer.exe "Datei\ xxx"" ')
                                Dim pfad As String = RDR.Item("txt_urlpfad").ToString.ToLower.Trim
                                If pfad.Contains(".exe ") Then
                                    Dim pos As Integer = InStr(pfad, ".exe")
                                    pfad = Mid(pfad, 1, pos + 3).Trim
                                End If

                                Dim fileinfo As New System.IO.FileInfo(pfad)
                                Dim ic As Icon = System.Drawing.Icon.ExtractAssociatedIcon(fileinfo.FullName)

                                imlist.Images.Add("Bild" & lfdnr.ToString, ic.ToBitmap)
                            Catch ex As Exception
                                Try
                                    Dim pfad1 As New System.IO.DirectoryInfo(RDR.Item("txt_urlpfad"))
                                    If pfad1.Exists Then imlist.Images.Add("Bild" & lfdnr.ToString, My.Resources.folderopen.ToBitmap)
                                Catch ex1 As Exception
                                End Try

                            End Try
                        End If
                    End If
                    ' The key is set even if no image was added for this row. Such a key matches
                    ' nothing in imlist, so the item shows no icon.
                    LIT.ImageKey = "Bild" & lfdnr.ToString

                    LiV.Items.Add(LIT)

                Loop
            End Using

        Finally
        End Try

        LiV.EndUpdate()

        If Not merk = "" Then
            MessageBox.Show(merk, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            merk = ""
        End If
        ' Counted once per register, as in the button view.
        lfdNrLink = lfdNrLink + 1
    End Sub
#End Region

#Region "Kategorie"

    Private Sub TSB_NeuBaumEintrag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSB_NeuBaumEintrag.Click
        NeuenWurzelEintragHinzufuegen()
    End Sub
    ''' <summary>
    ''' Opens Form_Kategorie in new mode with no ID and no parent, i.e. as a root entry. On cancel
    ''' the form is disposed and nothing else happens. Otherwise the tree is reloaded with the new
    ''' ID and the selected node is scrolled into view.
    ''' </summary>
    Public Sub NeuenWurzelEintragHinzufuegen()
        Dim SN As System.Guid = System.Guid.Empty   ' ID für den Eintrag nach Insert
        Dim Kat_Form As New Form_Kategorie
        Kat_Form.Aufruf(eAenderArt.Neu, Guid.Empty, Guid.Empty)
        If Kat_Form.Result = eAenderArt.Abbruch Then Kat_Form.Dispose() : Exit Sub '    beendet die Routine

        SN = Kat_Form.ID

        TreeView_Einlesen(SN, Guid.Empty)
        If Not IsNothing(TreeView1.SelectedNode) Then TreeView1.SelectedNode.EnsureVisible()

        Kat_Form.Dispose()
    End Sub
    ''' <summary>
    ''' Creates a child of the right-clicked node aTN, using its Tag Guid as the parent. After
    ''' reloading the tree, Tab_anlegen_Automatisch is called with SelNode and the new label.
    ''' </summary>
    Private Sub TSMI_Neu_untergeordnet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Neu_untergeordnet.Click
        Dim Bez As String
        Dim SN As Guid = Guid.Empty   ' ID für den Eintrag nach Insert
        ' aTN is set only by a right-click in TreeView1_MouseDown. Without one, the menu does
        ' nothing.
        If IsNothing(aTN) Then Exit Sub
        Dim Kat_Form As New Form_Kategorie
        Kat_Form.Aufruf(eAenderArt.Neu, Guid.Empty, CType(aTN.Tag, System.Guid))

        If Kat_Form.Result = eAenderArt.Abbruch Then Kat_Form.Dispose() : Exit Sub '    beendet die Routine

        Bez = Kat_Form.txt_Bezeichnung.Text
        SN = Kat_Form.ID

        TreeView_Einlesen(SN, Guid.Empty)
        If Not IsNothing(TreeView1.SelectedNode) Then TreeView1.SelectedNode.EnsureVisible()

        Kat_Form.Dispose()
        ' Runs after TreeView_Einlesen, so it receives whatever SelNode holds after the reload.
        Tab_anlegen_Automatisch(SelNode, Bez)
    End Sub

    ''' <summary>
    ''' Creates a sibling of aTN under the same parent. For a root node it delegates to
    ''' NeuenWurzelEintragHinzufuegen and returns, so no tab is created automatically in that case.
    ''' </summary>
    Private Sub TSMI_Neu_gleicheEbene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Neu_gleicheEbene.Click
        Dim Bez As String
        Dim SN As Guid = Guid.Empty   ' ID für den Eintrag nach Insert
        Dim LastNode As System.Guid
        If IsNothing(aTN) Then Exit Sub

        If IsNothing(aTN.Parent) Then
            NeuenWurzelEintragHinzufuegen()
            Exit Sub
        End If

        Dim Kat_Form As New Form_Kategorie
        If IsNothing(aTN.Parent) Then
            LastNode = Guid.Empty
        Else
            LastNode = CType(aTN.Parent.Tag, System.Guid)
        End If
        Kat_Form.Aufruf(eAenderArt.Neu, Guid.Empty, LastNode)

        If Kat_Form.Result = eAenderArt.Abbruch Then Kat_Form.Dispose() : Exit Sub '    beendet die Routine

        Bez = Kat_Form.txt_Bezeichnung.Text
        SN = Kat_Form.ID

        TreeView_Einlesen(SN, Guid.Empty)
        If Not IsNothing(TreeView1.SelectedNode) Then TreeView1.SelectedNode.EnsureVisible()

        Kat_Form.Dispose()
        Tab_anlegen_Automatisch(SelNode, Bez)
    End Sub

    ''' <summary>
    ''' Opens the form in change mode for aTN's ID. If the change is not cancelled, the node text is
    ''' updated immediately and the tree is reloaded with the returned ID.
    ''' </summary>
    Private Sub TSMI_Aendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Aendern.Click
        Dim Bez As String
        Dim SN As Guid = Guid.Empty   ' ID für den Eintrag nach Insert

        If IsNothing(aTN) Then Exit Sub
        Dim Kat_Form As New Form_Kategorie
        Kat_Form.Aufruf(eAenderArt.Aendern, CType(aTN.Tag, System.Guid), Guid.Empty)

        If Kat_Form.Result = eAenderArt.Abbruch Then Kat_Form.Dispose() : Exit Sub '    beendet die Routine

        Bez = Kat_Form.txt_Bezeichnung.Text
        aTN.Text = Bez
        SN = Kat_Form.ID

        TreeView_Einlesen(SN, Guid.Empty)
        If Not IsNothing(TreeView1.SelectedNode) Then TreeView1.SelectedNode.EnsureVisible()

        Kat_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the form in delete mode. If it is not cancelled, the node is only removed from the
    ''' tree locally; the tree is not reloaded.
    ''' </summary>
    Private Sub TSMI_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Loeschen.Click

        If IsNothing(aTN) Then Exit Sub
        Dim Kat_Form As New Form_Kategorie
        Kat_Form.Aufruf(eAenderArt.Loeschen, CType(aTN.Tag, System.Guid), Guid.Empty)

        If Kat_Form.Result = eAenderArt.Abbruch Then Kat_Form.Dispose() : Exit Sub '    beendet die Routine

        aTN.Remove()

        Kat_Form.Dispose()
    End Sub

    ''' <summary>
    ''' A right-click selects the node under the pointer and records it in aTN for the category menu
    ''' items. Setting SelectedNode to a different node raises AfterSelect, which reloads the tabs.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Den angeklickten TreeNode holen.
            Dim hti As TreeViewHitTestInfo = TreeView1.HitTest(e.X, e.Y)
            If Not hti.Node Is Nothing Then
                ' Den angeklickten TreeNode setzen, damit er 
                ' als aktiver bzw. selektierter TreeNode identifiziert wird!
                aTN = hti.Node
                TreeView1.SelectedNode = hti.Node
            End If
        End If

    End Sub
#End Region


#Region "sonstiges"
    ''' <summary>
    ''' Every selection reloads all tabs for the node's category Guid, with no preferred tab.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        Dim SN As System.Windows.Forms.TreeNode = e.Node
        TabControlAllesEinlesen(CType(SN.Tag, System.Guid), Guid.Empty)
    End Sub

    ''' <summary>
    ''' Shared handler for both view buttons. It checks only the clicked one, then rebuilds the tabs
    ''' for SelNode and SelTab so the current category and tab stay shown.
    ''' </summary>
    Private Sub TSBut_Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBut_Buttons.Click, TSBut_Liste1.Click
        TSBut_Buttons.Checked = False
        TSBut_Liste1.Checked = False
        CType(sender, ToolStripButton).Checked = True
        TabControlAllesEinlesen(SelNode, SelTab)
    End Sub

#End Region

#Region "Eintrag hinzufügen/ändern lfd. Nr. hochsetzen"

    ' Klick auf Button
    Public Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button Tag holds the txt_urlpfad value set in LinksInRegisterEinlesen.
        OeffneLink(CType(sender, System.Windows.Forms.Button).Tag.ToString)
    End Sub

    ''' <summary>
    ''' Clears ID_buttonCM, so a later change or delete gets the "click the button" hint. It shows
    ''' the register menu entries, hides all Link* entries and then re-shows only the add-link entry
    ''' and the separator.
    ''' </summary>
    Private Sub FlowLayoutPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.ID_buttonCM = System.Guid.Empty
        With Me.ContextMenuStrip1
            For Each item As ToolStripItem In .Items
                If item.Name.StartsWith("Register") Then item.Visible = True
                If item.Name.StartsWith("Link") Then item.Visible = False
            Next
            .Items("ToolStripSeparator1").Visible = True
            .Items("LinkEintragHinzufügenTSMI").Visible = True
        End With

    End Sub

    ' Mirror of FlowLayoutPanel_MouseDown: the button's Name holds the link ID, and the context
    ' menu shows the link entries only.
    Private Sub Button_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Name was set from the link row's ID, so it parses back to the link's Guid.
        Me.ID_buttonCM = New System.Guid(CType(sender, System.Windows.Forms.Button).Name)
        With Me.ContextMenuStrip1
            For Each item As ToolStripItem In .Items
                If item.Name.StartsWith("Register") Then item.Visible = False
                If item.Name.StartsWith("Link") Then item.Visible = True
            Next
            .Items("ToolStripSeparator1").Visible = False
        End With

    End Sub

    ''' <summary>
    ''' In list mode no MouseDown handlers shape the menu, so every entry is made visible.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If Me.TSBut_Liste1.Checked Then    ' Checked = ListView ist eingeschaltet
            With Me.ContextMenuStrip1
                For Each item As ToolStripItem In .Items
                    item.Visible = True
                Next
            End With
        End If

    End Sub

    ''' <summary>
    ''' The toolbar button and LinkEintragHinzufügenTSMI both open the link form in new mode.
    ''' </summary>
    Private Sub TSBut_NeuLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBut_NeuLink.Click

        ' Link hinzufügen
        ' ==============================================================================================================================

        Link_Aufruf(eAenderArt.Neu)

    End Sub
    Private Sub LinkEintragHinzufügenTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkEintragHinzufügenTSMI.Click

        ' Link hinzufügen
        ' ==============================================================================================================================

        Link_Aufruf(eAenderArt.Neu)

    End Sub

    Private Sub LinkAendernTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkAendernTSMI.Click
        ' Link ändern
        ' ====================================================================================================================================

        Link_Aufruf(eAenderArt.Aendern)
    End Sub

    Private Sub LinkLoeschenTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLoeschenTSMI.Click
        Link_Aufruf(eAenderArt.Loeschen)
    End Sub

    ''' <summary>
    ''' Opens Form_Link for the register of the selected tab. For change or delete, the target link
    ''' comes from the ListView selection in list mode, or from ID_buttonCM set by the last mouse
    ''' press in button view. After any result other than Abbruch, the tabs are rebuilt.
    ''' </summary>
    Private Sub Link_Aufruf(ByVal aa As eAenderArt)

        Dim LinkForm As Form_Link

        ' With no tab there is no register to attach a link to, so the user is sent to create a
        ' register first and the link form is not opened.
        If TabControl1.TabPages.Count = 0 Then
            MessageBox.Show("Bitte legen Sie erst ein Register an.", "")
            Register_Neu()
            Return
        End If

        Dim idRegister As Guid = CType(TabControl1.SelectedTab.Tag, System.Guid)

        ' In list view, a change or delete with no selected item shows a two-second hint tooltip
        ' at (30, 60) on the list and stops.
        If Not But_List Then
            If Not aa = eAenderArt.Neu Then
                If CType(TabControl1.SelectedTab.Controls(0), System.Windows.Forms.ListView).SelectedItems.Count > 0 Then
                    Me.ID_buttonCM = CType(CType(TabControl1.SelectedTab.Controls(0), System.Windows.Forms.ListView).SelectedItems(0).Tag, System.Guid)
                Else
                    Dim tip As New ToolTip
                    tip.ToolTipTitle = "Bitte klicken Sie auf den gewünschten Eintrag"
                    tip.ToolTipIcon = ToolTipIcon.Info
                    tip.Show(" ", TabControl1.SelectedTab.Controls(0), 30, 60, 2000)
                    Exit Sub
                End If
            End If
        End If

        ' In button view, ID_buttonCM is Guid.Empty after a press on the empty panel, so change
        ' and delete stop with a hint. A new link needs no ID.
        If Not aa = eAenderArt.Neu And Me.ID_buttonCM = System.Guid.Empty Then
            Dim tip As New ToolTip
            tip.ToolTipTitle = "Bitte klicken Sie auf den gewünschten Button"
            tip.ToolTipIcon = ToolTipIcon.Info
            tip.Show(" ", TabControl1.SelectedTab.Controls(0), 30, 60, 2000)
            Exit Sub
        Else
            LinkForm = New Form_Link
            ' Passes the link ID, the mode, the register ID of the selected tab and the counter
            ' lfdNrLink.
            LinkForm.Aufruf(ID_buttonCM, aa, CType(TabControl1.SelectedTab.Tag, System.Guid), lfdNrLink)
            LinkForm.Dispose()

            If LinkForm.Result = eAenderArt.Abbruch Then

                Exit Sub
            Else

                ' LV anzeigen
                ' =====================================================================================================================
                TabControlAllesEinlesen(SelNode, SelTab)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same action as the "create a register first" path in Link_Aufruf.
    ''' </summary>
    Private Sub RegisterHinzufügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterHinzufügenToolStripMenuItem.Click
        Register_Neu()
    End Sub
#End Region

End Class
