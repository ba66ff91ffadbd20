''' <summary>
''' Modal dialog for one link. The caller runs Aufruf, which blocks in ShowDialog until Close, and
''' then reads Result and ID.
''' </summary>
Public Class Form_Link

    ''' <summary>
    ''' Starts as Abbruch, so a dialog closed any other way than through ENDE reports a cancel to
    ''' the caller.
    ''' </summary>
    Friend Result As M_Prog.eAenderArt = M_Prog.eAenderArt.Abbruch
    Public ID As Guid

    Private AenderArt As M_Prog.eAenderArt
    ''' <summary>
    ''' Helper bound to this form. Per the comments at its calls, TagToSTE copies each control's Tag
    ''' to the screen and STEtoTag copies the screen back into the Tags, so Tags hold the values
    ''' that are loaded and saved.
    ''' </summary>
    Private oForm As New Class_Fenster(Me)
    Private oLi As New cLinks
    Private lfdNrFuerNeu As Integer
    ''' <summary>
    ''' Register of the link as it was when the dialog opened. ENDE compares it with the register
    ''' chosen at save time to decide whether the link needs a new position number.
    ''' </summary>
    Private idRegisterMerken As Guid
    ''' <summary>
    ''' True only if Aufruf switched off MainForm.TopMost; FormClosing then switches it back on.
    ''' </summary>
    Private MainformTopMostTemp As Boolean = False

