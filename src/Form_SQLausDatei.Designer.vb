<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SQLausDatei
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.but_DateiWaehlen = New System.Windows.Forms.Button()
        Me.txt_Ergebnis = New System.Windows.Forms.TextBox()
        Me.but_Schliessen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Jede Anweisung endet mit ; am Zeilenende."
        '
        'but_DateiWaehlen
        '
        Me.but_DateiWaehlen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_DateiWaehlen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_DateiWaehlen.Location = New System.Drawing.Point(372, 12)
        Me.but_DateiWaehlen.Name = "but_DateiWaehlen"
        Me.but_DateiWaehlen.Size = New System.Drawing.Size(200, 23)
        Me.but_DateiWaehlen.TabIndex = 0
        Me.but_DateiWaehlen.Text = "SQL-Datei wählen und ausführen"
        '
        'txt_Ergebnis
        '
        Me.txt_Ergebnis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Ergebnis.Location = New System.Drawing.Point(12, 44)
        Me.txt_Ergebnis.Multiline = True
        Me.txt_Ergebnis.Name = "txt_Ergebnis"
        Me.txt_Ergebnis.ReadOnly = True
        Me.txt_Ergebnis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Ergebnis.Size = New System.Drawing.Size(560, 276)
        Me.txt_Ergebnis.TabIndex = 1
        Me.txt_Ergebnis.WordWrap = False
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Schliessen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Schliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.but_Schliessen.Location = New System.Drawing.Point(478, 328)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(94, 23)
        Me.but_Schliessen.TabIndex = 2
        Me.but_Schliessen.Text = "Schließen"
        '
        'Form_SQLausDatei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.but_Schliessen
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.but_DateiWaehlen)
        Me.Controls.Add(Me.txt_Ergebnis)
        Me.Controls.Add(Me.but_Schliessen)
        Me.MinimizeBox = False
        Me.Name = "Form_SQLausDatei"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SQL-Datei einlesen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents but_DateiWaehlen As System.Windows.Forms.Button
    Friend WithEvents txt_Ergebnis As System.Windows.Forms.TextBox
    Friend WithEvents but_Schliessen As System.Windows.Forms.Button
End Class
