<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Einstellungen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Einstellungen))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rad_Hintergrund = New System.Windows.Forms.RadioButton()
        Me.rad_Vordergrund = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rad_TreeEin = New System.Windows.Forms.RadioButton()
        Me.rad_TreeAus = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.but_Passwort = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rad_HFePos_unten = New System.Windows.Forms.RadioButton()
        Me.rad_HFePos_normal = New System.Windows.Forms.RadioButton()
        Me.rad_HFePos_Maximiert = New System.Windows.Forms.RadioButton()
        Me.rad_HFePos_Letztes = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rad_AutostartJA = New System.Windows.Forms.RadioButton()
        Me.rad_AutostartNein = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TrackBarBreite = New System.Windows.Forms.TrackBar()
        Me.but_Standard = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TrackBarHoehe = New System.Windows.Forms.TrackBar()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.But_Neunummerierung = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.but_DB_Verzeichnis = New System.Windows.Forms.Button()
        Me.But_SQLDateiEinlesen = New System.Windows.Forms.Button()
        Me.Lbl_DBPfadAktuell = New System.Windows.Forms.Label()
        Me.but_PfadLoeschen = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.But_PfadDatenbank = New System.Windows.Forms.Button()
        Me.But_DBImport = New System.Windows.Forms.Button()
        Me.But_DBsichern = New System.Windows.Forms.Button()
        Me.but_komprimieren = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.but_schliessen = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBarBreite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarHoehe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(1, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(792, 440)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(784, 414)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Programmeinstellungen"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rad_Hintergrund)
        Me.GroupBox7.Controls.Add(Me.rad_Vordergrund)
        Me.GroupBox7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(6, 345)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(367, 49)
        Me.GroupBox7.TabIndex = 479
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Fenster im Vordergrund halten (bei Programmstart)"
        '
        'rad_Hintergrund
        '
        Me.rad_Hintergrund.AutoSize = True
        Me.rad_Hintergrund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_Hintergrund.Location = New System.Drawing.Point(114, 20)
        Me.rad_Hintergrund.Name = "rad_Hintergrund"
        Me.rad_Hintergrund.Size = New System.Drawing.Size(247, 17)
        Me.rad_Hintergrund.TabIndex = 9
        Me.rad_Hintergrund.Text = "Standard (andere Fenster können überlagern)"
        Me.rad_Hintergrund.UseVisualStyleBackColor = True
        '
        'rad_Vordergrund
        '
        Me.rad_Vordergrund.AutoSize = True
        Me.rad_Vordergrund.Checked = True
        Me.rad_Vordergrund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_Vordergrund.Location = New System.Drawing.Point(9, 20)
        Me.rad_Vordergrund.Name = "rad_Vordergrund"
        Me.rad_Vordergrund.Size = New System.Drawing.Size(98, 17)
        Me.rad_Vordergrund.TabIndex = 9
        Me.rad_Vordergrund.TabStop = True
        Me.rad_Vordergrund.Text = "im Vordergrund"
        Me.rad_Vordergrund.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rad_TreeEin)
        Me.GroupBox6.Controls.Add(Me.rad_TreeAus)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(388, 313)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(389, 81)
        Me.GroupBox6.TabIndex = 478
        Me.GroupBox6.TabStop = False
        '
        'rad_TreeEin
        '
        Me.rad_TreeEin.AutoSize = True
        Me.rad_TreeEin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_TreeEin.Location = New System.Drawing.Point(150, 41)
        Me.rad_TreeEin.Name = "rad_TreeEin"
        Me.rad_TreeEin.Size = New System.Drawing.Size(177, 17)
        Me.rad_TreeEin.TabIndex = 9
        Me.rad_TreeEin.Text = "zusammengeklappt (unsichtbar)"
        Me.rad_TreeEin.UseVisualStyleBackColor = True
        '
        'rad_TreeAus
        '
        Me.rad_TreeAus.AutoSize = True
        Me.rad_TreeAus.Checked = True
        Me.rad_TreeAus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_TreeAus.Location = New System.Drawing.Point(9, 41)
        Me.rad_TreeAus.Name = "rad_TreeAus"
        Me.rad_TreeAus.Size = New System.Drawing.Size(132, 17)
        Me.rad_TreeAus.TabIndex = 9
        Me.rad_TreeAus.TabStop = True
        Me.rad_TreeAus.Text = "ausgeklappt (sichtbar)"
        Me.rad_TreeAus.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(260, 15)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Bei Programmstart sind alle Hierachiegruppen"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.but_Passwort)
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(7, 269)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(366, 70)
        Me.GroupBox5.TabIndex = 477
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Passwort"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(260, 15)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Passwort für geschützte Bereiche ändern"
        '
        'but_Passwort
        '
        Me.but_Passwort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Passwort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Passwort.Location = New System.Drawing.Point(9, 38)
        Me.but_Passwort.Name = "but_Passwort"
        Me.but_Passwort.Size = New System.Drawing.Size(168, 23)
        Me.but_Passwort.TabIndex = 475
        Me.but_Passwort.Text = "Passwort ändern"
        Me.but_Passwort.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(6, 183)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(366, 80)
        Me.GroupBox4.TabIndex = 476
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Update-Prüfung"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(260, 28)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Prüfen, ob neue Updates zur Verfügung stehen und ggf. downloaden und installieren" & _
            "."
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(9, 51)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(168, 23)
        Me.Button2.TabIndex = 475
        Me.Button2.Text = "Auf Update prüfen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rad_HFePos_unten)
        Me.GroupBox3.Controls.Add(Me.rad_HFePos_normal)
        Me.GroupBox3.Controls.Add(Me.rad_HFePos_Maximiert)
        Me.GroupBox3.Controls.Add(Me.rad_HFePos_Letztes)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(366, 100)
        Me.GroupBox3.TabIndex = 474
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Größe des Hauptfensters bei Programmstart"
        '
        'rad_HFePos_unten
        '
        Me.rad_HFePos_unten.AutoSize = True
        Me.rad_HFePos_unten.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rad_HFePos_unten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_HFePos_unten.Location = New System.Drawing.Point(9, 23)
        Me.rad_HFePos_unten.Name = "rad_HFePos_unten"
        Me.rad_HFePos_unten.Size = New System.Drawing.Size(116, 17)
        Me.rad_HFePos_unten.TabIndex = 0
        Me.rad_HFePos_unten.TabStop = True
        Me.rad_HFePos_unten.Text = "normal (links unten)"
        Me.rad_HFePos_unten.UseVisualStyleBackColor = True
        '
        'rad_HFePos_normal
        '
        Me.rad_HFePos_normal.AutoSize = True
        Me.rad_HFePos_normal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rad_HFePos_normal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_HFePos_normal.Location = New System.Drawing.Point(9, 46)
        Me.rad_HFePos_normal.Name = "rad_HFePos_normal"
        Me.rad_HFePos_normal.Size = New System.Drawing.Size(73, 17)
        Me.rad_HFePos_normal.TabIndex = 1
        Me.rad_HFePos_normal.TabStop = True
        Me.rad_HFePos_normal.Text = "links oben"
        Me.rad_HFePos_normal.UseVisualStyleBackColor = True
        '
        'rad_HFePos_Maximiert
        '
        Me.rad_HFePos_Maximiert.AutoSize = True
        Me.rad_HFePos_Maximiert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rad_HFePos_Maximiert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_HFePos_Maximiert.Location = New System.Drawing.Point(9, 69)
        Me.rad_HFePos_Maximiert.Name = "rad_HFePos_Maximiert"
        Me.rad_HFePos_Maximiert.Size = New System.Drawing.Size(68, 17)
        Me.rad_HFePos_Maximiert.TabIndex = 2
        Me.rad_HFePos_Maximiert.TabStop = True
        Me.rad_HFePos_Maximiert.Text = "maximiert"
        Me.rad_HFePos_Maximiert.UseVisualStyleBackColor = True
        '
        'rad_HFePos_Letztes
        '
        Me.rad_HFePos_Letztes.AutoSize = True
        Me.rad_HFePos_Letztes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rad_HFePos_Letztes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_HFePos_Letztes.Location = New System.Drawing.Point(180, 23)
        Me.rad_HFePos_Letztes.Name = "rad_HFePos_Letztes"
        Me.rad_HFePos_Letztes.Size = New System.Drawing.Size(168, 17)
        Me.rad_HFePos_Letztes.TabIndex = 3
        Me.rad_HFePos_Letztes.TabStop = True
        Me.rad_HFePos_Letztes.Text = "wie bei letztem Programmende"
        Me.rad_HFePos_Letztes.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.rad_AutostartJA)
        Me.GroupBox2.Controls.Add(Me.rad_AutostartNein)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(366, 65)
        Me.GroupBox2.TabIndex = 474
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Autostart"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(279, 19)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Software automatisch bei Start von Windows starten."
        '
        'rad_AutostartJA
        '
        Me.rad_AutostartJA.AutoSize = True
        Me.rad_AutostartJA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rad_AutostartJA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_AutostartJA.Location = New System.Drawing.Point(9, 42)
        Me.rad_AutostartJA.Name = "rad_AutostartJA"
        Me.rad_AutostartJA.Size = New System.Drawing.Size(33, 17)
        Me.rad_AutostartJA.TabIndex = 0
        Me.rad_AutostartJA.TabStop = True
        Me.rad_AutostartJA.Text = "ja"
        Me.rad_AutostartJA.UseVisualStyleBackColor = True
        '
        'rad_AutostartNein
        '
        Me.rad_AutostartNein.AutoSize = True
        Me.rad_AutostartNein.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rad_AutostartNein.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rad_AutostartNein.Location = New System.Drawing.Point(48, 42)
        Me.rad_AutostartNein.Name = "rad_AutostartNein"
        Me.rad_AutostartNein.Size = New System.Drawing.Size(45, 17)
        Me.rad_AutostartNein.TabIndex = 1
        Me.rad_AutostartNein.TabStop = True
        Me.rad_AutostartNein.Text = "nein"
        Me.rad_AutostartNein.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TrackBarBreite)
        Me.GroupBox1.Controls.Add(Me.but_Standard)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.TrackBarHoehe)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(388, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 301)
        Me.GroupBox1.TabIndex = 473
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buttongröße"
        '
        'TrackBarBreite
        '
        Me.TrackBarBreite.Location = New System.Drawing.Point(60, 39)
        Me.TrackBarBreite.Maximum = 300
        Me.TrackBarBreite.Minimum = 10
        Me.TrackBarBreite.Name = "TrackBarBreite"
        Me.TrackBarBreite.Size = New System.Drawing.Size(300, 45)
        Me.TrackBarBreite.TabIndex = 471
        Me.TrackBarBreite.Value = 165
        '
        'but_Standard
        '
        Me.but_Standard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Standard.Location = New System.Drawing.Point(286, 0)
        Me.but_Standard.Name = "but_Standard"
        Me.but_Standard.Size = New System.Drawing.Size(94, 25)
        Me.but_Standard.TabIndex = 472
        Me.but_Standard.Text = "Standard"
        Me.but_Standard.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(60, 90)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(165, 66)
        Me.Button1.TabIndex = 467
        Me.Button1.Text = "Musterbuttontext" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Microsoft WinWord" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Buchhaltung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TrackBarHoehe
        '
        Me.TrackBarHoehe.Location = New System.Drawing.Point(9, 90)
        Me.TrackBarHoehe.Maximum = 200
        Me.TrackBarHoehe.Minimum = 10
        Me.TrackBarHoehe.Name = "TrackBarHoehe"
        Me.TrackBarHoehe.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarHoehe.Size = New System.Drawing.Size(45, 200)
        Me.TrackBarHoehe.TabIndex = 469
        Me.TrackBarHoehe.Value = 66
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.But_Neunummerierung)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.but_DB_Verzeichnis)
        Me.TabPage2.Controls.Add(Me.But_SQLDateiEinlesen)
        Me.TabPage2.Controls.Add(Me.Lbl_DBPfadAktuell)
        Me.TabPage2.Controls.Add(Me.but_PfadLoeschen)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.But_PfadDatenbank)
        Me.TabPage2.Controls.Add(Me.But_DBImport)
        Me.TabPage2.Controls.Add(Me.But_DBsichern)
        Me.TabPage2.Controls.Add(Me.but_komprimieren)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(784, 414)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Datenbank"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'But_Neunummerierung
        '
        Me.But_Neunummerierung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_Neunummerierung.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.But_Neunummerierung.Location = New System.Drawing.Point(321, 359)
        Me.But_Neunummerierung.Name = "But_Neunummerierung"
        Me.But_Neunummerierung.Size = New System.Drawing.Size(107, 45)
        Me.But_Neunummerierung.TabIndex = 469
        Me.But_Neunummerierung.Text = "Links neu nummerieren"
        Me.But_Neunummerierung.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(215, 336)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 13)
        Me.Label9.TabIndex = 468
        Me.Label9.Text = "Datenbank direkt"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(215, 250)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 13)
        Me.Label8.TabIndex = 467
        Me.Label8.Text = "Datenbank komprimieren"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 336)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 13)
        Me.Label7.TabIndex = 466
        Me.Label7.Text = "Datenbank importieren"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 250)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 13)
        Me.Label5.TabIndex = 465
        Me.Label5.Text = "Datenbank manuell sichern"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(161, 13)
        Me.Label4.TabIndex = 464
        Me.Label4.Text = "Pfad zur Datenbank ändern"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 13)
        Me.Label2.TabIndex = 464
        Me.Label2.Text = "Pfad zur Datenbank"
        '
        'but_DB_Verzeichnis
        '
        Me.but_DB_Verzeichnis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_DB_Verzeichnis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_DB_Verzeichnis.Location = New System.Drawing.Point(218, 359)
        Me.but_DB_Verzeichnis.Name = "but_DB_Verzeichnis"
        Me.but_DB_Verzeichnis.Size = New System.Drawing.Size(97, 45)
        Me.but_DB_Verzeichnis.TabIndex = 137
        Me.but_DB_Verzeichnis.Text = "Datenbank- verzeichnis"
        Me.but_DB_Verzeichnis.UseVisualStyleBackColor = True
        '
        'But_SQLDateiEinlesen
        '
        Me.But_SQLDateiEinlesen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_SQLDateiEinlesen.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.But_SQLDateiEinlesen.Location = New System.Drawing.Point(441, 359)
        Me.But_SQLDateiEinlesen.Name = "But_SQLDateiEinlesen"
        Me.But_SQLDateiEinlesen.Size = New System.Drawing.Size(107, 45)
        Me.But_SQLDateiEinlesen.TabIndex = 136
        Me.But_SQLDateiEinlesen.Text = "SQL-Datei einlesen"
        Me.But_SQLDateiEinlesen.UseVisualStyleBackColor = True
        '
        'Lbl_DBPfadAktuell
        '
        Me.Lbl_DBPfadAktuell.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_DBPfadAktuell.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Lbl_DBPfadAktuell.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_DBPfadAktuell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DBPfadAktuell.ForeColor = System.Drawing.Color.Navy
        Me.Lbl_DBPfadAktuell.Location = New System.Drawing.Point(6, 27)
        Me.Lbl_DBPfadAktuell.Name = "Lbl_DBPfadAktuell"
        Me.Lbl_DBPfadAktuell.Size = New System.Drawing.Size(769, 20)
        Me.Lbl_DBPfadAktuell.TabIndex = 121
        Me.Lbl_DBPfadAktuell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_PfadLoeschen
        '
        Me.but_PfadLoeschen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_PfadLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_PfadLoeschen.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.but_PfadLoeschen.Location = New System.Drawing.Point(6, 133)
        Me.but_PfadLoeschen.Name = "but_PfadLoeschen"
        Me.but_PfadLoeschen.Size = New System.Drawing.Size(116, 25)
        Me.but_PfadLoeschen.TabIndex = 124
        Me.but_PfadLoeschen.Text = "lokaler Standardpfad"
        Me.but_PfadLoeschen.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(771, 44)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(332, 336)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(216, 17)
        Me.Label16.TabIndex = 130
        Me.Label16.Text = "Vorsicht, nur auf Anweisung ausführen!"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(215, 266)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(220, 59)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Zur Komprimierung der Datenbank darf kein anderer User das Programm nutzen. Es wi" & _
            "rd empfohlen, die Datenbank vorher zu sichern."
        '
        'But_PfadDatenbank
        '
        Me.But_PfadDatenbank.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_PfadDatenbank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_PfadDatenbank.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.But_PfadDatenbank.Location = New System.Drawing.Point(128, 133)
        Me.But_PfadDatenbank.Name = "But_PfadDatenbank"
        Me.But_PfadDatenbank.Size = New System.Drawing.Size(205, 25)
        Me.But_PfadDatenbank.TabIndex = 120
        Me.But_PfadDatenbank.Text = "anderen Pfad zur Datenbank festlegen "
        Me.But_PfadDatenbank.UseVisualStyleBackColor = True
        '
        'But_DBImport
        '
        Me.But_DBImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_DBImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.But_DBImport.Location = New System.Drawing.Point(6, 352)
        Me.But_DBImport.Name = "But_DBImport"
        Me.But_DBImport.Size = New System.Drawing.Size(185, 52)
        Me.But_DBImport.TabIndex = 133
        Me.But_DBImport.Text = "gesicherte oder exportierte Datenbank wiederherstellen"
        Me.But_DBImport.UseVisualStyleBackColor = True
        '
        'But_DBsichern
        '
        Me.But_DBsichern.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_DBsichern.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.But_DBsichern.Location = New System.Drawing.Point(6, 266)
        Me.But_DBsichern.Name = "But_DBsichern"
        Me.But_DBsichern.Size = New System.Drawing.Size(185, 52)
        Me.But_DBsichern.TabIndex = 131
        Me.But_DBsichern.Text = "Datenbank manuell sichern"
        Me.But_DBsichern.UseVisualStyleBackColor = True
        '
        'but_komprimieren
        '
        Me.but_komprimieren.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_komprimieren.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.but_komprimieren.Location = New System.Drawing.Point(441, 266)
        Me.but_komprimieren.Name = "but_komprimieren"
        Me.but_komprimieren.Size = New System.Drawing.Size(107, 59)
        Me.but_komprimieren.TabIndex = 125
        Me.but_komprimieren.Text = "Datenbank komprimieren und reparieren"
        Me.but_komprimieren.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_komprimieren.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LabelVersion)
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Controls.Add(Me.LinkLabel1)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(784, 414)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "über.."
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(318, 129)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(42, 13)
        Me.LabelVersion.TabIndex = 2
        Me.LabelVersion.Text = "Version"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(302, 273)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(194, 88)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(318, 209)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(78, 13)
        Me.LinkLabel1.TabIndex = 11
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.elrador.example"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(318, 105)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(241, 24)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "ELRADOR Starter"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(318, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(169, 68)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "© 2011-2017 Urheberrecht " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "bei W. Vellavo, Musterstadt"
        '
        'but_schliessen
        '
        Me.but_schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_schliessen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_schliessen.Location = New System.Drawing.Point(707, 458)
        Me.but_schliessen.Name = "but_schliessen"
        Me.but_schliessen.Size = New System.Drawing.Size(75, 23)
        Me.but_schliessen.TabIndex = 1
        Me.but_schliessen.Text = "Schließen"
        Me.but_schliessen.UseVisualStyleBackColor = True
        '
        'Form_Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 493)
        Me.Controls.Add(Me.but_schliessen)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Einstellungen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackBarBreite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarHoehe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents rad_HFePos_normal As System.Windows.Forms.RadioButton
    Friend WithEvents rad_HFePos_Letztes As System.Windows.Forms.RadioButton
    Friend WithEvents rad_HFePos_Maximiert As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents but_DB_Verzeichnis As System.Windows.Forms.Button
    Friend WithEvents But_SQLDateiEinlesen As System.Windows.Forms.Button
    Friend WithEvents Lbl_DBPfadAktuell As System.Windows.Forms.Label
    Friend WithEvents but_PfadLoeschen As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents But_PfadDatenbank As System.Windows.Forms.Button
    Friend WithEvents But_DBImport As System.Windows.Forms.Button
    Friend WithEvents But_DBsichern As System.Windows.Forms.Button
    Friend WithEvents but_komprimieren As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents but_schliessen As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents rad_AutostartJA As System.Windows.Forms.RadioButton
    Friend WithEvents rad_AutostartNein As System.Windows.Forms.RadioButton
    Friend WithEvents TrackBarHoehe As System.Windows.Forms.TrackBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents but_Standard As System.Windows.Forms.Button
    Friend WithEvents TrackBarBreite As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents But_Neunummerierung As System.Windows.Forms.Button
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents but_Passwort As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents rad_TreeEin As System.Windows.Forms.RadioButton
    Friend WithEvents rad_TreeAus As System.Windows.Forms.RadioButton
    Friend WithEvents rad_HFePos_unten As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rad_Hintergrund As System.Windows.Forms.RadioButton
    Friend WithEvents rad_Vordergrund As System.Windows.Forms.RadioButton
End Class