#Region "Event-Sub`s"

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        oForm.FormStarten()

    End Sub

    ''' <summary>
    ''' ID_ is ignored for new links, which get their ID from oLi in ENDE. ID_Register1 only
    ''' preselects the register for a new link, and lfdNrFuerNeu1 is only used by DatenFromFormToObj
    ''' for new links.
    ''' </summary>
    Friend Sub Aufruf(ByVal ID_ As Guid, ByVal AenderArt_ As M_Prog.eAenderArt, _
                      ByVal ID_Register1 As Guid, ByVal lfdNrFuerNeu1 As Integer)
        '=======================================================================
        ' Berechtigung oochSchutz beachten !
        '=======================================================================
        Me.ID = ID_
        AenderArt = AenderArt_
        lfdNrFuerNeu = lfdNrFuerNeu1

        ' MainForm's TopMost is turned off for the lifetime of this dialog and restored in
        ' FormClosing, and only if it was on before.
        If MainForm.TopMost Then
            MainForm.TopMost = False
            MainformTopMostTemp = True
        End If

        ' When M_Prog.Schutz is set, the appended WHERE clause limits the register list to rows
        ' whose jn__gesperrt is false.
        ComboFuellen_GuidSchluessel(comGRegister, False, _
                                    "txt_Bezeichnung", "ID", "Register", _
                                    IIf(M_Prog.Schutz, " WHERE jn__gesperrt=false", "") + " ORDER BY txt_Bezeichnung ")

        DatenLesen()            ' Daten aus Datenbank lesen

        If M_Prog.Schutz Then chk_gesperrt.Enabled = False

        ' A new link has no target yet, so only existing links get their icon, and only new links
        ' keep the button that fills in the system-settings command.
        If AenderArt <> M_Prog.eAenderArt.Neu Then BildAnzeigen()
        If AenderArt <> M_Prog.eAenderArt.Neu Then but_GottButton.Visible = False

        '------------
        If AenderArt = M_Prog.eAenderArt.Neu Then comGRegister.Tag = ID_Register1 : Class_Fenster.TagToSTE_Com(comGRegister)
        If AenderArt = M_Prog.eAenderArt.Neu Then but_Loeschen.Visible = False

        ' Read after both branches that can set comGRegister.Tag: from the database in DatenLesen,
        ' or from ID_Register1 for a new link.
        idRegisterMerken = comGRegister.Tag

        '------------
        If AenderArt = M_Prog.eAenderArt.Loeschen Then
            but_Loeschen.Visible = False
            lbl_Loeschfrage.Visible = True

            ' Delete mode shows the record read-only. The picker buttons are disabled one by one
            ' after ControlsSperren. OK then goes through ENDE with AenderArt already Loeschen.
            oForm.ControlsSperren(True)
            but_DateiWaehlen.Enabled = False
            but_PfadWaehlen.Enabled = False
            but_mailto.Enabled = False
            but_ProgrammWaehlen.Enabled = False
            but_Abbrechen.Focus()
        End If
        ' Blocks until the form closes; Aufruf returns only after ENDE or but_Abbrechen has set
        ' Result.
        Me.ShowDialog()
    End Sub

#End Region

#Region "Subs"

    ''' <summary>
    ''' For a new link nothing is loaded, so the controls keep their designer defaults.
    ''' </summary>
    Private Sub DatenLesen()
        '---------------------------------------------------

        If AenderArt = M_Prog.eAenderArt.Neu Then

        Else
            With oLi

                ' Values are read into oLi first and then copied into the Tags. ENDE later writes
                ' them back into the same oLi object, so fields not shown on the form keep their
                ' loaded values.
                .DatenLesenAusDB(ID)

                '----------------------------------------------------------
                ' Textfelder füllen   (Tag hat den Soll-Wert gespeichert)
                '----------------------------------------------------------
                txt_sText.Tag = .Text
                txt_Link.Tag = .UrlPfad

                comGRegister.Tag = .idRegister

                txt_Bemerkung.Tag = .Bemerkung
                chk_gesperrt.Tag = .gesperrt

            End With


            oForm.TagToSTE()        ' Felder füllen                       (vom Tag zum Bildschirm)
        End If
    End Sub

    Private Sub but_ProgrammWaehlen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_ProgrammWaehlen.Click
        '-----------------------------------------------------------------
        ' Dialog öffnen: Ein Programm auswählen
        '-----------------------------------------------------------------
        Dim OD As New OpenFileDialog

        OD.FileName = txt_Link.Text
        OD.Filter = "Programme (*.exe;*.bat;*.cmd)|*.exe;*.bat;*.cmd|Alle Dateien (*.*)|*.*"
        ' The start folder is only set when the field is empty; otherwise the dialog opens on the
        ' current path.
        If OD.FileName = "" Then OD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.ProgramFiles

        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_Link.Text = OD.FileName
            ' Only an empty display text is filled, here with the program name without extension.
            ' A path such as C:\Tools\App.exe gives "App".
            If txt_sText.Text = "" Then txt_sText.Text = System.IO.Path.GetFileNameWithoutExtension(txt_Link.Text)
            BildAnzeigen()
        End If
        OD = Nothing
    End Sub

    Private Sub but_DateiWaehlen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_DateiWaehlen.Click
        '-----------------------------------------------------------------
        ' Dialog öffnen: Eine Datei auswählen
        '-----------------------------------------------------------------
        Dim OD As New OpenFileDialog

        OD.FileName = txt_Link.Text
        If OD.FileName = "" Then OD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OD.Filter = "Datei (*.*)|*.*"

        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_Link.Text = OD.FileName
            If txt_sText.Text = "" Then txt_sText.Text = System.IO.Path.GetFileName(txt_Link.Text)
            BildAnzeigen()
        End If
        OD = Nothing
    End Sub

    Private Sub but_PfadWaehlen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_PfadWaehlen.Click
        '-----------------------------------------------------------------
        ' Dialog öffnen: Einen Ordner auswählen
        '-----------------------------------------------------------------
        Dim FB As New FolderBrowserDialog

        If txt_Link.Text <> "" Then
            Try
                ' GetDirectoryName of a folder path gives its parent folder. An invalid path
                ' throws and falls back to My Documents.
                FB.SelectedPath = System.IO.Path.GetDirectoryName(txt_Link.Text)
            Catch ex As Exception
                FB.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End Try
        Else
            FB.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If

        If FB.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_Link.Text = FB.SelectedPath
            ' GetFileName on a folder path gives its last segment, so C:\Data\Projects gives
            ' "Projects".
            If txt_sText.Text = "" Then txt_sText.Text = System.IO.Path.GetFileName(FB.SelectedPath)

        End If
        FB = Nothing
    End Sub

    Private Sub But_URL_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_URL.Click
        '======================================================================
        With txt_Link

            If .Text = "" Then
                .Text = "http://www."
                .Focus()
                ' Adding the text length moves the caret to the end of the text, with nothing
                ' selected, so typing continues after the prefix.
                .SelectionStart += .Text.Length : .SelectionLength = 0

            ' Any text starting with "http", including "https", is left unchanged.
            ElseIf .Text.StartsWith("http") Then

            ElseIf .Text.StartsWith("www") Then
                .Text = "http://" + .Text

            Else
                .Text = "http://www." + .Text
                .Focus()
                .SelectionStart += .Text.Length : .SelectionLength = 0
            End If
        End With

    End Sub

    Private Sub but_mailto_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_mailto.Click
        '=================================================================================
        With txt_Link
            If .Text = "" Then
                .Text = "mailto:"
                .Focus()
                .SelectionStart += .Text.Length
                .SelectionLength = 0

            ElseIf .Text.StartsWith("mailto") Then

            Else
                .Text = "mailto:" + Trim(.Text)
                .Focus()
                .SelectionStart += .Text.Length : .SelectionLength = 0
            End If
        End With
    End Sub

    Private Sub but_Aufrufen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_Aufrufen.Click
        '============================================================================
        Dim s, s2 As String
        Dim j As Integer

        ' The separate start path is used only when a space follows ".exe", meaning arguments come
        ' after the program. Everything else is handed to the shell as a whole at Weiter.
        If txt_Link.Text.ToLower.Trim.Contains(".exe ") Then
            Dim ProzessName As String
            Dim FilePfad As String
            s = txt_Link.Text.ToLower.Trim
            ' Example: "c:\tools\app.exe -x" gives j = 13, s2 = the first 16 characters
            ' "c:\tools\app.exe" and s = "-x". The text was lower-cased, so the arguments are
            ' passed in lower case.
            j = InStr(s, ".exe") : s2 = Mid(s, 1, j + 3).Trim : s = Mid(s, j + 4).Trim
            If s = "" Then GoTo Weiter

            ProzessName = System.IO.Path.GetFileName(s2)        ' Dateiname ohne Pfad
            FilePfad = System.IO.Path.GetDirectoryName(s2)      ' Pfad ohne Dateiname

            Dim p As New System.Diagnostics.ProcessStartInfo

            p.Arguments = s
            ' The program is started by its bare file name, with its folder passed as the working
            ' directory.
            p.FileName = ProzessName
            p.WorkingDirectory = FilePfad

            System.Diagnostics.Process.Start(p)
            Exit Sub
        End If
