''' <summary>
''' Edits one register entry in a modal dialog: it creates, shows, changes or deletes an entry, and
''' the entry's category is picked from a combo box. Aufruf must be called first. It stores the
''' mode, record ID and category, then loads the category list and the record. The helper oForm
''' moves values between the controls and their Tag properties. ShowDialog blocks until Ende or
''' Abbrechen closes the form. Ende copies the Tags into oRG, validates them, sets a running number
''' when needed, saves, and refreshes the main window. get_Result and Get_ID then give the outcome
''' to the caller.
''' </summary>
Public Class Form_Register
    'für Form  02/2013 V1.17
    Private Aenderart As M_Prog.eAenderArt
    Friend Result As M_Prog.eAenderArt = M_Prog.eAenderArt.Abbruch

    Private idKat As Guid
    Private ID As Guid
    ''' <summary>
    ''' Stays True while the form is loading. This keeps loading from raising ValueChanged. It is
    ''' cleared just before ShowDialog.
    ''' </summary>
    Private Start As Boolean = True
    Private oForm As New Class_Fenster(Me)
    Public oRG As New cRegister
    ''' <summary>
    ''' Category the record had when the dialog opened. Ende compares it with oRG.idBaum to tell
    ''' whether a new running number is needed.
    ''' </summary>
    Private idKategorieMerken As Guid
    ''' <summary>
    ''' Locked state as loaded. If the user changes it, the main view must be refreshed even in
    ''' change mode.
    ''' </summary>
    Private Start_gesperrt As Boolean
    Private MainformTopMostTemp As Boolean = False

    '-----------------------------------------------------------------
    '--- Ereignisdefinitionen Inhalt Geändert
    Public Event ValueChanged(ByVal obj As System.Object, ByVal data As Boolean)
    Private Geaendert As Boolean = False   'für Ueberwachung
    Public Property Inhalt_geaendert() As Boolean   'Ueberwachung
        Get
            Return Geaendert
        End Get
        Set(ByVal value As Boolean)
            Geaendert = value
            ' Only after loading has finished are changes passed on to subscribers.
            If Not Start Then
                RaiseEvent ValueChanged(Me, value)
            End If
        End Set
    End Property

    Private Sub ValueChanged_handler(ByVal obj As System.Object, ByVal data As Boolean)
        If Not Start Then Inhalt_geaendert = data
    End Sub
    '--- Ende Ereignisdefinitionen Inhalt Geändert
    '-----------------------------------------------------------------

    Public Sub New()
        InitializeComponent()
        oForm.FormStarten()
    End Sub

    '--- Übergabe Aenderart, ID, ID_Übergeordnetes Element, Gruppe, Ansicht ändern
    Friend Sub Aufruf(ByVal ID_ As Guid,
                ByVal IDKategorie As Guid,
                ByVal AA As M_Prog.eAenderArt)

        'Merken übergebener Werte
        Aenderart = AA
        idKat = IDKategorie
        ID = ID_

        ' A topmost main window could cover the modal dialog. The flag tells FormClosing to
        ' restore TopMost.
        If MainForm.TopMost Then    'wg. Modal
            MainForm.TopMost = False
            MainformTopMostTemp = True
        End If

        'Verarbeitung 
        Listen_Laden()
        Daten_Laden()

        ' Under Schutz the list leaves out locked categories (see Listen_Laden), and the lock
        ' checkbox cannot be changed.
        If Schutz Then
            chk_gesperrt.Enabled = False
        End If

        If Aenderart = M_Prog.eAenderArt.Neu Then
            Me.Text = Me.Text & "  neu anlegen"
            but_loeschen.Enabled = False
        End If
        ' Set after Daten_Laden. For an existing record, idKat has then been replaced by the
        ' stored category.
        idKategorieMerken = idKat

        If Aenderart = M_Prog.eAenderArt.Loeschen Then
            Me.Text = Me.Text & "  löschen "
        End If

        If Aenderart = M_Prog.eAenderArt.Anzeigen Then
            Me.Text = Me.Text & "  anzeigen"
            but_loeschen.Enabled = False
            but_OK.Enabled = False
            comGkategorie.Enabled = False
            oForm.ControlsSperren(True)
        End If

        'Überwachung auf Inhaltsänderung
        AddHandler oForm.ValueChanged, New Starter.Class_Fenster.ValueChangedEventHandler(AddressOf ValueChanged_handler)

        'Fenster aufrufen
        Start = False   'Flag für Inhalt geändert wird beim Laden gesetzt
        ' ShowDialog blocks until Ende or Abbrechen closes the form. Result and Get_ID are meant to
        ' be read after that.
        ShowDialog()
    End Sub
    Friend ReadOnly Property get_Result() As M_Prog.eAenderArt
        Get
            get_Result = Result
        End Get
    End Property
    Friend ReadOnly Property Get_ID() As Guid
        Get
            Get_ID = ID
        End Get
    End Property

    '--- Listen füllen
    Private Sub Listen_Laden()

        ' Fills the category combo from table Baum, showing txt_Bezeichnung and keyed by ID. Under
        ' Schutz it adds a filter so only unlocked rows appear.
        Service.ComboFuellen_GuidSchluessel(comGkategorie,
                                    False,
                                    "txt_Bezeichnung",
                                    "ID",
                                    "Baum",
                                    IIf(Schutz, " WHERE jn__gesperrt=false", "") & " ORDER BY txt_Bezeichnung")


    End Sub

    '--- Daten laden
    Private Sub Daten_Laden()

        If Aenderart = M_Prog.eAenderArt.Neu Then
            'Vorgabewerte schreiben

            comGkategorie.Tag = idKat
            ' A new entry starts in the category passed by the caller. If that category is
            ' Guid.Empty, Form_Register_Shown selects the first list item instead.
            Class_Fenster.TagToSTE_Com(comGkategorie)

        Else
            'Daten laden
            oRG.DatenLesenAusDB(ID)

            'Daten laden
            With oRG

                txt_Bezeichnung.Tag = .Bezeichnung
                comGkategorie.Tag = .idBaum
                idKat = .idBaum
                chk_gesperrt.Tag = .gesperrt  'AUASNAHMEN: Checkbox ; Menge;Entfernung; Datum
                Start_gesperrt = .gesperrt
            End With

            'Inhalte --> Controls
            oForm.TagToSTE()

            ' Clears any change flag the loading raised, so that only user edits count.
            oForm.Inhalt_geaendert = False
        End If

    End Sub

    '--- Fenster Aktivierung prüfen
    Private Sub Form_Register_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Delete mode asks for confirmation as soon as the form is visible. Answering No switches
        ' to change mode and leaves the form open.
        If Aenderart = M_Prog.eAenderArt.Loeschen Then
            but_loeschen_Click(Nothing, Nothing)
        End If
        If Aenderart = M_Prog.eAenderArt.Neu Then
            If idKat = Guid.Empty Then
                If comGkategorie.Items.Count > 0 Then comGkategorie.SelectedIndex = 0
            End If
        End If
    End Sub

    '--- Button Aktionen
    Private Sub but_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click

        Ende()

    End Sub

    Private Sub but_loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_loeschen.Click

        Dim dresult As DialogResult = MessageBox.Show("wirklich löschen?", "Löschen", MessageBoxButtons.YesNo,
                                                      MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If dresult = Windows.Forms.DialogResult.No Then
            ' The dialog stays open, and a later OK saves the entry as a change.
            Aenderart = M_Prog.eAenderArt.Aendern

        Else
            Aenderart = M_Prog.eAenderArt.Loeschen
            Ende()

        End If

    End Sub

    ''' <summary>
    ''' Saves the entry and closes the form. If validation fails it returns early, and the form
    ''' stays open for correction.
    ''' </summary>
    Private Sub Ende()
        '--- Speicherung

        If Not Aenderart = M_Prog.eAenderArt.Loeschen Then
            'Daten aus Neu/Aendern schreiben

            'Inhalte --> Tag
            oForm.STEtoTag()

            'Prüfung ob alle Eingaben OK
            If Not Validierung() Then Exit Sub
            DatenFromFormToObj()

        End If

        'Ermitteln laufende Nummer bei Kategorieänderung
        If idKategorieMerken <> oRG.idBaum OrElse Aenderart = M_Prog.eAenderArt.Neu Then

            ' Finds the highest running number in the target category. If that is 7, the entry
            ' gets 8. An empty category returns NULL, which is not numeric, so the first entry
            ' gets 0.
            Dim sqlx As String = "SELECT MAX(lon_lfdNr) FROM Register WHERE id__idBaum={Guid {" & oRG.idBaum.ToString & "}}"
            Dim laufendeNummer As Object = Class_DBCmd.DB_Scalar(sqlx, M_Prog.oDB.Conn)
            If IsNumeric(laufendeNummer) Then
                oRG.lfdNr = CInt(laufendeNummer) + 1
            Else
                oRG.lfdNr = 0
            End If
        End If

        oRG.DatenSpeichernInDB(Aenderart)

        oForm.Inhalt_geaendert = False


        ' VB evaluates the comparisons from left to right, so this means "mode is not Aendern".
        ' The main view is therefore rebuilt for new and deleted entries, and when the lock state
        ' changed.
        If Aenderart = M_Prog.eAenderArt.Aendern = False OrElse
           Start_gesperrt <> oRG.gesperrt Then
            'nur im Fall der Notwendigkeit Ansicht aktualisieren (unzulässig beim Anlegen (nicht 
            'existierende ID))
            MainForm.TabControlAllesEinlesen(MainForm.SelNode(), MainForm.SelTab())

        End If

        ' Result and ID change only on a successful save. After a new entry is saved, Get_ID
        ' returns the ID held by oRG.
        Result = Aenderart
        ID = oRG.ID

        Me.Close()

    End Sub

    '--- Prüfung Eingaben
    Private Function Validierung() As Boolean
        Dim Valid As Boolean = False    'für Fehlerrückmeldung
        With New Validierung1   'New Validation, Klassenfunktionen
            ' Pruefe_Text returns a non-empty string when the name fails the check with the limits
            ' 1 and 50. Only the first failing check is reported.
            If .Pruefe_Text(txt_Bezeichnung, True, 1, 50) <> "" Then

            ElseIf CType(comGkategorie.Tag, Guid) = Guid.Empty Then
                ' An unselected category leaves the Tag at Guid.Empty, which is rejected here.
                Class_Fehler.Validierungsfehler(comGkategorie,
                                   1,
                                   "Kategorie",
                                   "Auswahl erforderlich")
            Else
                Valid = True

            End If
        End With
        Return Valid
    End Function

    Private Sub DatenFromFormToObj()
        ' Conversion errors are reported through Class_Fehler and are not rethrown. Ende goes on
        ' to save afterwards.
        Try
            With oRG
                .Bezeichnung = CStr(txt_Bezeichnung.Tag)
                .idBaum = CType(comGkategorie.Tag, Guid)
                .gesperrt = CBool(chk_gesperrt.Tag)
            End With
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Form_Register > DatenFromFormToObj")
        End Try
    End Sub

    Private Sub But_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        ' Result already starts as Abbruch, so closing the window any other way also reports a
        ' cancel.
        Result = M_Prog.eAenderArt.Abbruch
        Me.Close()
    End Sub

    Private Sub Form_Register_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the TopMost change made in Aufruf, whichever way the form is closed.
        If MainformTopMostTemp Then
            MainForm.TopMost = True      'wg. Modal
        End If
    End Sub

End Class
