' Starts the main window and builds its category tree from the "Baum" table. The constructor runs
' the licence check and the database start and, for an unregistered copy, ties test use to one
' login stored in row 27 of "Daten"; any failure only sets boEnde, so Load returns early and Shown
' closes the form. Shown applies saved button sizes, builds the tree, chooses expanded or
' collapsed view and reads a stay-on-top flag from starter.ini. TreeView_Einlesen loads every row
' once, takes root rows through one DataView and each node's children through a second, reused
' one, then hands the selected IDs to TabControlAllesEinlesen, which empties the tab pages and
' refills them as buttons or as a list depending on the toolbar toggles.
Partial Public Class Form_Main
    Inherits Form

    ''' <summary>
    ''' True until Form_Main_Load has finished.
    ''' </summary>
    Private boStart As Boolean = True
    ''' <summary>
    ''' Set by any failed startup check; Load and Shown test it because the constructor itself
    ''' cannot close the form.
    ''' </summary>
    Private boEnde As Boolean = False
    Private lfdNrLink As Integer = 0
    ''' <summary>
    ''' Picks the clearing path in TabControlundLiV_Leeren: True expects each tab page to hold one
    ''' container control whose children are disposed.
    ''' </summary>
    Private But_List As Boolean = True
    ''' <summary>
    ''' Default width only; Shown replaces it and butHoehe with the saved settings.
    ''' </summary>
    Private ButBreite As Integer = 165
    Private butHoehe As Integer = 66
    ''' <summary>
    ''' Field initializers run before the constructor body, so both tables take oDB.Conn before
    ''' oDBank.ProgrammStart is called.
    ''' </summary>
    Private ot_Links As New Class_DBTabelle("Links", oDB.Conn)
    Private ot As New Class_DBTabelle("Baum", oDB.Conn)
    ''' <summary>
    ''' While True, TabControlAllesEinlesen returns at once, so a selection change made during a
    ''' tree rebuild does not reload the tabs.
    ''' </summary>
    Private TabNichtAufrufen As Boolean = False
    Private StringListe As New List(Of String)

	Public Sub New()

		' Dieser Aufruf ist für den Designer erforderlich.
		InitializeComponent()

		' Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu.
        MainForm = Me

        Dim oLicense = New Class_Lizenz("100701", ProgrammURL, Programmbezeichnung)
        '1=ohne Kontrolle
        '2=Danke wenn Sie...
        '3=Bitte...
        '4=Bitte...
        '5=1 Monat nach Ablauf der Lizenz
        '5=Kaufen Sie sich...
        '6=Bitte ...
        '8=Testmonat
        '7=Bitte ...
        '9=Programm verhindern
        '10=Letzter Start...
        oLicense.BerechtigungPruefenBeiProgStart(10)

        ' A non-zero result from ProgrammStart, or an empty database name below, ends startup
        ' through boEnde.
        Dim ret As Byte = 0
        '****************************************************
        ret = oDBank.ProgrammStart()
        If ret > 0 Then
            If ret = 2 Then
                If IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath, "PBDBPfad.exe")) Then
                End If
            End If
            boEnde = True
            Exit Sub
        End If
        If oDBank.DBName = "" Then
            boEnde = True
            Exit Sub
        End If

        ' A zero from sevLock_IsRegistered means a test version, which is bound to the first login
        ' name that started it.
        If sevLock_IsRegistered() = 0 Then  'Testversion
            Dim db As New Class_PC_BS_USER
            Dim sName, sUser As String
            sName = Trim(db.Get_UserName)
            db = Nothing
            Dim i As Integer
            ' The hash of the trimmed login name is stored and compared as a string, so another
            ' user name normally yields a different value and ends startup.
            i = sName.GetHashCode
            Dim ip As String = i.ToString
            Dim dZahl As Double = DB_Scalar("SELECT lon_Zahl From Daten WHERE int_lfdNr=27", oDB.Conn)
            ' lon_Zahl 0 means no tester is stored yet: row 27 is marked with 1 and gets
            ' "name|hash", with single quotes doubled for the SQL literal.
            If dZahl = 0 Then
                db_ExecuteNonQuery("Update Daten SET lon_Zahl=1 WHERE int_lfdNr=27", oDB.Conn)
                db_ExecuteNonQuery("Update Daten SET txt_Text='" & Replace(sName, "'", "''") & "|" & ip & "' WHERE int_lfdNr=27", oDB.Conn)
            Else
                sUser = DB_Scalar("SELECT txt_Text From Daten WHERE int_lfdNr=27", oDB.Conn)
                ' Stored text such as "userA|-1234" splits into the name shown in the message and
                ' the hash compared with the current one.
                Dim sTeil As String() = sUser.Split("|"c)
                If sTeil.Length <> 2 Then
                    MessageBox.Show("Fehler bei Berechtigungsprüfung. " & vbNewLine &
                                     "Programm wird beendet.")
                    boEnde = True
                End If
                sUser = sTeil(0)
                Dim ip1 As String = sTeil(1)
                If ip <> ip1 Then
                    MessageBox.Show("Diese Testversion kann nur durch einen Benutzer getestet werden." & vbNewLine &
                                  "Gespeicherter Benutzer zum Test der Anwendung ist: " & sUser & vbNewLine &
                                  "Bitte melden Sie sich als '" & sUser & "' an Ihrem Rechner an." & vbNewLine &
                                  "Das Programm wird jetzt beendet.", "Testversion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    boEnde = True
                End If
            End If
            If boEnde Then Exit Sub
        End If
        '*********************************************************


    End Sub

	Private Sub Form_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If boEnde Then Exit Sub

        ' 0 puts the window at the top left, 1 maximizes it, 2 restores the saved bounds and 3
        ' puts it at the bottom left; any other value keeps the designer's placement.
        Select Case My.Settings.StartPos
            Case 0	'oben links
                Me.WindowState = FormWindowState.Normal
                Me.StartPosition = FormStartPosition.Manual
                Me.Top = 0
                Me.Left = 0
            Case 1	'bildschirmfüllend
                Me.WindowState = FormWindowState.Maximized
            Case 2
                If My.Settings.Maximized Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                    Me.StartPosition = FormStartPosition.Manual
                    Me.Top = My.Settings.Oben
                    Me.Left = My.Settings.Links
                    Me.Width = My.Settings.Breite
                    Me.Height = My.Settings.Hoehe
                    ' A stored splitter distance of 0 leaves the designer's value in place.
                    If My.Settings.Splitterdistance > 0 Then
                        Me.SplitContainer1.SplitterDistance = My.Settings.Splitterdistance
                    End If
                End If
            Case 3	'unten links
                Me.WindowState = FormWindowState.Normal
                Me.StartPosition = FormStartPosition.Manual
                ' Bottom edge on the working area: with a working-area top of 0, height 1040 and
                ' form height 600, Top becomes 440.
                Me.Top = My.Computer.Screen.WorkingArea.Top + My.Computer.Screen.WorkingArea.Height - Me.Height
                Me.Left = My.Computer.Screen.WorkingArea.Left
        End Select

        Application.DoEvents()
        boStart = False
        Application.DoEvents()
        Application.DoEvents()
    End Sub

	Private Sub Form_Main_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If boEnde Then
            ' Closing is deferred to Shown because the constructor can only set boEnde.
            Me.Close()
            Exit Sub
        End If

		ButBreite = My.Settings.ButBreite
        butHoehe = My.Settings.ButHoehe
		' Empty IDs mean no node is reselected and TabControlAllesEinlesen only clears the tabs.
		TreeView_Einlesen(Guid.Empty, Guid.Empty)
        Try
            TreeView1.SelectedNode = TreeView1.TopNode
		Catch ex As Exception
		End Try

		' UnterkategorienEinlesen has already expanded every parent node, so this setting decides
		' the final view.
		If My.Settings.TreeEin Then
			TreeView1.CollapseAll()
		Else
			TreeView1.ExpandAll()
		End If

		Dim dirUser As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
		' starter.ini is read from one level above this application's per-user data folder.
		Dim DirStr As String = dirUser.Parent.FullName
        Dim oIni As New Starter.Class_Datei
        Dim str As String

        ' A missing key yields "True", so the window stays on top by default.
        str = oIni.INIRead(IO.Path.Combine(DirStr, "starter.ini"), "Einstellungen", "ImVordergrund", "True")

        If str = "True" Then
            Me.TopMost = True
            TSB_TopMost.Image = My.Resources.BringToFrontHS
        Else
            Me.TopMost = False
            TSB_TopMost.Image = My.Resources.SendToBackHS
        End If
        oIni = Nothing

    End Sub

    Public Sub TreeView_Einlesen(ByVal idTreeSelektieren As Guid, ByVal idTabSelektieren As Guid)
        ' The table is reloaded from the database on every rebuild.
        ot.DT_aus_DB_fuellen("", False)
        ' Two views over the same table: dv keeps the root rows while dv1 is refiltered for each
        ' node's children during the recursion.
        dv = New DataView(ot.Get_DT)
        dv1 = New DataView(ot.Get_DT)

        TreeView1.Nodes.Clear()

        ' Root rows are those whose ID__Parent equals Guid.Empty; the Guid is wrapped in braces
        ' and converted inside the filter expression.
        dv.RowFilter = "ID__Parent IN (CONVERT('{" & Guid.Empty.ToString & "}','System.Guid'))"
        dv.Sort = "lon_LfdNr"

        ' Cursor umschalten 
        Cursor = Cursors.WaitCursor

        Dim newNode As TreeNode = Nothing
        Dim i As Integer

        '*****************************************************************
        ' BeginUpdate verbessert enorm die Perfomance 
        TreeView1.BeginUpdate()
        '*****************************************************************

        newNode = Nothing
        For i = 0 To (dv.Count - 1)
            Dim idKat As Guid = dv(i)("ID")
            newNode = Nothing
            ' With Schutz set, a row flagged jn__gesperrt is skipped, and since children are only
            ' added below existing nodes its whole subtree disappears too.
            If Schutz Then
                If dv(i)("jn__gesperrt") = False Then
                    newNode = TreeView1.Nodes.Add(dv(i)("txt_Bezeichnung"))
                    newNode.Tag = idKat
                End If
            Else
                newNode = TreeView1.Nodes.Add(dv(i)("txt_Bezeichnung"))
                newNode.Tag = idKat
                If dv(i)("jn__gesperrt") = True Then
                    newNode.ForeColor = Color.DarkRed
                End If
            End If
            If Not IsNothing(newNode) Then
                AlleUnterkategorienEinlesen(newNode)
            End If
        Next
        TabNichtAufrufen = True
        ' If the node cannot be found, for example because it is hidden under Schutz, the ID falls
        ' back to Empty so the tabs are only cleared.
        If idTreeSelektieren <> Guid.Empty Then
            NodeSelectieren(idTreeSelektieren)
            If SelNode() <> idTreeSelektieren Then
                idTreeSelektieren = Guid.Empty
            End If
        End If
        TabNichtAufrufen = False

        '*****************************************************************
        ' EndUpdate verbessert enorm die Perfomance 
        TreeView1.EndUpdate()
        '*****************************************************************

        Cursor = Cursors.Default
        TabControlAllesEinlesen(idTreeSelektieren, idTabSelektieren)

    End Sub

    Private Sub AlleUnterkategorienEinlesen(ByVal tn As TreeNode)

        ' Children are read only into a node that has none yet; the loop then walks tn.Nodes
        ' rather than dv1, so refiltering dv1 deeper down does not disturb it.
        If tn.Nodes.Count = 0 Then
            UnterkategorienEinlesen(tn)
        End If

        ' Recursive Prozedur aufrufen:
        For Each SubNode As TreeNode In tn.Nodes
            AlleUnterkategorienEinlesen(SubNode)
        Next
    End Sub

    Private Sub UnterkategorienEinlesen(ByVal tn As TreeNode)
        Dim ii As Integer
        Dim newNode As TreeNode = Nothing

        Try
            ' The Guid from the Tag is formatted without braces, so they are added here; a failure
            ' such as a missing Tag leaves the node without children.
            dv1.RowFilter = "ID__Parent IN (CONVERT('{" & tn.Tag.ToString & "}','System.Guid'))"
            dv1.Sort = "lon_lfdNr"
            For ii = 0 To (dv1.Count - 1)
                ' A row that fails to convert is skipped and the remaining siblings are still
                ' added.
                Try
                    If Schutz Then
                        If dv1(ii)("jn__gesperrt") = False Then
                            newNode = tn.Nodes.Add(dv1(ii)("txt_Bezeichnung"))
                            newNode.Tag = dv1(ii)("ID")
                        End If
                    Else
                        newNode = tn.Nodes.Add(dv1(ii)("txt_Bezeichnung"))
                        newNode.Tag = dv1(ii)("ID")
                        If dv1(ii)("jn__gesperrt") = True Then
                            newNode.ForeColor = Color.DarkRed
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next ' für jede gefundene Unterkategorie einen Sub.-Knoten anhängen
            tn.Expand()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub NodeSelectieren(ByVal ID As Guid)

		' The whole tree is searched; if the ID occurs more than once the last match becomes
		' selected and is kept in aTN.
		For Each tn As TreeNode In TreeView1.Nodes
			NodeSelectieren1(tn, ID)
		Next
    End Sub

    Private Sub NodeSelectieren1(ByVal tn As TreeNode, ByVal ID As Guid)
        Try
            ' A Tag that is not a Guid throws, is ignored, and the search still descends into that
            ' node's children.
            If CType(tn.Tag, Guid) = ID Then
                TreeView1.SelectedNode = tn
                aTN = tn
            End If
        Catch ex As Exception

        End Try
        For Each SubNode As TreeNode In tn.Nodes
            NodeSelectieren1(SubNode, ID)
        Next

    End Sub

    Friend Sub TabControlAllesEinlesen(ByVal idKat As Guid, ByVal idTab As Guid)

        ' Returns before clearing, so the current tabs survive while a rebuild selects a node.
        If TabNichtAufrufen Then Exit Sub
        TabControlundLiV_Leeren()

        ' The move-up and move-down menu items are shown only in list mode.
        If TSBut_Buttons.Checked = False Then
            ContextMenuStrip1.Items("LiNachOben_TSMI").Visible = True
            ContextMenuStrip1.Items("LiNachUnten_TSMI").Visible = True
        Else
            ContextMenuStrip1.Items("LiNachOben_TSMI").Visible = False
            ContextMenuStrip1.Items("LiNachUnten_TSMI").Visible = False
        End If

        ' With no category, the tabs stay empty.
        If idKat = Guid.Empty Then
            Exit Sub
        End If

        'Register einlesen
        If TSBut_Buttons.Checked Then
            Register_Einlesen(idKat, idTab)
        Else
            ' When neither toggle is checked, nothing is loaded after clearing; the list call gets
            ' 1 and idTab but not idKat.
            If TSBut_Liste1.Checked Then
                ListView_Einlesen(1, idTab)
            End If
        End If
    End Sub

    Private Sub TabControlundLiV_Leeren()

        If But_List = True Then
            TabControl1.Visible = False
            ' Iterates a copied array so that removing pages does not alter the sequence being
            ' looped over.
            For Each savTP As TabPage In TabControl1.TabPages.Cast(Of TabPage).ToArray()
                ' This path needs a control at index 0 on every page; a page with no controls
                ' would throw here.
                For Each ctrl As Control In savTP.Controls(0).Controls
                    ctrl.Hide()
                    ctrl.Dispose()
                Next
                savTP.Controls(0).Dispose()
                TabControl1.TabPages.Remove(savTP)
                savTP.Dispose()
            Next
            TabControl1.Visible = True
        Else
            ' Here the tab page holds its controls directly, so they are disposed without a
            ' container.
            TabControl1.Visible = False
            For Each savTP As TabPage In TabControl1.TabPages.Cast(Of TabPage).ToArray()
                For Each ctrl As Control In savTP.Controls
                    ctrl.Hide()
                    ctrl.Dispose()
                Next
                TabControl1.TabPages.Remove(savTP)
                savTP.Dispose()
            Next
            TabControl1.Visible = True
        End If
    End Sub

End Class
