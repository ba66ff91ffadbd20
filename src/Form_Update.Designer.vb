<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Update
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Update))
        Me.but_schliessen = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Lbl_DownloadZielPfadDatei = New System.Windows.Forms.Label
        Me.LabelInstall = New System.Windows.Forms.Label
        Me.lbl_Download_action = New System.Windows.Forms.Label
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.but_DownloadStarten = New System.Windows.Forms.Button
        Me.Rad_DL_desktop = New System.Windows.Forms.RadioButton
        Me.Rad_DL_Temp = New System.Windows.Forms.RadioButton
        Me.Rad_DL_Wahl = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.but_installieren = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.but_ZumDownload = New System.Windows.Forms.Button
        Me.but_WWWAktuelleInfos = New System.Windows.Forms.Button
        Me.but_WWWProduktseite = New System.Windows.Forms.Button
        Me.lbl_Pruefung2 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lbl_Pruefung0 = New System.Windows.Forms.Label
        Me.but_Pruefen = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_schliessen
        '
        Me.but_schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_schliessen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_schliessen.Location = New System.Drawing.Point(517, 301)
        Me.but_schliessen.Name = "but_schliessen"
        Me.but_schliessen.Size = New System.Drawing.Size(75, 23)
        Me.but_schliessen.TabIndex = 13
        Me.but_schliessen.Text = "Schließen"
        Me.but_schliessen.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Lbl_DownloadZielPfadDatei)
        Me.TabPage3.Controls.Add(Me.LabelInstall)
        Me.TabPage3.Controls.Add(Me.lbl_Download_action)
        Me.TabPage3.Controls.Add(Me.ProgressBar2)
        Me.TabPage3.Controls.Add(Me.but_DownloadStarten)
        Me.TabPage3.Controls.Add(Me.Rad_DL_desktop)
        Me.TabPage3.Controls.Add(Me.Rad_DL_Temp)
        Me.TabPage3.Controls.Add(Me.Rad_DL_Wahl)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.but_installieren)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(601, 269)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Lbl_DownloadZielPfadDatei
        '
        Me.Lbl_DownloadZielPfadDatei.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DownloadZielPfadDatei.Location = New System.Drawing.Point(8, 156)
        Me.Lbl_DownloadZielPfadDatei.Name = "Lbl_DownloadZielPfadDatei"
        Me.Lbl_DownloadZielPfadDatei.Size = New System.Drawing.Size(564, 50)
        Me.Lbl_DownloadZielPfadDatei.TabIndex = 29
        Me.Lbl_DownloadZielPfadDatei.Text = resources.GetString("Lbl_DownloadZielPfadDatei.Text")
        '
        'LabelInstall
        '
        Me.LabelInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInstall.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInstall.Location = New System.Drawing.Point(175, 212)
        Me.LabelInstall.Name = "LabelInstall"
        Me.LabelInstall.Size = New System.Drawing.Size(404, 52)
        Me.LabelInstall.TabIndex = 27
        Me.LabelInstall.Text = "Das Programmupdate kann jetzt installiert werden. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bitte beachten Sie, dass das Programm vo" & _
            "r der Installation beendet wird."
        Me.LabelInstall.Visible = False
        '
        'lbl_Download_action
        '
        Me.lbl_Download_action.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Download_action.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Download_action.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Download_action.Location = New System.Drawing.Point(8, 135)
        Me.lbl_Download_action.Name = "lbl_Download_action"
        Me.lbl_Download_action.Size = New System.Drawing.Size(574, 18)
        Me.lbl_Download_action.TabIndex = 25
        Me.lbl_Download_action.Text = "lbl_Download_action"
        Me.lbl_Download_action.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar2.Location = New System.Drawing.Point(178, 107)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(404, 20)
        Me.ProgressBar2.TabIndex = 23
        Me.ProgressBar2.Visible = False
        '
        'but_DownloadStarten
        '
        Me.but_DownloadStarten.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_DownloadStarten.Image = CType(resources.GetObject("but_DownloadStarten.Image"), System.Drawing.Image)
        Me.but_DownloadStarten.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_DownloadStarten.Location = New System.Drawing.Point(8, 100)
        Me.but_DownloadStarten.Name = "but_DownloadStarten"
        Me.but_DownloadStarten.Size = New System.Drawing.Size(151, 35)
        Me.but_DownloadStarten.TabIndex = 22
        Me.but_DownloadStarten.Text = "Download starten"
        Me.but_DownloadStarten.UseVisualStyleBackColor = True
        '
        'Rad_DL_desktop
        '
        Me.Rad_DL_desktop.AutoSize = True
        Me.Rad_DL_desktop.Checked = True
        Me.Rad_DL_desktop.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rad_DL_desktop.Location = New System.Drawing.Point(9, 66)
        Me.Rad_DL_desktop.Name = "Rad_DL_desktop"
        Me.Rad_DL_desktop.Size = New System.Drawing.Size(71, 19)
        Me.Rad_DL_desktop.TabIndex = 19
        Me.Rad_DL_desktop.TabStop = True
        Me.Rad_DL_desktop.Text = "Desktop"
        Me.Rad_DL_desktop.UseVisualStyleBackColor = True
        '
        'Rad_DL_Temp
        '
        Me.Rad_DL_Temp.AutoSize = True
        Me.Rad_DL_Temp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rad_DL_Temp.Location = New System.Drawing.Point(86, 66)
        Me.Rad_DL_Temp.Name = "Rad_DL_Temp"
        Me.Rad_DL_Temp.Size = New System.Drawing.Size(189, 19)
        Me.Rad_DL_Temp.TabIndex = 20
        Me.Rad_DL_Temp.Text = "Ordner für temporäre Dateien "
        Me.Rad_DL_Temp.UseVisualStyleBackColor = True
        '
        'Rad_DL_Wahl
        '
        Me.Rad_DL_Wahl.AutoSize = True
        Me.Rad_DL_Wahl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rad_DL_Wahl.Location = New System.Drawing.Point(281, 66)
        Me.Rad_DL_Wahl.Name = "Rad_DL_Wahl"
        Me.Rad_DL_Wahl.Size = New System.Drawing.Size(155, 19)
        Me.Rad_DL_Wahl.TabIndex = 21
        Me.Rad_DL_Wahl.Text = "anderen Ordner wählen"
        Me.Rad_DL_Wahl.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(412, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Das Installationsprogramm soll in folgendem Ordner gespeichert werden:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Download und Installation des Updates"
        '
        'but_installieren
        '
        Me.but_installieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_installieren.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_installieren.Image = CType(resources.GetObject("but_installieren.Image"), System.Drawing.Image)
        Me.but_installieren.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_installieren.Location = New System.Drawing.Point(8, 212)
        Me.but_installieren.Name = "but_installieren"
        Me.but_installieren.Size = New System.Drawing.Size(151, 47)
        Me.but_installieren.TabIndex = 28
        Me.but_installieren.Text = "Programm beenden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Update installieren "
        Me.but_installieren.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.but_installieren.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.but_ZumDownload)
        Me.TabPage2.Controls.Add(Me.but_WWWAktuelleInfos)
        Me.TabPage2.Controls.Add(Me.but_WWWProduktseite)
        Me.TabPage2.Controls.Add(Me.lbl_Pruefung2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(601, 269)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'but_ZumDownload
        '
        Me.but_ZumDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_ZumDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_ZumDownload.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.but_ZumDownload.Location = New System.Drawing.Point(372, 232)
        Me.but_ZumDownload.Name = "but_ZumDownload"
        Me.but_ZumDownload.Size = New System.Drawing.Size(206, 31)
        Me.but_ZumDownload.TabIndex = 15
        Me.but_ZumDownload.Text = " zum Download >"
        Me.but_ZumDownload.Visible = False
        '
        'but_WWWAktuelleInfos
        '
        Me.but_WWWAktuelleInfos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_WWWAktuelleInfos.Location = New System.Drawing.Point(190, 232)
        Me.but_WWWAktuelleInfos.Name = "but_WWWAktuelleInfos"
        Me.but_WWWAktuelleInfos.Size = New System.Drawing.Size(176, 31)
        Me.but_WWWAktuelleInfos.TabIndex = 4
        Me.but_WWWAktuelleInfos.Text = "Aktuelle Informationen"
        Me.but_WWWAktuelleInfos.UseVisualStyleBackColor = True
        Me.but_WWWAktuelleInfos.Visible = False
        '
        'but_WWWProduktseite
        '
        Me.but_WWWProduktseite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_WWWProduktseite.Location = New System.Drawing.Point(8, 232)
        Me.but_WWWProduktseite.Name = "but_WWWProduktseite"
        Me.but_WWWProduktseite.Size = New System.Drawing.Size(176, 31)
        Me.but_WWWProduktseite.TabIndex = 3
        Me.but_WWWProduktseite.Text = "Produktseite im Internet aufrufen"
        Me.but_WWWProduktseite.UseVisualStyleBackColor = True
        Me.but_WWWProduktseite.Visible = False
        '
        'lbl_Pruefung2
        '
        Me.lbl_Pruefung2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Pruefung2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Pruefung2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Pruefung2.Location = New System.Drawing.Point(3, 3)
        Me.lbl_Pruefung2.Name = "lbl_Pruefung2"
        Me.lbl_Pruefung2.Size = New System.Drawing.Size(589, 226)
        Me.lbl_Pruefung2.TabIndex = 2
        Me.lbl_Pruefung2.Text = "lbl_Pruefung2"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lbl_Pruefung0)
        Me.TabPage1.Controls.Add(Me.but_Pruefen)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(601, 269)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lbl_Pruefung0
        '
        Me.lbl_Pruefung0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Pruefung0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Pruefung0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Pruefung0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbl_Pruefung0.Location = New System.Drawing.Point(9, 122)
        Me.lbl_Pruefung0.Name = "lbl_Pruefung0"
        Me.lbl_Pruefung0.Size = New System.Drawing.Size(572, 69)
        Me.lbl_Pruefung0.TabIndex = 5
        '
        'but_Pruefen
        '
        Me.but_Pruefen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.but_Pruefen.Image = CType(resources.GetObject("but_Pruefen.Image"), System.Drawing.Image)
        Me.but_Pruefen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.but_Pruefen.Location = New System.Drawing.Point(9, 77)
        Me.but_Pruefen.Name = "but_Pruefen"
        Me.but_Pruefen.Size = New System.Drawing.Size(176, 42)
        Me.but_Pruefen.TabIndex = 4
        Me.but_Pruefen.Text = "Prüfung starten"
        Me.but_Pruefen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(572, 69)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mit diesem Dialog können Sie über das Internet prüfen, ob neue Informationen oder " & _
            "Programmupdates zur Verfügung stehen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Bitte stellen Sie sicher, dass eine Internetverbindung besteht." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(609, 295)
        Me.TabControl1.TabIndex = 0
        '
        'Form_Update
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 334)
        Me.Controls.Add(Me.but_schliessen)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(610, 200)
        Me.Name = "Form_Update"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auf neue Version prüfen"
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_schliessen As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Download_action As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents but_DownloadStarten As System.Windows.Forms.Button
    Friend WithEvents Rad_DL_desktop As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_DL_Temp As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_DL_Wahl As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents but_WWWAktuelleInfos As System.Windows.Forms.Button
    Friend WithEvents but_WWWProduktseite As System.Windows.Forms.Button
    Friend WithEvents lbl_Pruefung2 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Pruefung0 As System.Windows.Forms.Label
    Friend WithEvents but_Pruefen As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents but_ZumDownload As System.Windows.Forms.Button
    Friend WithEvents LabelInstall As System.Windows.Forms.Label
    Friend WithEvents but_installieren As System.Windows.Forms.Button
    Friend WithEvents Lbl_DownloadZielPfadDatei As System.Windows.Forms.Label

End Class
