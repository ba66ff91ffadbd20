''' <summary>
''' A modal dialog that creates, edits or deletes one entry of the Baum category tree through the
''' cBaum object oA. Aufruf sets the mode and ID, fills the parent combo, loads the stored record
''' into the controls' Tag values except in Neu mode, and then blocks in ShowDialog. Ende copies the
''' Tag values back into oA, validates them, assigns a sequence number when the entry is new or
''' moves to another parent, and saves. In delete mode it also removes the entry's Register rows.
''' Callers read Result and ID after Aufruf returns, and Result stays Abbruch unless Ende runs to
''' its end.
''' </summary>
Public Class Form_Kategorie


    Private Aenderart As eAenderArt
    Private oA As New cBaum
    Private oForm As New Class_Fenster(Me)
    Friend ID As Guid
    Friend Result As eAenderArt = eAenderArt.Abbruch

    Private IDKategorieMerken As Guid
    Private Start_gesperrt As Boolean = False
    Private MainformTopMostTemp As Boolean = False


    ''' <summary>
    ''' UebergeordnAbtlgBeiNeuanlage is used only in Neu mode, as the preset parent. The sub returns
    ''' only after the dialog has closed, so Result and ID hold their final values by then.
    ''' </summary>
    Friend Sub Aufruf(ByVal AA As eAenderArt, ByVal ID_ As Guid, ByVal UebergeordnAbtlgBeiNeuanlage As Guid)
        Aenderart = AA
        ID = ID_

        oForm.FormStarten()

        ' TopMost on MainForm is switched off while the dialog is open, and MainformTopMostTemp
        ' lets FormClosing switch it back on.
        If MainForm.TopMost Then
            MainForm.TopMost = False
            MainformTopMostTemp = True
        End If

        ' The parent combo is filled before Daten_Laden writes the loaded values to the controls.
        Listen_Laden()
        Daten_Laden()

        If Schutz = True Then
            'bestehende gesperrte Kategorie durfgte in Schutz ausgewählt werden.
            '... und hier bleibt sie dann auch gesperrt. 
            chk_gesperrt.Enabled = False
        End If

        If Aenderart = eAenderArt.Neu Then
            Text = Text & "  neu anlegen"
            but_Loeschen.Enabled = False
            'bei Neuanlage von Oberbegriff ausgehend, übergeordneten Begriff speichern 

            comGuebergOE.Tag = UebergeordnAbtlgBeiNeuanlage
            Class_Fenster.TagToSTE_Com(comGuebergOE)
        End If

        If Aenderart = eAenderArt.Loeschen Then
            Text = Text & "  löschen "
            oForm.ControlsSperren(True)
            lbl_LoeschFrage.Visible = True
        End If

        ' This holds the parent at opening time, which is either the loaded parent or the preset
        ' parent in Neu mode. Ende compares it with oA.Parent to decide whether a new lfdNr is
        ' needed.
        IDKategorieMerken = comGuebergOE.Tag

        '---------------------------------------------------
        Me.ShowDialog()
    End Sub

    '####################################################################################
    '# Daten laden
    '####################################################################################
    Private Sub Daten_Laden()

        ' A new entry has nothing to load, so oA stays a fresh cBaum.
        If Aenderart = eAenderArt.Neu Then Exit Sub

        'Kategorie Objekt mit Daten füllen 

        oA.DatenLesenAusDB(ID)
        With oA
            txt_Bezeichnung.Tag = .Bezeichnung

            comGuebergOE.Tag = .Parent

            chk_gesperrt.Tag = .gesperrt
            Start_gesperrt = .gesperrt
        End With

        oForm.TagToSTE()

    End Sub

    Private Sub Listen_Laden()

        ' When Schutz is set, only Baum rows that are not locked are offered as parents. Either
        ' way the list is sorted by name.
        Service.ComboFuellen_GuidSchluessel(comGuebergOE, True, "txt_Bezeichnung", "ID", "Baum", _
                                            IIf(Schutz = True, " WHERE jn__gesperrt=false", "") _
                                            + " ORDER BY txt_Bezeichnung")

    End Sub

    Private Sub Form_Kategorie_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim i As Byte
        Dim cmsg As String


        ' Checked once the dialog is visible. On refusal, Close ends ShowDialog with Result
        ' Abbruch, so Ende never runs.
        If Aenderart = eAenderArt.Loeschen Then
            i = 0 : cmsg = ""
            ' The return code is 0 when deletion is allowed, 1 when Links exist, 2 when child
            ' entries exist, and 3 when both exist.
            i = PruefenObLoeschenErlaubt()
            If i > 0 Then


                If i = 1 Then cmsg = "Eintrag darf nicht gelöscht werden, da dem Eintrag noch Links zugeordnet sind."
                If i = 2 Then cmsg = "Eintrag darf nicht gelöscht werden, da dem Eintrag noch Einträge untergeordnet sind."
                If i = 3 Then cmsg = "Eintrag darf nicht gelöscht werden, da dem Eintrag noch Links zugeordnet sind und Einträge untergeordnet sind."

                MessageBox.Show(cmsg & vbCrLf & vbCrLf & "Dialog wird beendet.", "Löschen nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ID = oA.ID
                Result = eAenderArt.Abbruch
                Me.Close()

            Else
            End If
        Else
        End If

    End Sub
    '##########################################################################
    '# liegt in einer Kategorie noch ein Link ?
    '###########################################################################
    Private Function PruefenObLoeschenErlaubt() As Byte
        Dim oDT As Class_DBTabelle
        Dim cSql As String
        Dim oRow As DataRow
        Dim cSql2 As String
        Dim oObj As Object
        Dim i As Integer, j As Integer


        ' i counts the Register rows of this entry that have at least one Link, not the number of
        ' Links. j counts the child Baum rows.
        PruefenObLoeschenErlaubt = 0

        i = 0
        cSql = "Select * From Register WHERE id__idBaum={Guid {" & oA.ID.ToString & "}}"
        oDT = New Class_DBTabelle("Register", oDB.Conn)
        oDT.DT_aus_DB_fuellen(cSql, False)

        For Each oRow In oDT.Get_DT.Rows
            cSql2 = "select count(*) FROM Links WHERE id__idRegister={Guid {" & oRow("ID").ToString & "}}"
            oObj = Class_DBCmd.DB_Scalar(cSql2, oDB.Conn)
            If IsNumeric(oObj) Then
                If CInt(oObj) > 0 Then i = i + 1
            End If
        Next
        j = CInt(Class_DBCmd.DB_Scalar("Select Count(*) From Baum WHERE id__Parent={Guid {" & ID.ToString & "}}", oDB.Conn))

        ' Links contribute 1 and children contribute 2. For example, two Register rows with one of
        ' them holding 3 Links and no children give i=1, j=0, which returns 1.
        If i = 0 And j = 0 Then
            PruefenObLoeschenErlaubt = 0
        ElseIf i > 0 And j = 0 Then
            PruefenObLoeschenErlaubt = 1
        ElseIf i = 0 And j > 0 Then
            PruefenObLoeschenErlaubt = 2
        ElseIf i > 0 And j > 0 Then
            PruefenObLoeschenErlaubt = 3
        End If

    End Function

    Private Sub but_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click
        Ende()
    End Sub

    Private Sub Ende()
        Dim o As Object, cSql As String
        '--------------------------------------------------------------------

        If Aenderart <> eAenderArt.Loeschen Then
            ' The control values go into Tag first, so Validierung and DatenFromFormToObj see the
            ' current input. In delete mode the controls are locked and oA keeps the values it
            ' loaded.
            oForm.STEtoTag()

            If Validierung() = False Then Exit Sub

            DatenFromFormToObj()
        End If

        ' The new lfdNr is one past the largest number among the target parent's children, so a
        ' maximum of 4 gives 5. If the parent has no children, MAX is not numeric and lfdNr
        ' becomes 0. In delete mode the parent is unchanged, so this step is skipped.
        If IDKategorieMerken <> oA.Parent OrElse Aenderart = eAenderArt.Neu Then
            'neuen laufenden Index ermittlen für das Anhängen am Ende
            cSql = "SELECT MAX(lon_lfdNr) FROM Baum WHERE id__Parent={Guid {" & oA.Parent.ToString & "}}"
            o = Class_DBCmd.DB_Scalar(cSql, oDB.Conn)
            If IsNumeric(o) Then
                oA.lfdNr = CInt(o) + 1
            Else
                oA.lfdNr = 0
            End If
        End If

        oA.DatenSpeichernInDB(Aenderart)

        If Aenderart = eAenderArt.Loeschen Then
            ' These Register rows belong to the deleted entry. PruefenObLoeschenErlaubt allowed
            ' the deletion only because none of them had Links.
            Class_DBCmd.db_ExecuteNonQuery("DELETE * FROM Register WHERE id__idBaum={Guid {" & oA.ID.ToString & "}}", oDB.Conn)
        End If

        ' ID is taken from oA before oA is released, so callers can read it after the dialog
        ' closes.
        ID = oA.ID
        'muss nach ID geschehen
        oA = Nothing

        ' Result equals the mode only on this path. Cancelling, or being refused in Shown, leaves
        ' it at Abbruch.
        Result = Aenderart
        Me.Close()
    End Sub

    '###################################################################################################################
    '# Prüfen, ob ein neuer oder geändert Datensatz valide ist
    '#
    '# 09-12-09
    '###################################################################################################################
    Private Function Validierung() As Boolean
        Dim o_Val As Validierung1
        Validierung = False
        o_Val = New Validierung1

        '------------------------------------------
        If o_Val.Pruefe_Text(txt_Bezeichnung, True, 1, 100) <> "" Then Exit Function


        Validierung = True
        o_Val = Nothing

    End Function


    '################################################################################################################
    '# Daten aus Form in Objekt füllen
    '# 
    '# 09-12-09
    '################################################################################################################
    Private Sub DatenFromFormToObj()
        Dim ex As Exception
        '-----------------------------------------------------------------------
        Try

            'Kategorie Objekt mit Daten füllen

            With oA
                .Bezeichnung = txt_Bezeichnung.Tag
                .Parent = comGuebergOE.Tag
                ' If a conversion fails, the error goes to Class_Fehler.Fehler and Ende still
                ' saves whatever oA holds at that point.
                .gesperrt = CBool(chk_gesperrt.Tag)
            End With

        Catch ex
            Class_Fehler.Fehler(ex, "Form_Baum > DatenFromFormToObj")

        End Try

    End Sub

    Private Sub But_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        Result = eAenderArt.Abbruch
        Me.Close()
    End Sub
    Private Sub Form_Kategorie_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' This restores the TopMost state that Aufruf cleared, on every way of closing the dialog.
        If MainformTopMostTemp Then
            MainForm.TopMost = True

        End If

    End Sub
End Class
