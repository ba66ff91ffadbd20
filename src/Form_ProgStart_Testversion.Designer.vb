<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ProgStart_Testversion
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
        Me.PanelLinks = New System.Windows.Forms.Panel()
        Me.PanelUnten = New System.Windows.Forms.Panel()
        Me.but_Registrieren = New System.Windows.Forms.Button()
        Me.But_Produktpage = New System.Windows.Forms.Button()
        Me.but_OK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lil_www = New System.Windows.Forms.LinkLabel()
        Me.LiL_eMail = New System.Windows.Forms.LinkLabel()
        Me.Label_UsedDays = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.com_FunArt = New System.Windows.Forms.ComboBox()
        Me.But_Verlaengerung = New System.Windows.Forms.Button()
        Me.PanelUnten.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLinks
        '
        Me.PanelLinks.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PanelLinks.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLinks.Location = New System.Drawing.Point(0, 0)
        Me.PanelLinks.Name = "PanelLinks"
        Me.PanelLinks.Size = New System.Drawing.Size(51, 450)
        Me.PanelLinks.TabIndex = 1
        '
        'PanelUnten
        '
        Me.PanelUnten.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelUnten.Controls.Add(Me.but_Registrieren)
        Me.PanelUnten.Controls.Add(Me.But_Produktpage)
        Me.PanelUnten.Controls.Add(Me.but_OK)
        Me.PanelUnten.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelUnten.Location = New System.Drawing.Point(0, 450)
        Me.PanelUnten.Name = "PanelUnten"
        Me.PanelUnten.Size = New System.Drawing.Size(549, 36)
        Me.PanelUnten.TabIndex = 2
        '
        'but_Registrieren
        '
        Me.but_Registrieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_Registrieren.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Registrieren.Location = New System.Drawing.Point(309, 7)
        Me.but_Registrieren.Name = "but_Registrieren"
        Me.but_Registrieren.Size = New System.Drawing.Size(121, 23)
        Me.but_Registrieren.TabIndex = 5
        Me.but_Registrieren.Text = "Lizenzkey erfassen"
        Me.but_Registrieren.UseVisualStyleBackColor = True
        '
        'But_Produktpage
        '
        Me.But_Produktpage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.But_Produktpage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_Produktpage.Location = New System.Drawing.Point(5, 7)
        Me.But_Produktpage.Name = "But_Produktpage"
        Me.But_Produktpage.Size = New System.Drawing.Size(300, 23)
        Me.But_Produktpage.TabIndex = 4
        Me.But_Produktpage.Text = "Produktseite mit aktuellen Infos, Preisliste, Bestellmöglichkeit"
        Me.But_Produktpage.UseVisualStyleBackColor = True
        '
        'but_OK
        '
        Me.but_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_OK.Location = New System.Drawing.Point(433, 7)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(113, 23)
        Me.but_OK.TabIndex = 3
        Me.but_OK.Text = "weiter testen"
        Me.but_OK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 417)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(162, 26)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Copyright (c) 2011-2017" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Caldaro Vellavo, Musterstadt"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(344, 416)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "E-Mail:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Internet:"
        '
        'Lil_www
        '
        Me.Lil_www.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lil_www.AutoSize = True
        Me.Lil_www.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lil_www.Location = New System.Drawing.Point(405, 430)
        Me.Lil_www.Name = "Lil_www"
        Me.Lil_www.Size = New System.Drawing.Size(126, 13)
        Me.Lil_www.TabIndex = 6
        Me.Lil_www.TabStop = True
        Me.Lil_www.Text = "http://www.elrador.example"
        '
        'LiL_eMail
        '
        Me.LiL_eMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LiL_eMail.AutoSize = True
        Me.LiL_eMail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LiL_eMail.Location = New System.Drawing.Point(405, 416)
        Me.LiL_eMail.Name = "LiL_eMail"
        Me.LiL_eMail.Size = New System.Drawing.Size(89, 13)
        Me.LiL_eMail.TabIndex = 6
        Me.LiL_eMail.TabStop = True
        Me.LiL_eMail.Text = "info@elrador.example"
        '
        'Label_UsedDays
        '
        Me.Label_UsedDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_UsedDays.AutoSize = True
        Me.Label_UsedDays.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_UsedDays.Location = New System.Drawing.Point(60, 357)
        Me.Label_UsedDays.Name = "Label_UsedDays"
        Me.Label_UsedDays.Size = New System.Drawing.Size(258, 13)
        Me.Label_UsedDays.TabIndex = 10
        Me.Label_UsedDays.Text = "Bisher getestet an 0 von insgesamt 0 Tagen"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(60, 382)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(328, 26)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Einfache und schnelle Produktaktivierung per Lizenzkey."
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.Ivory
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(51, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.ShowSelectionMargin = True
        Me.RichTextBox1.Size = New System.Drawing.Size(498, 323)
        Me.RichTextBox1.TabIndex = 12
        Me.RichTextBox1.Text = ""
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(60, 333)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Sie testen Version:"
        '
        'com_FunArt
        '
        Me.com_FunArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.com_FunArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com_FunArt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.com_FunArt.FormattingEnabled = True
        Me.com_FunArt.Location = New System.Drawing.Point(189, 329)
        Me.com_FunArt.Name = "com_FunArt"
        Me.com_FunArt.Size = New System.Drawing.Size(241, 23)
        Me.com_FunArt.TabIndex = 14
        '
        'But_Verlaengerung
        '
        Me.But_Verlaengerung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.But_Verlaengerung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.But_Verlaengerung.Location = New System.Drawing.Point(500, 328)
        Me.But_Verlaengerung.Name = "But_Verlaengerung"
        Me.But_Verlaengerung.Size = New System.Drawing.Size(37, 23)
        Me.But_Verlaengerung.TabIndex = 16
        Me.But_Verlaengerung.Text = "verl."
        Me.But_Verlaengerung.UseVisualStyleBackColor = True
        '
        'Form_ProgStart_Testversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(549, 486)
        Me.Controls.Add(Me.But_Verlaengerung)
        Me.Controls.Add(Me.com_FunArt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label_UsedDays)
        Me.Controls.Add(Me.LiL_eMail)
        Me.Controls.Add(Me.Lil_www)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PanelLinks)
        Me.Controls.Add(Me.PanelUnten)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(557, 300)
        Me.Name = "Form_ProgStart_Testversion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ELRADOR - Starter"
        Me.PanelUnten.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelLinks As System.Windows.Forms.Panel
    Friend WithEvents PanelUnten As System.Windows.Forms.Panel
    Friend WithEvents but_OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lil_www As System.Windows.Forms.LinkLabel
    Friend WithEvents LiL_eMail As System.Windows.Forms.LinkLabel
    Friend WithEvents Label_UsedDays As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents but_Registrieren As System.Windows.Forms.Button
    Friend WithEvents But_Produktpage As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents com_FunArt As System.Windows.Forms.ComboBox
    Friend WithEvents But_Verlaengerung As System.Windows.Forms.Button
End Class
