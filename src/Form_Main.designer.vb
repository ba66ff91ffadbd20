Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LinkEintragHinzufügenTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkAendernTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkLoeschenTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiNachOben_TSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiNachUnten_TSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegisterHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterUmbenennenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterNachVornToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterNachHintenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip_Baum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMI_Neu_gleicheEbene = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Neu_untergeordnet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Aendern = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Loeschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.NachObenVerschiebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NachUntenVerschiebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.TSB_Collapse = New System.Windows.Forms.ToolStripButton()
        Me.TSB_expand = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.TSB_NeuBaumEintrag = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.TSB_TopMost = New System.Windows.Forms.ToolStripButton()
        Me.TSB_BaumSichtbar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.TSB_anordnen = New System.Windows.Forms.ToolStripButton()
        Me.TSMI_alle_oeffnen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.TS_NeuRegister = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBut_NeuLink = New System.Windows.Forms.ToolStripButton()
        Me.TSBut_Einstellungen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBut_Buttons = New System.Windows.Forms.ToolStripButton()
        Me.TSBut_Liste1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Schloss = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBut_Explorer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.TSB_PositionSpeichern = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.Liste3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Liste2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Liste1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip_Baum.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LinkEintragHinzufügenTSMI, Me.LinkAendernTSMI, Me.LinkLoeschenTSMI, Me.LiNachOben_TSMI, Me.LiNachUnten_TSMI, Me.ToolStripSeparator1, Me.RegisterHinzufügenToolStripMenuItem, Me.RegisterUmbenennenToolStripMenuItem, Me.RegisterLöschenToolStripMenuItem, Me.RegisterNachVornToolStripMenuItem, Me.RegisterNachHintenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(183, 230)
        '
        'LinkEintragHinzufügenTSMI
        '
        Me.LinkEintragHinzufügenTSMI.Image = My.Resources.Resources.link_add
        Me.LinkEintragHinzufügenTSMI.Name = "LinkEintragHinzufügenTSMI"
        Me.LinkEintragHinzufügenTSMI.Size = New System.Drawing.Size(182, 22)
        Me.LinkEintragHinzufügenTSMI.Text = "Link hinzufügen"
        '
        'LinkAendernTSMI
        '
        Me.LinkAendernTSMI.Image = My.Resources.Resources.link_edit
        Me.LinkAendernTSMI.Name = "LinkAendernTSMI"
        Me.LinkAendernTSMI.Size = New System.Drawing.Size(182, 22)
        Me.LinkAendernTSMI.Text = "Link ändern"
        '
        'LinkLoeschenTSMI
        '
        Me.LinkLoeschenTSMI.Image = My.Resources.Resources.link_delete
        Me.LinkLoeschenTSMI.Name = "LinkLoeschenTSMI"
        Me.LinkLoeschenTSMI.Size = New System.Drawing.Size(182, 22)
        Me.LinkLoeschenTSMI.Text = "Link löschen"
        '
        'LiNachOben_TSMI
        '
        Me.LiNachOben_TSMI.Image = My.Resources.Resources._112_UpArrowLong_Blue_16x16_72
        Me.LiNachOben_TSMI.Name = "LiNachOben_TSMI"
        Me.LiNachOben_TSMI.Size = New System.Drawing.Size(182, 22)
        Me.LiNachOben_TSMI.Text = "Link nach oben"
        '
        'LiNachUnten_TSMI
        '
        Me.LiNachUnten_TSMI.Image = My.Resources.Resources._112_DownArrowLong_Blue_16x16_72
        Me.LiNachUnten_TSMI.Name = "LiNachUnten_TSMI"
        Me.LiNachUnten_TSMI.Size = New System.Drawing.Size(182, 22)
        Me.LiNachUnten_TSMI.Text = "Link nach unten"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'RegisterHinzufügenToolStripMenuItem
        '
        Me.RegisterHinzufügenToolStripMenuItem.Image = My.Resources.Resources.tab_add
        Me.RegisterHinzufügenToolStripMenuItem.Name = "RegisterHinzufügenToolStripMenuItem"
        Me.RegisterHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RegisterHinzufügenToolStripMenuItem.Text = "Register hinzufügen"
        '
        'RegisterUmbenennenToolStripMenuItem
        '
        Me.RegisterUmbenennenToolStripMenuItem.Image = My.Resources.Resources.tab_edit
        Me.RegisterUmbenennenToolStripMenuItem.Name = "RegisterUmbenennenToolStripMenuItem"
        Me.RegisterUmbenennenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RegisterUmbenennenToolStripMenuItem.Text = "Register ändern"
        '
        'RegisterLöschenToolStripMenuItem
        '
        Me.RegisterLöschenToolStripMenuItem.Image = My.Resources.Resources.tab_delete
        Me.RegisterLöschenToolStripMenuItem.Name = "RegisterLöschenToolStripMenuItem"
        Me.RegisterLöschenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RegisterLöschenToolStripMenuItem.Text = "Register löschen"
        '
        'RegisterNachVornToolStripMenuItem
        '
        Me.RegisterNachVornToolStripMenuItem.Image = My.Resources.Resources._112_LeftArrowLong_Grey_16x16_72
        Me.RegisterNachVornToolStripMenuItem.Name = "RegisterNachVornToolStripMenuItem"
        Me.RegisterNachVornToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RegisterNachVornToolStripMenuItem.Text = "Register nach vorn"
        '
        'RegisterNachHintenToolStripMenuItem
        '
        Me.RegisterNachHintenToolStripMenuItem.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.RegisterNachHintenToolStripMenuItem.Name = "RegisterNachHintenToolStripMenuItem"
        Me.RegisterNachHintenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RegisterNachHintenToolStripMenuItem.Text = "Register nach hinten"
        '
        'TabControl1
        '
        Me.TabControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(712, 352)
        Me.TabControl1.TabIndex = 16
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "CLSDFOLD.ICO")
        Me.ImageList1.Images.SetKeyName(1, "OPENFOLD.ICO")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 2)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer1.Panel1MinSize = 185
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip4)
        Me.SplitContainer1.Size = New System.Drawing.Size(969, 402)
        Me.SplitContainer1.SplitterDistance = 253
        Me.SplitContainer1.TabIndex = 17
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip_Baum
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 1
        Me.TreeView1.Size = New System.Drawing.Size(253, 352)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuStrip_Baum
        '
        Me.ContextMenuStrip_Baum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Neu_gleicheEbene, Me.TSMI_Neu_untergeordnet, Me.ToolStripSeparator2, Me.TSMI_Aendern, Me.ToolStripSeparator3, Me.TSMI_Loeschen, Me.ToolStripSeparator9, Me.NachObenVerschiebenToolStripMenuItem, Me.NachUntenVerschiebenToolStripMenuItem})
        Me.ContextMenuStrip_Baum.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip_Baum.Size = New System.Drawing.Size(234, 154)
        '
        'TSMI_Neu_gleicheEbene
        '
        Me.TSMI_Neu_gleicheEbene.Image = My.Resources.Resources._112_DownArrowShort_Green_16x16_72
        Me.TSMI_Neu_gleicheEbene.Name = "TSMI_Neu_gleicheEbene"
        Me.TSMI_Neu_gleicheEbene.Size = New System.Drawing.Size(233, 22)
        Me.TSMI_Neu_gleicheEbene.Text = "Neu auf gleicher Ebene"
        '
        'TSMI_Neu_untergeordnet
        '
        Me.TSMI_Neu_untergeordnet.Image = My.Resources.Resources._112_RightArrowShort_Green_16x16_72
        Me.TSMI_Neu_untergeordnet.Name = "TSMI_Neu_untergeordnet"
        Me.TSMI_Neu_untergeordnet.Size = New System.Drawing.Size(233, 22)
        Me.TSMI_Neu_untergeordnet.Text = "Neu in untergeordneter Ebene"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(230, 6)
        '
        'TSMI_Aendern
        '
        Me.TSMI_Aendern.Image = My.Resources.Resources.RenameFolderHS
        Me.TSMI_Aendern.Name = "TSMI_Aendern"
        Me.TSMI_Aendern.Size = New System.Drawing.Size(233, 22)
        Me.TSMI_Aendern.Text = "Ändern"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(230, 6)
        '
        'TSMI_Loeschen
        '
        Me.TSMI_Loeschen.Image = My.Resources.Resources.delete_12x12
        Me.TSMI_Loeschen.Name = "TSMI_Loeschen"
        Me.TSMI_Loeschen.Size = New System.Drawing.Size(233, 22)
        Me.TSMI_Loeschen.Text = "Löschen"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(230, 6)
        '
        'NachObenVerschiebenToolStripMenuItem
        '
        Me.NachObenVerschiebenToolStripMenuItem.Image = My.Resources.Resources._112_UpArrowLong_Blue_16x16_72
        Me.NachObenVerschiebenToolStripMenuItem.Name = "NachObenVerschiebenToolStripMenuItem"
        Me.NachObenVerschiebenToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.NachObenVerschiebenToolStripMenuItem.Text = "nach oben verschieben"
        '
        'NachUntenVerschiebenToolStripMenuItem
        '
        Me.NachUntenVerschiebenToolStripMenuItem.Image = My.Resources.Resources._112_DownArrowLong_Blue_16x16_72
        Me.NachUntenVerschiebenToolStripMenuItem.Name = "NachUntenVerschiebenToolStripMenuItem"
        Me.NachUntenVerschiebenToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.NachUntenVerschiebenToolStripMenuItem.Text = "nach unten verschieben"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel4, Me.TSB_Collapse, Me.TSB_expand})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.ShowItemToolTips = False
        Me.ToolStrip2.Size = New System.Drawing.Size(253, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripLabel1.Text = " Kategorie"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(19, 22)
        Me.ToolStripLabel4.Text = "    "
        '
        'TSB_Collapse
        '
        Me.TSB_Collapse.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSB_Collapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Collapse.Image = CType(resources.GetObject("TSB_Collapse.Image"), System.Drawing.Image)
        Me.TSB_Collapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Collapse.Name = "TSB_Collapse"
        Me.TSB_Collapse.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Collapse.Text = "ToolStripButton1"
        '
        'TSB_expand
        '
        Me.TSB_expand.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSB_expand.Image = CType(resources.GetObject("TSB_expand.Image"), System.Drawing.Image)
        Me.TSB_expand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_expand.Name = "TSB_expand"
        Me.TSB_expand.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_NeuBaumEintrag})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 377)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.ShowItemToolTips = False
        Me.ToolStrip3.Size = New System.Drawing.Size(253, 25)
        Me.ToolStrip3.TabIndex = 2
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'TSB_NeuBaumEintrag
        '
        Me.TSB_NeuBaumEintrag.Image = My.Resources.Resources.add
        Me.TSB_NeuBaumEintrag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_NeuBaumEintrag.Name = "TSB_NeuBaumEintrag"
        Me.TSB_NeuBaumEintrag.Size = New System.Drawing.Size(132, 22)
        Me.TSB_NeuBaumEintrag.Text = "Neuer Haupteintrag"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.TSB_TopMost, Me.TSB_BaumSichtbar, Me.ToolStripSeparator10, Me.ToolStripLabel3, Me.TSB_anordnen, Me.TSMI_alle_oeffnen})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(712, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(37, 22)
        Me.ToolStripLabel2.Text = " Links"
        '
        'TSB_TopMost
        '
        Me.TSB_TopMost.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSB_TopMost.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_TopMost.Image = My.Resources.Resources.SendToBackHS
        Me.TSB_TopMost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_TopMost.Name = "TSB_TopMost"
        Me.TSB_TopMost.Size = New System.Drawing.Size(23, 22)
        Me.TSB_TopMost.ToolTipText = "Fenster immer im Vordergrund"
        '
        'TSB_BaumSichtbar
        '
        Me.TSB_BaumSichtbar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSB_BaumSichtbar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_BaumSichtbar.Image = My.Resources.Resources.application_side_contract
        Me.TSB_BaumSichtbar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_BaumSichtbar.Name = "TSB_BaumSichtbar"
        Me.TSB_BaumSichtbar.Size = New System.Drawing.Size(23, 22)
        Me.TSB_BaumSichtbar.ToolTipText = "Kategorienbaum unsichtbar"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(76, 22)
        Me.ToolStripLabel3.Text = "                       "
        '
        'TSB_anordnen
        '
        Me.TSB_anordnen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSB_anordnen.Image = My.Resources.Resources.WindowsHS
        Me.TSB_anordnen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_anordnen.Name = "TSB_anordnen"
        Me.TSB_anordnen.Size = New System.Drawing.Size(78, 22)
        Me.TSB_anordnen.Text = "anordnen"
        '
        'TSMI_alle_oeffnen
        '
        Me.TSMI_alle_oeffnen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSMI_alle_oeffnen.Image = My.Resources.Resources.application_cascade
        Me.TSMI_alle_oeffnen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSMI_alle_oeffnen.Name = "TSMI_alle_oeffnen"
        Me.TSMI_alle_oeffnen.Size = New System.Drawing.Size(89, 22)
        Me.TSMI_alle_oeffnen.Text = "alle öffnen  "
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_NeuRegister, Me.ToolStripSeparator5, Me.TSBut_NeuLink, Me.TSBut_Einstellungen, Me.ToolStripSeparator4, Me.TSBut_Buttons, Me.TSBut_Liste1, Me.ToolStripSeparator6, Me.TSB_Schloss, Me.ToolStripSeparator8, Me.TSBut_Explorer, Me.ToolStripSeparator7, Me.ToolStripButton4, Me.TSB_PositionSpeichern, Me.ToolStripButton1})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 377)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.ShowItemToolTips = False
        Me.ToolStrip4.Size = New System.Drawing.Size(712, 25)
        Me.ToolStrip4.TabIndex = 18
        '
        'TS_NeuRegister
        '
        Me.TS_NeuRegister.Image = My.Resources.Resources.InsertTabControlHS
        Me.TS_NeuRegister.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_NeuRegister.Name = "TS_NeuRegister"
        Me.TS_NeuRegister.Size = New System.Drawing.Size(105, 22)
        Me.TS_NeuRegister.Text = "Neues Register"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'TSBut_NeuLink
        '
        Me.TSBut_NeuLink.Image = My.Resources.Resources.link_add
        Me.TSBut_NeuLink.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBut_NeuLink.Name = "TSBut_NeuLink"
        Me.TSBut_NeuLink.Size = New System.Drawing.Size(82, 22)
        Me.TSBut_NeuLink.Text = "neuer Link"
        '
        'TSBut_Einstellungen
        '
        Me.TSBut_Einstellungen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBut_Einstellungen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBut_Einstellungen.Image = My.Resources.Resources.cog
        Me.TSBut_Einstellungen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBut_Einstellungen.Name = "TSBut_Einstellungen"
        Me.TSBut_Einstellungen.Size = New System.Drawing.Size(23, 22)
        Me.TSBut_Einstellungen.Text = "Einstellungen"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'TSBut_Buttons
        '
        Me.TSBut_Buttons.Checked = True
        Me.TSBut_Buttons.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSBut_Buttons.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSBut_Buttons.Image = CType(resources.GetObject("TSBut_Buttons.Image"), System.Drawing.Image)
        Me.TSBut_Buttons.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBut_Buttons.Name = "TSBut_Buttons"
        Me.TSBut_Buttons.Size = New System.Drawing.Size(52, 22)
        Me.TSBut_Buttons.Text = "Buttons"
        '
        'TSBut_Liste1
        '
        Me.TSBut_Liste1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSBut_Liste1.Image = CType(resources.GetObject("TSBut_Liste1.Image"), System.Drawing.Image)
        Me.TSBut_Liste1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBut_Liste1.Name = "TSBut_Liste1"
        Me.TSBut_Liste1.Size = New System.Drawing.Size(35, 22)
        Me.TSBut_Liste1.Text = "Liste"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Schloss
        '
        Me.TSB_Schloss.Image = My.Resources.Resources.SecurityLock
        Me.TSB_Schloss.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Schloss.Name = "TSB_Schloss"
        Me.TSB_Schloss.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'TSBut_Explorer
        '
        Me.TSBut_Explorer.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBut_Explorer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBut_Explorer.Image = CType(resources.GetObject("TSBut_Explorer.Image"), System.Drawing.Image)
        Me.TSBut_Explorer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBut_Explorer.Name = "TSBut_Explorer"
        Me.TSBut_Explorer.Size = New System.Drawing.Size(23, 22)
        Me.TSBut_Explorer.Text = "ToolStripButton1"
        Me.TSBut_Explorer.ToolTipText = "Explorer"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        '
        'TSB_PositionSpeichern
        '
        Me.TSB_PositionSpeichern.Image = My.Resources.Resources.disk_multiple
        Me.TSB_PositionSpeichern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_PositionSpeichern.Name = "TSB_PositionSpeichern"
        Me.TSB_PositionSpeichern.Size = New System.Drawing.Size(100, 22)
        Me.TSB_PositionSpeichern.Text = "Pos speichern"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.EntityDataModel_entity_type_16x16
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.Visible = False
        '
        'Liste3ToolStripMenuItem
        '
        Me.Liste3ToolStripMenuItem.Name = "Liste3ToolStripMenuItem"
        Me.Liste3ToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.Liste3ToolStripMenuItem.Text = "Liste3"
        '
        'Liste2ToolStripMenuItem
        '
        Me.Liste2ToolStripMenuItem.Name = "Liste2ToolStripMenuItem"
        Me.Liste2ToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.Liste2ToolStripMenuItem.Text = "Liste2"
        '
        'Liste1ToolStripMenuItem
        '
        Me.Liste1ToolStripMenuItem.Name = "Liste1ToolStripMenuItem"
        Me.Liste1ToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.Liste1ToolStripMenuItem.Text = "Liste1"
        '
        'ButtonsToolStripMenuItem
        '
        Me.ButtonsToolStripMenuItem.Name = "ButtonsToolStripMenuItem"
        Me.ButtonsToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.ButtonsToolStripMenuItem.Text = "Buttons"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Red
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(969, 2)
        Me.Panel1.TabIndex = 18
        Me.Panel1.Visible = False
        '
        'Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(969, 404)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 100)
        Me.Name = "Form_Main"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Starter"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip_Baum.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
