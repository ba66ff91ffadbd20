''' <summary>
''' Shows a modal settings dialog for window position, tree view, autostart, button size, window
''' foreground mode and the database location and upkeep. Aufruf loads the current values into the
''' controls, then shows the dialog. Change handlers write each choice back at once to My.Settings,
''' clsAutoStart, or starter.ini in the folder above the per-user application data folder. BoStart
''' keeps those handlers from writing while the controls are being filled. Changing the database
''' path or restoring data ends in NeuStarten, and the main window's TopMost is lifted while the
''' dialog is open and restored when it closes.
''' </summary>
Public Class Form_Einstellungen
    ''' <summary>
    ''' True from construction until Aufruf has filled the controls; every settings-writing handler
    ''' exits while it is set, so the values Daten_laden assigns are not written straight back.
    ''' </summary>
    Dim BoStart As Boolean = True
    Dim oForm As New Class_Fenster(Me)
    Dim obj As Object = Nothing
    ''' <summary>
    ''' Set only when Aufruf found the main window TopMost, so FormClosing restores TopMost in that
    ''' case only and leaves a non-topmost main window as it was.
    ''' </summary>
    Dim MainformTopMostTemp As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Order matters: TopMost is cleared before the dialog appears, and BoStart is cleared after
    ''' Daten_laden has set the controls but before ShowDialog, which blocks until the dialog
    ''' closes.
    ''' </summary>
    Public Sub Aufruf()
        If MainForm.TopMost = True Then
            MainForm.TopMost = False
            MainformTopMostTemp = True
        End If
        Daten_laden()
        BoStart = False
        Me.ShowDialog()
    End Sub

    Private Sub Daten_laden()
        ' StartPos values 0 to 3 each check one of the four position buttons; any other value
        ' checks none of them here.
        Select Case My.Settings.StartPos
            Case 0
                rad_HFePos_normal.Checked = True
            Case 1
                rad_HFePos_Maximiert.Checked = True
            Case 2
                rad_HFePos_Letztes.Checked = True
            Case 3
                rad_HFePos_unten.Checked = True
        End Select

        If My.Settings.TreeEin = True Then
            rad_TreeEin.Checked = True
        Else
            rad_TreeAus.Checked = True
        End If

        Dim objAutoStart As New clsAutoStart
        If objAutoStart.AutoStart = False Then
            rad_AutostartNein.Checked = True
        Else
            rad_AutostartJA.Checked = True
        End If

        If oDBank.DBName <> "" Then
            Lbl_DBPfadAktuell.Text = oDB.Get_DBPfadDatei
        End If
        Try
            ' The label ends up showing Get_DBPfad. When that already equals the default folder
            ' Ebene1_W, the reset button is disabled, since Pfad_aendern(True) would only reach
            ' its equal-path error.
            If oDBank.DBName <> "" Then
                Lbl_DBPfadAktuell.Text = oDB.Get_DBPfad
                Dim oDirInfo As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
                ' CurrentUserApplicationData ends in a version folder, so its parent is the same
                ' for every program version; starter.ini and the default database folder both live
                ' there.
                Dim Ebene1_W As String = oDirInfo.Parent.FullName
                If oDB.Get_DBPfad = Ebene1_W Then
                    but_PfadLoeschen.Enabled = False
                End If
            End If
        Catch ex As Exception
            Class_Fehler.Fehler(ex)
        End Try

        ' Assigning Value raises ValueChanged, which resizes the Button1 preview; a stored size
        ' outside the track bar's Minimum to Maximum range throws here, outside the Try.
        Me.TrackBarHoehe.Value = My.Settings.ButHoehe
        Me.TrackBarBreite.Value = My.Settings.ButBreite
        LabelVersion.Text = "Version " & (My.Application.Info.Version.ToString)
        Dim oDirInfo1 As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        Dim Ebene1 As String = oDirInfo1.Parent.FullName
        Dim oDatei As New Class_Datei
        Dim strImVordergrund As String = oDatei.INIRead(IO.Path.Combine(Ebene1, "starter.ini"), "Einstellungen", "ImVordergrund", "True")
        ' Only the exact text "True" selects the foreground option, which is what Boolean.ToString
        ' writes in ImVordergrund_speichern. A missing value is "True", as in Form_Main. Any other
        ' value selects Hintergrund.
        If strImVordergrund = "True" Then
            Me.rad_Vordergrund.Checked = True
        Else
            rad_Hintergrund.Checked = True
        End If
        oDatei = Nothing
    End Sub


    Private Sub rad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad_HFePos_Maximiert.CheckedChanged, rad_HFePos_normal.CheckedChanged, rad_HFePos_Letztes.CheckedChanged
        If BoStart = True Then
            Exit Sub
        End If
        HauptFensterPosition()

    End Sub

    
    ''' <summary>
    ''' Checks each button in turn, so the checked one decides StartPos: normal 0, maximized 1, last
    ''' 2, unten 3. With none checked, StartPos keeps its value.
    ''' </summary>
    Private Sub HauptFensterPosition()
        If BoStart = True Then Exit Sub
        If rad_HFePos_Letztes.Checked = True Then
            My.Settings.StartPos = 2
        End If
        If rad_HFePos_normal.Checked = True Then
            My.Settings.StartPos = 0
        End If
        If rad_HFePos_Maximiert.Checked = True Then
            My.Settings.StartPos = 1
        End If
        If rad_HFePos_unten.Checked = True Then
            My.Settings.StartPos = 3
        End If
    End Sub

    Private Sub But_PfadDatenbank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_PfadDatenbank.Click
        Pfad_aendern(False)
    End Sub

    Private Sub but_Standardpfad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_PfadLoeschen.Click
        Pfad_aendern(True)
    End Sub

    ''' <summary>
    ''' Standardpfad True resets to Ebene1 after a Yes; False lets a licensed user pick a folder.
    ''' Either way the new path is set on oDBank, written to starter.ini under Pfade/DBPfad, logged
    ''' and confirmed, and the program is restarted.
    ''' </summary>
    Private Sub Pfad_aendern(ByVal Standardpfad As Boolean)
        Dim altPfad As String = Lbl_DBPfadAktuell.Text
        Dim neuPfad As String = ""
        Dim oDirInfo As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        Dim Ebene1 As String = oDirInfo.Parent.FullName
        If Standardpfad = True Then
            Dim q = MessageBox.Show("Lokalen Standard-Datenbankpfad setzen?", "Pfad zur Datenbank ändern" _
                                , MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If q = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            neuPfad = Ebene1
        Else
            If Rechte_Pruefen() = False Then Exit Sub
            Dim fd As New FolderBrowserDialog
            fd.RootFolder = Environment.SpecialFolder.Desktop
            fd.SelectedPath = Lbl_DBPfadAktuell.Text

            ' Repeats the picker until a folder other than the program directory is chosen; Cancel
            ' leaves with nothing changed. The test is an exact string match.
            Do
                If fd.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                neuPfad = fd.SelectedPath
                If neuPfad = My.Application.Info.DirectoryPath Then
                    MessageBox.Show("Datenbankpfad darf nicht das Programmverzeichnis sein!", "Datenbankpfad festlegen" _
                      , MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Exit Do
                End If
            Loop
        End If


        ' Empty paths count as Ebene1 before comparing. Example: no path shown and reset chosen
        ' gives altPfad = neuPfad = Ebene1, so the error shows and nothing changes. The comparison
        ' is exact, so C:\Daten and C:\Daten\ count as different paths.
        If altPfad = "" Then altPfad = Ebene1
        If neuPfad = "" Then neuPfad = Ebene1
        If neuPfad = altPfad Then
            MessageBox.Show("alter Pfad = neuer Pfad" & vbNewLine & "Bitte anderen Pfad wählen!", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The in-memory path and the label change before the INI write; if the write fails, the
        ' method stops after reporting it, without logging or restarting, and these values stay
        ' changed.
        oDBank.DBPfad = neuPfad
        oDBank.StdDBpfad = neuPfad
        Lbl_DBPfadAktuell.Text = neuPfad

        Dim oDatei As New Class_Datei
        Try
            oDatei.INIWrite(IO.Path.Combine(Ebene1, "starter.ini"), "Pfade", "DBPfad", neuPfad)
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Fehler beim Speichern.")
            Exit Sub
        End Try
        Lbl_DBPfadAktuell.Text = neuPfad

        Class_Fehler.SchreibeInFehlerdatei("Datenbankpfad geändert: alt: " & altPfad & " | neu: " & neuPfad)

        MessageBox.Show(("Der Pfad zur Datenbank wurde geändert von " & vbNewLine &
                   altPfad.ToString & vbNewLine & "zu:" & vbNewLine & neuPfad.ToString), "Datenbankpfad ändern", MessageBoxButtons.OK, MessageBoxIcon.Information)
        MessageBox.Show("Das Programm wird jetzt neu gestartet.", "Ändern des Datenbank-Pfades")
        NeuStarten()

    End Sub

    ' Restarts the whole application once it has shut down, so that the new instance does not
    ' hand over to this one. Exit runs in the main window's loop after this dialog has closed.
    Private Sub NeuStarten()
        AddHandler My.Application.Shutdown, AddressOf Application.Restart
        Me.Close() : My.Forms.Form_Main.BeginInvoke(New MethodInvoker(AddressOf Application.Exit))
    End Sub

    Private Function Rechte_Pruefen() As Boolean
        ' A return of 0 counts as unregistered. Only the folder-picking branch of Pfad_aendern
        ' asks, so resetting to the default path works without a registration.
        If Lizenz.sevLock_IsRegistered() = 0 Then
            MessageBox.Show("Diese Aktion ist in Testanwendungen nicht zugelassen.", "Lizenzierte Version erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    Private Sub But_DBsichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_DBsichern.Click
        Dim oZip As New Class_ZipSev
        ' The backup runs before the oDB check, so it happens even when oDB is Nothing; only the
        ' optional reorganisation needs oDB.
        oZip.DatensicherungInZipDatei(1, "", True, True, Nothing, False)
        oZip = Nothing

        If IsNothing(oDB) Then Exit Sub

        If MessageBox.Show("Die Datenbank sollte regelmäßig reorganisiert werden." & vbNewLine & _
                           "Es bietet sich an, dies nach einer Datensicherung zu tun." & vbNewLine & _
                           " Es sollte jedoch jetzt kein anderer User die Datenbank bzw. das Programm nutzen." & vbNewLine & _
                           vbNewLine & "Soll die Datenbank jetzt reorganisiert werden?", "Datenbank komprimieren", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            ' The result is ignored here, whereas but_komprimieren reports oDB.HatFehler when this
            ' returns False.
            oDB.RepairAndCompactDatabase(True, 0, "")
        End If
    End Sub

    Private Sub But_DBImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_DBImport.Click
        Dim frmDS = New Form_DS
        ' Aufruf returns True when data was restored. The form is closed and disposed in both
        ' branches, and only a restore leads to a restart.
        Dim bWiederhergestellt As Boolean = frmDS.Aufruf()


        If bWiederhergestellt Then
            frmDS.Close()
            frmDS.Dispose()

            MessageBox.Show("Das Programm wird jetzt neu gestartet")
            NeuStarten()
        Else
            frmDS.Close()
            frmDS.Dispose()
        End If

    End Sub

    Private Sub but_komprimieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_komprimieren.Click
        Dim q As DialogResult
        ' Button2 is the default, so pressing Enter answers No and nothing is reorganised.
        q = MessageBox.Show("Bei der Reorganisation der Datenbank darf kein anderer User das Programm nutzen." & vbNewLine & _
           "Es wird empfohlen, die Datenbank vorher zu sichern" & vbNewLine & vbNewLine & _
           "Möchten Sie jetzt die Datenbank reorganisieren?", "Datenbank reorganisieren" _
                            , MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If q = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If oDB.RepairAndCompactDatabase(True, 0, "") = False Then
            Class_Fehler.Fehler(oDB.HatFehler)
        End If
    End Sub

    Private Sub but_Datenbankverzeichnis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_DB_Verzeichnis.Click
        Try
            MessageBox.Show("Bitte verändern Sie keine Dateien im Datenbankverzeichnis," & vbNewLine & _
                            "außer Sie kennen die Auswirkungen!", "Bitte unbedingt beachten", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The warning comes first; any exception from starting Explorer on oDBank.DBPfad is
            ' shown in a plain message box rather than passed to Class_Fehler.
            Shell("explorer " & oDBank.DBPfad, AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK)
        End Try
    End Sub


    Private Sub But_SQLDateiEinlesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_SQLDateiEinlesen.Click
        Dim frmSQL As New Form_SQLausDatei

        ' Modal; the form is disposed as soon as it closes, so each click gets a new instance.
        frmSQL.ShowDialog()
        frmSQL.Dispose()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when rad_AutostartNein is checked and when it is unchecked, so
    ''' this one handler runs on each switch between Nein and JA and copies JA's state to AutoStart.
    ''' </summary>
    Private Sub rad_AutostartNein_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_AutostartNein.CheckedChanged
        If BoStart = True Then Exit Sub
        Dim objAutostart As New clsAutoStart
        If rad_AutostartJA.Checked = True Then
            objAutostart.AutoStart = True
        Else
            objAutostart.AutoStart = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the preview and saves 165 x 66 at once; setting the track bars afterwards raises
    ''' ValueChanged, which sets Button1 to the same size again.
    ''' </summary>
    Private Sub but_Standard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Standard.Click
        Button1.Width = 165
        Button1.Height = 66
        My.Settings.ButBreite = 165
        My.Settings.ButHoehe = 66
        TrackBarBreite.Value = 165
        TrackBarHoehe.Value = 66
    End Sub

    Private Sub TrackBarBreite_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarBreite.ValueChanged
        Button1.Width = TrackBarBreite.Value
    End Sub

    Private Sub TrackBarHoehe_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarHoehe.ValueChanged
        Button1.Height = TrackBarHoehe.Value
    End Sub

    Private Sub but_schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_schliessen.Click
        ' Track bar sizes are stored only here. Closing the dialog any other way keeps the
        ' previous ButBreite and ButHoehe unless but_Standard saved them.
        My.Settings.ButHoehe = TrackBarHoehe.Value
        My.Settings.ButBreite = TrackBarBreite.Value
        Me.Close()
    End Sub

    Private Sub Form_Einstellungen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MainformTopMostTemp Then MainForm.TopMost = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Hands the fixed web address to the shell, which opens it with the default browser.
        System.Diagnostics.Process.Start("http://www.elrador.example")
    End Sub


    Private Sub But_Neunummerierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Neunummerierung.Click
        Dim ob As New Class_NeuLfdNr
        ob.NeueNummern()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmUpdate As New Form_Update(ProgrammURL, "starter")
        ' Modal like the other sub-dialogs; disposed right after it closes.
        frmUpdate.ShowDialog()
        frmUpdate.Dispose()
    End Sub

    Private Sub but_Passwort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Passwort.Click
        Dim PWG As New Form_PWG
        PWG.Aufruf(2)
        PWG.Dispose()
    End Sub

    Private Sub rad_TreeAus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_TreeAus.CheckedChanged
        If BoStart = True Then Exit Sub
        ' As with autostart, rad_TreeAus changes state on every switch between the two buttons, so
        ' this handler alone keeps TreeEin in step with rad_TreeEin.
        If rad_TreeEin.Checked = True Then
            My.Settings.TreeEin = True
        Else
            My.Settings.TreeEin = False
        End If
    End Sub

    ''' <summary>Fenster immer im Vorder-oder Hintergrund?
    ''' </summary>
    Private Sub rad_Vordergrund_CheckedChanged(sender As Object, e As EventArgs) Handles rad_Vordergrund.CheckedChanged
        If BoStart = True Then Exit Sub
        ' Each of the two handlers saves only when its own button becomes checked, so one switch
        ' writes starter.ini once, not twice.
        If rad_Vordergrund.Checked Then ImVordergrund_speichern(True)
    End Sub
    Private Sub rad_Hintergrund_CheckedChanged(sender As Object, e As EventArgs) Handles rad_Hintergrund.CheckedChanged
        If BoStart = True Then Exit Sub
        If rad_Hintergrund.Checked Then ImVordergrund_speichern(False)
    End Sub

    ''' <summary>
    ''' Vordergrund True is stored as "True", meaning the window stays in the foreground. Daten_laden
    ''' compares against exactly that text.
    ''' </summary>
    Private Sub ImVordergrund_speichern(Vordergrund As Boolean)
        ' Same folder rule as in Daten_laden and Pfad_aendern, so all three read and write one
        ' starter.ini.
        Dim oDirInfo1 As New IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        Dim Ebene1 As String = oDirInfo1.Parent.FullName

        Dim oDatei As New Class_Datei
        ' Written to the Einstellungen section, beside the Pfade section used for DBPfad. There is
        ' no Try, so an exception from a failed write leaves the CheckedChanged handler that
        ' called this.
        oDatei.INIWrite(IO.Path.Combine(Ebene1, "starter.ini"), "Einstellungen", "ImVordergrund", Vordergrund.ToString)
        oDatei = Nothing
    End Sub

End Class