Weiter:

        ' The shell picks the handler by target, so one call opens web addresses, mailto links,
        ' files, folders and programs.
        Process.Start(txt_Link.Text)
    End Sub

    Private Sub but_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_OK.Click
        '===================================================================
        ENDE()
    End Sub

    Private Sub but_Loeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_Loeschen.Click
        '=====================================================================
        Dim d As DialogResult

        d = MessageBox.Show("Wirklich löschen?", "Löschen", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If d = DialogResult.Yes Then
            ' Setting Loeschen before ENDE skips TextSetzen, the Tag refresh and Validierung.
            AenderArt = M_Prog.eAenderArt.Loeschen : ENDE()
        End If
    End Sub

    Private Sub ENDE()
        Dim sSQL As String
        Dim AnzahlVorhanden As Object

        ' Except when deleting, the screen is copied into the Tags before validation, because
        ' Validierung and DatenFromFormToObj read the Tags.
        If AenderArt <> M_Prog.eAenderArt.Loeschen Then
            TextSetzen()                ' wenn txt_sText leer ist
            oForm.STEtoTag()            ' Text in Tags                    (vom Bildschirm zum Tag)
            ' A failed check returns without closing, so the dialog stays open and Result stays
            ' unchanged.
            If Not Validierung() Then Exit Sub
        End If

        '-----------------------
        DatenFromFormToObj()            ' Daten von FORM in Object
        '-----------------------

        If idRegisterMerken <> oLi.idRegister OrElse AenderArt = M_Prog.eAenderArt.Neu Then
            ' A new link, or one moved to another register, goes after the highest lfdNr there. A
            ' maximum of 4 gives 5. A register with no links yields a non-numeric result, so the
            ' number becomes 0. For new links this replaces lfdNrFuerNeu set by
            ' DatenFromFormToObj.
            sSQL = "SELECT MAX(lon_lfdNr) FROM Links WHERE id__idRegister={Guid {" + oLi.idRegister.ToString + "}}"
            AnzahlVorhanden = DB_Scalar(sSQL, oDB.Conn)

            If IsNumeric(AnzahlVorhanden) Then
                oLi.lfdNr = CInt(AnzahlVorhanden) + 1     ' nach hinten in Register anfügen
            Else
                oLi.lfdNr = 0                       ' erster Datensatz dieses Registers
            End If
        End If

        oLi.DatenSpeichernInDB(AenderArt)
        Result = AenderArt

        ' For new links the ID is taken from oLi after saving, so the caller reads the stored
        ' record's ID.
        If AenderArt = M_Prog.eAenderArt.Neu Then ID = oLi.ID      ' ID der NEUEN Datei für Rücksprung
        oLi = Nothing

        ' Close ends ShowDialog and keeps the modal form, so the caller can still read Result and ID.
        Me.Close()
    End Sub


    Private Sub TextSetzen()
        '=============================================================
        With txt_sText

            If .Text <> "" Then

            Else
                If txt_Link.Text.StartsWith("http://") Then .Text = txt_Link.Text.Replace("http://", "")
                If txt_Link.Text.StartsWith("https://") Then .Text = txt_Link.Text.Replace("https://", "")
                If txt_Link.Text.StartsWith("mailto:") Then .Text = txt_Link.Text.Substring(7)
            End If

        End With
    End Sub


    ''' <summary>
    ''' Returns True when the link may be saved. Returning False keeps the dialog open.
    ''' </summary>
    Private Function Validierung() As Boolean
        '=====================================
        Dim bRet As Boolean = False
        Dim DateiExistiertNicht As Boolean

        Dim V As New Validierung1

        ' The Tag is updated together with the text, since the later checks and DatenFromFormToObj
        ' read the Tag.
        If txt_Link.Text.StartsWith("www.") Then txt_Link.Text = "http://" + txt_Link.Text : txt_Link.Tag = txt_Link.Text

        ' A non-empty string from Pruefe_Text counts as a failed check.
        If V.Pruefe_Text(txt_sText, True, 1, 255) <> "" Then Return bRet
        If V.Pruefe_Text(txt_Link, True, 2, 255) <> "" Then Return bRet

        '----------------------------------------------------
        DateiExistiertNicht = False

        ' Web addresses, mail links and programs with arguments are not checked on disk.
        If txt_Link.Tag.ToString.StartsWith("http") _
            OrElse txt_Link.Tag.ToString.StartsWith("mailto") _
            Or txt_Link.Tag.ToString.Contains(".exe ") Then

        Else
            Try
                ' A path passes if it exists as either a file or a folder. A path the constructors
                ' reject throws and is treated as missing.
                Dim FI As New System.IO.FileInfo(txt_Link.Tag.ToString)
                If Not FI.Exists Then
                    Dim FO As New System.IO.DirectoryInfo(txt_Link.Tag.ToString)
                    If Not FO.Exists Then DateiExistiertNicht = True
                End If
            Catch ex As Exception
                DateiExistiertNicht = True
            End Try
        End If

        If DateiExistiertNicht Then
            ' Button2 makes "No" the default, so pressing Enter does not save a broken path.
            If MessageBox.Show("Fehlerhafte Datei-/Verzeichnis-Adresse. " + vbCrLf + vbCrLf + _
                               "Möchten Sie diese dennoch speichern?", "", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        V = Nothing
        Return True
    End Function


    Private Sub DatenFromFormToObj()
        '====================================================================
        ' Eigenschaften des Objekts (oLi) auf die Werte des Forms setzen.
        '====================================================================
        Try
            With oLi                                        ' Objekt, auf das sich alles bezieht.

                If AenderArt = M_Prog.eAenderArt.Aendern Then      ' Wurde der Link geändert, dann
                    ' This compares the stored path with the new one before .UrlPfad is
                    ' overwritten below, so the call counter resets only when an edit changes the
                    ' link.
                    If .UrlPfad <> txt_Link.Tag Then .Aufrufe = 0  ' werden die Aufrufe auf 0 gesetzt
                End If

                If AenderArt = M_Prog.eAenderArt.Neu Then .Aufrufe = 0

                .Text = txt_sText.Tag

                .UrlPfad = txt_Link.Tag

                .idRegister = comGRegister.Tag

                .Bemerkung = txt_Bemerkung.Tag
                .gesperrt = chk_gesperrt.Tag

                If AenderArt = M_Prog.eAenderArt.Neu Then
                    .lfdNr = lfdNrFuerNeu       ' nach hinten in Register anfügen
                End If

            End With
        Catch ex As Exception
            ' An exception here is reported through Fehler. ENDE still goes on to save.
            Fehler(ex, "Form_Link > DatenFromToObj")
        End Try
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_Abbrechen.Click
        '============================================================================
        Result = M_Prog.eAenderArt.Abbruch
        Me.Close()
    End Sub

    Private Sub Form_Link_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        '==============================================
        If MainformTopMostTemp Then MainForm.TopMost = True
    End Sub

    Private Sub BildAnzeigen()
        Try

            ' http://www.vbarchiv.net/tipps/tipp_26_icon_aus_datei_auslesen.html

            Dim AssoziiertenIcon As System.IO.FileInfo
            Dim ExtrahietesIcon As System.Drawing.Icon
            ' Works only for an existing file. URLs and mail links throw, the error is ignored and
            ' the picture stays unchanged.
            AssoziiertenIcon = New System.IO.FileInfo(txt_Link.Text)

            ExtrahietesIcon = Icon.ExtractAssociatedIcon(AssoziiertenIcon.FullName)
            PictureBox1.Image = ExtrahietesIcon.ToBitmap

        Catch ex As Exception

        End Try
    End Sub

    Private Sub but_paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles but_paste.Click
        '==============================================================================
        Try

            ' Replaces the whole link text. Clipboard errors leave the field as it was.
            txt_Link.Text = My.Computer.Clipboard.GetText

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The command contains "explorer.exe " followed by a space, so Validierung skips the disk
    ''' check and but_Aufrufen starts explorer.exe with the shell argument.
    ''' </summary>
    Private Sub but_GottButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_GottButton.Click
        '===============================================================================================================
        ' Alle Systemeinstellungen (Gott-Modus)

        txt_Link.Text = "explorer.exe shell:::{ED7BA470-8E54-465E-825C-99712043E01C}"
        txt_sText.Text = "Alle Systemeinstellungen"
    End Sub

#End Region

End Class
