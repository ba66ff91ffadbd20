<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Link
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Link))
        Me.but_PfadWaehlen = New System.Windows.Forms.Button()
        Me.lbl_Loeschfrage = New System.Windows.Forms.Label()
        Me.but_Loeschen = New System.Windows.Forms.Button()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.but_OK = New System.Windows.Forms.Button()
        Me.but_Aufrufen = New System.Windows.Forms.Button()
        Me.but_DateiWaehlen = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Link = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_sText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.but_mailto = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.comGRegister = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.but_ProgrammWaehlen = New System.Windows.Forms.Button()
        Me.chk_gesperrt = New System.Windows.Forms.CheckBox()
        Me.txt_Bemerkung = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.but_paste = New System.Windows.Forms.Button()
        Me.but_URL = New System.Windows.Forms.Button()
        Me.but_GottButton = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_PfadWaehlen
        '
        Me.but_PfadWaehlen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_PfadWaehlen.Image = My.Resources.Resources.FolderOpen_16x16_72
        Me.but_PfadWaehlen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_PfadWaehlen.Location = New System.Drawing.Point(228, 152)
        Me.but_PfadWaehlen.Name = "but_PfadWaehlen"
        Me.but_PfadWaehlen.Size = New System.Drawing.Size(102, 25)
        Me.but_PfadWaehlen.TabIndex = 3
        Me.but_PfadWaehlen.Text = "Ordner wählen"
        Me.but_PfadWaehlen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_PfadWaehlen.UseVisualStyleBackColor = True
        '
        'lbl_Loeschfrage
        '
        Me.lbl_Loeschfrage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Loeschfrage.AutoSize = True
        Me.lbl_Loeschfrage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Loeschfrage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbl_Loeschfrage.Location = New System.Drawing.Point(348, 311)
        Me.lbl_Loeschfrage.Name = "lbl_Loeschfrage"
        Me.lbl_Loeschfrage.Size = New System.Drawing.Size(102, 15)
        Me.lbl_Loeschfrage.TabIndex = 23
        Me.lbl_Loeschfrage.Text = "wirklich löschen?"
        Me.lbl_Loeschfrage.Visible = False
        '
        'but_Loeschen
        '
        Me.but_Loeschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_Loeschen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Loeschen.ForeColor = System.Drawing.Color.DarkRed
        Me.but_Loeschen.Location = New System.Drawing.Point(12, 307)
        Me.but_Loeschen.Name = "but_Loeschen"
        Me.but_Loeschen.Size = New System.Drawing.Size(75, 23)
        Me.but_Loeschen.TabIndex = 13
        Me.but_Loeschen.TabStop = False
        Me.but_Loeschen.Text = "Löschen"
        Me.but_Loeschen.UseVisualStyleBackColor = True
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Abbrechen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Abbrechen.Location = New System.Drawing.Point(537, 307)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(75, 23)
        Me.but_Abbrechen.TabIndex = 12
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.UseVisualStyleBackColor = True
        '
        'but_OK
        '
        Me.but_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_OK.Location = New System.Drawing.Point(456, 307)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(75, 23)
        Me.but_OK.TabIndex = 11
        Me.but_OK.Text = "OK"
        Me.but_OK.UseVisualStyleBackColor = True
        '
        'but_Aufrufen
        '
        Me.but_Aufrufen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Aufrufen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Aufrufen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Aufrufen.ForeColor = System.Drawing.Color.Black
        Me.but_Aufrufen.Image = My.Resources.Resources.PlayHS
        Me.but_Aufrufen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_Aufrufen.Location = New System.Drawing.Point(545, 152)
        Me.but_Aufrufen.Name = "but_Aufrufen"
        Me.but_Aufrufen.Size = New System.Drawing.Size(67, 25)
        Me.but_Aufrufen.TabIndex = 7
        Me.but_Aufrufen.Text = "aufrufen"
        Me.but_Aufrufen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_Aufrufen.UseVisualStyleBackColor = True
        '
        'but_DateiWaehlen
        '
        Me.but_DateiWaehlen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_DateiWaehlen.Image = My.Resources.Resources.DocumentHS
        Me.but_DateiWaehlen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_DateiWaehlen.Location = New System.Drawing.Point(132, 152)
        Me.but_DateiWaehlen.Name = "but_DateiWaehlen"
        Me.but_DateiWaehlen.Size = New System.Drawing.Size(90, 25)
        Me.but_DateiWaehlen.TabIndex = 2
        Me.but_DateiWaehlen.Text = "Datei wählen"
        Me.but_DateiWaehlen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_DateiWaehlen.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "URL, Pfad, Datei, Mailadresse (mailto:  voranstellen)"
        '
        'txt_Link
        '
        Me.txt_Link.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Link.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Link.Location = New System.Drawing.Point(12, 125)
        Me.txt_Link.MaxLength = 255
        Me.txt_Link.Name = "txt_Link"
        Me.txt_Link.Size = New System.Drawing.Size(600, 21)
        Me.txt_Link.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 198)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Buttontext"
        '
        'txt_sText
        '
        Me.txt_sText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_sText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sText.Location = New System.Drawing.Point(12, 214)
        Me.txt_sText.MaxLength = 255
        Me.txt_sText.Multiline = True
        Me.txt_sText.Name = "txt_sText"
        Me.txt_sText.Size = New System.Drawing.Size(283, 52)
        Me.txt_sText.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(5)
        Me.Label3.Size = New System.Drawing.Size(624, 39)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Verknüpfung zu " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "einer Datei, einem Programm (.exe), einer Internetadresse, einem Ordner."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'but_mailto
        '
        Me.but_mailto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_mailto.Image = My.Resources.Resources.EnvelopeHS
        Me.but_mailto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_mailto.Location = New System.Drawing.Point(398, 152)
        Me.but_mailto.Name = "but_mailto"
        Me.but_mailto.Size = New System.Drawing.Size(60, 25)
        Me.but_mailto.TabIndex = 5
        Me.but_mailto.Text = "mailto:"
        Me.but_mailto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_mailto.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(584, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 39)
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'comGRegister
        '
        Me.comGRegister.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comGRegister.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comGRegister.FormattingEnabled = True
        Me.comGRegister.Location = New System.Drawing.Point(12, 66)
        Me.comGRegister.Name = "comGRegister"
        Me.comGRegister.Size = New System.Drawing.Size(283, 23)
        Me.comGRegister.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Register"
        '
        'but_ProgrammWaehlen
        '
        Me.but_ProgrammWaehlen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_ProgrammWaehlen.Image = My.Resources.Resources.AppWindow
        Me.but_ProgrammWaehlen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_ProgrammWaehlen.Location = New System.Drawing.Point(12, 152)
        Me.but_ProgrammWaehlen.Name = "but_ProgrammWaehlen"
        Me.but_ProgrammWaehlen.Size = New System.Drawing.Size(114, 25)
        Me.but_ProgrammWaehlen.TabIndex = 1
        Me.but_ProgrammWaehlen.Text = "Programm wählen"
        Me.but_ProgrammWaehlen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_ProgrammWaehlen.UseVisualStyleBackColor = True
        '
        'chk_gesperrt
        '
        Me.chk_gesperrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_gesperrt.AutoSize = True
        Me.chk_gesperrt.Location = New System.Drawing.Point(12, 276)
        Me.chk_gesperrt.Name = "chk_gesperrt"
        Me.chk_gesperrt.Size = New System.Drawing.Size(116, 17)
        Me.chk_gesperrt.TabIndex = 10
        Me.chk_gesperrt.Text = "kennwortgeschützt"
        Me.chk_gesperrt.UseVisualStyleBackColor = True
        '
        'txt_Bemerkung
        '
        Me.txt_Bemerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Bemerkung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bemerkung.Location = New System.Drawing.Point(301, 214)
        Me.txt_Bemerkung.MaxLength = 255
        Me.txt_Bemerkung.Multiline = True
        Me.txt_Bemerkung.Name = "txt_Bemerkung"
        Me.txt_Bemerkung.Size = New System.Drawing.Size(311, 52)
        Me.txt_Bemerkung.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(298, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Bemerkung"
        '
        'but_paste
        '
        Me.but_paste.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_paste.Image = My.Resources.Resources.PasteHS
        Me.but_paste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_paste.Location = New System.Drawing.Point(464, 152)
        Me.but_paste.Name = "but_paste"
        Me.but_paste.Size = New System.Drawing.Size(75, 25)
        Me.but_paste.TabIndex = 6
        Me.but_paste.Text = "einfügen"
        Me.but_paste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_paste.UseVisualStyleBackColor = True
        '
        'but_URL
        '
        Me.but_URL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_URL.Image = My.Resources.Resources.InsertHyperlinkHS
        Me.but_URL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_URL.Location = New System.Drawing.Point(336, 152)
        Me.but_URL.Name = "but_URL"
        Me.but_URL.Size = New System.Drawing.Size(56, 25)
        Me.but_URL.TabIndex = 4
        Me.but_URL.Text = "URL"
        Me.but_URL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_URL.UseVisualStyleBackColor = True
        '
        'but_GottButton
        '
        Me.but_GottButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_GottButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_GottButton.Location = New System.Drawing.Point(12, 307)
        Me.but_GottButton.Name = "but_GottButton"
        Me.but_GottButton.Size = New System.Drawing.Size(218, 23)
        Me.but_GottButton.TabIndex = 33
        Me.but_GottButton.TabStop = False
        Me.but_GottButton.Text = "Button ""alle Systemeinstellungen"" erstellen"
        Me.but_GottButton.UseVisualStyleBackColor = True
        '
        'Form_Link
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 342)
        Me.Controls.Add(Me.but_URL)
        Me.Controls.Add(Me.but_paste)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_Bemerkung)
        Me.Controls.Add(Me.chk_gesperrt)
        Me.Controls.Add(Me.but_ProgrammWaehlen)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.comGRegister)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.but_mailto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.but_PfadWaehlen)
        Me.Controls.Add(Me.lbl_Loeschfrage)
        Me.Controls.Add(Me.but_Loeschen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_OK)
        Me.Controls.Add(Me.but_Aufrufen)
        Me.Controls.Add(Me.but_DateiWaehlen)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Link)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_sText)
        Me.Controls.Add(Me.but_GottButton)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 380)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 380)
        Me.Name = "Form_Link"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Link"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents but_PfadWaehlen As System.Windows.Forms.Button
    Friend WithEvents lbl_Loeschfrage As System.Windows.Forms.Label
    Friend WithEvents but_Loeschen As System.Windows.Forms.Button
    Friend WithEvents but_Abbrechen As System.Windows.Forms.Button
    Friend WithEvents but_OK As System.Windows.Forms.Button
    Friend WithEvents but_Aufrufen As System.Windows.Forms.Button
    Friend WithEvents but_DateiWaehlen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_Link As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_sText As System.Windows.Forms.TextBox
    Friend WithEvents but_mailto As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents comGRegister As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents but_ProgrammWaehlen As System.Windows.Forms.Button
    Friend WithEvents chk_gesperrt As System.Windows.Forms.CheckBox
    Friend WithEvents txt_Bemerkung As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents but_paste As System.Windows.Forms.Button
    Friend WithEvents but_URL As System.Windows.Forms.Button
    Friend WithEvents but_GottButton As System.Windows.Forms.Button

End Class
