<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Register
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
        Me.but_OK = New System.Windows.Forms.Button()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.txt_Bezeichnung = New System.Windows.Forms.TextBox()
        Me.LabelBez = New System.Windows.Forms.Label()
        Me.comGkategorie = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.but_loeschen = New System.Windows.Forms.Button()
        Me.chk_gesperrt = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'but_OK
        '
        Me.but_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_OK.Location = New System.Drawing.Point(198, 101)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(75, 23)
        Me.but_OK.TabIndex = 2
        Me.but_OK.Text = "OK"
        Me.but_OK.UseVisualStyleBackColor = True
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Abbrechen.Location = New System.Drawing.Point(279, 101)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(75, 23)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.UseVisualStyleBackColor = True
        '
        'txt_Bezeichnung
        '
        Me.txt_Bezeichnung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bezeichnung.Location = New System.Drawing.Point(101, 41)
        Me.txt_Bezeichnung.MaxLength = 50
        Me.txt_Bezeichnung.Name = "txt_Bezeichnung"
        Me.txt_Bezeichnung.Size = New System.Drawing.Size(251, 21)
        Me.txt_Bezeichnung.TabIndex = 0
        '
        'LabelBez
        '
        Me.LabelBez.AutoSize = True
        Me.LabelBez.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBez.Location = New System.Drawing.Point(12, 44)
        Me.LabelBez.Name = "LabelBez"
        Me.LabelBez.Size = New System.Drawing.Size(78, 15)
        Me.LabelBez.TabIndex = 4
        Me.LabelBez.Text = "Bezeichnung"
        '
        'comGkategorie
        '
        Me.comGkategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comGkategorie.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comGkategorie.FormattingEnabled = True
        Me.comGkategorie.Location = New System.Drawing.Point(101, 12)
        Me.comGkategorie.Name = "comGkategorie"
        Me.comGkategorie.Size = New System.Drawing.Size(251, 23)
        Me.comGkategorie.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Kategorie"
        '
        'but_loeschen
        '
        Me.but_loeschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_loeschen.ForeColor = System.Drawing.Color.Maroon
        Me.but_loeschen.Location = New System.Drawing.Point(15, 101)
        Me.but_loeschen.Name = "but_loeschen"
        Me.but_loeschen.Size = New System.Drawing.Size(75, 23)
        Me.but_loeschen.TabIndex = 5
        Me.but_loeschen.Text = "Löschen"
        Me.but_loeschen.UseVisualStyleBackColor = True
        '
        'chk_gesperrt
        '
        Me.chk_gesperrt.AutoSize = True
        Me.chk_gesperrt.Location = New System.Drawing.Point(15, 70)
        Me.chk_gesperrt.Name = "chk_gesperrt"
        Me.chk_gesperrt.Size = New System.Drawing.Size(116, 17)
        Me.chk_gesperrt.TabIndex = 15
        Me.chk_gesperrt.Text = "kennwortgeschützt"
        Me.chk_gesperrt.UseVisualStyleBackColor = True
        '
        'Form_Register
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 136)
        Me.Controls.Add(Me.chk_gesperrt)
        Me.Controls.Add(Me.but_loeschen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.comGkategorie)
        Me.Controls.Add(Me.LabelBez)
        Me.Controls.Add(Me.txt_Bezeichnung)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Register"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents but_OK As System.Windows.Forms.Button
    Friend WithEvents but_Abbrechen As System.Windows.Forms.Button
    Friend WithEvents txt_Bezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents LabelBez As System.Windows.Forms.Label
    Friend WithEvents comGkategorie As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents but_loeschen As System.Windows.Forms.Button
    Friend WithEvents chk_gesperrt As System.Windows.Forms.CheckBox
End Class
