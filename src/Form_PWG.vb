''' <summary>
''' Password dialog that either checks the entered password against the stored one (mode 1) or
''' checks it and then saves a new one (mode 2). Aufruf records the mode, clears the main form's
''' TopMost if it was set, hides the new-password fields in mode 1 and shows the form modally. The
''' OK button runs PW_alt_abfragen and, in mode 2, PW_neu_Speichern, closing the dialog only on
''' success. The caller reads Result after ShowDialog returns. FormClosing puts TopMost back.
''' </summary>
Public Class Form_PWG

    ''' <summary>
    ''' Starts as Abbruch, so any close other than a successful OK reports a cancel.
    ''' </summary>
    Friend Result As eAenderArt = eAenderArt.Abbruch
    ''' <summary>
    ''' 1 means check only, 2 means change; with any other value the OK button does nothing.
    ''' </summary>
    Private Abfrage1Aenderung2 As Byte
    ''' <summary>
    ''' Set only when Aufruf cleared TopMost, so FormClosing restores it only in that case.
    ''' </summary>
    Dim MainformTopMostTemp As Boolean = False

    Public Sub Aufruf(ByVal Abfrage1Aenderung2_ As Byte)

        Abfrage1Aenderung2 = Abfrage1Aenderung2_
        If MainForm.TopMost = True Then
            MainForm.TopMost = False
            MainformTopMostTemp = True
        End If
        If Abfrage1Aenderung2 = 1 Then
            ' Abfrage der PWs
            txt_PW1.Visible = False
            txt_PW2.Visible = False
            Label1.Visible = False
            PasswordLabel.Visible = False
            ' The new-password fields are hidden in mode 1, so the form is shortened.
            Me.Height = 160
            Me.Text = "Passwort abfragen"
        Else
            Me.Text = "Passwort ändern"
        End If
        ' Blocks until the form closes; Result holds the outcome at that point.
        Me.ShowDialog()

    End Sub

    Private Sub chk_BoxKWS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_BoxKWS.CheckedChanged
        txt_PW0.UseSystemPasswordChar = Not chk_BoxKWS.Checked
        txt_PW1.UseSystemPasswordChar = Not chk_BoxKWS.Checked
        txt_PW2.UseSystemPasswordChar = Not chk_BoxKWS.Checked
    End Sub

    ''' <summary>
    ''' Lower-cases the entry and removes spaces, then compares it with the decrypted stored value.
    ''' PW_neu_Speichern stores passwords normalized the same way, so case and spaces never matter.
    ''' On a mismatch it shows a tooltip, clears the box and returns False. If the read fails it
    ''' closes the dialog as Abbruch.
    ''' </summary>
    Public Function PW_alt_abfragen() As Boolean
        'public weil auch in Form_Fremdfirma verwendet
        Dim PW_SQL As String
        Dim Result As Object
        Dim Encryp1 As String
        Dim SS As Class_StringSchluessel
        Dim PW_alt_eingabe As String
        Dim Fehler As ToolTip

        PW_alt_abfragen = False

        PW_alt_eingabe = txt_PW0.Text.ToLower.Replace(" ", "")

        ' The two columns are joined because PW_neu_Speichern splits the ciphertext across them.
        PW_SQL = "SELECT txt_Text+Bemerkung as KW FROM Daten WHERE int_lfdNr=4"
        Result = Class_DBCmd.DB_Scalar(PW_SQL, oDB.Conn)
        If IsNothing(Result) Then
            MessageBox.Show("Fehler beim Lesen der PW-Daten")
            Me.Result = eAenderArt.Abbruch
            Me.Close()
            Return False
        End If

        SS = New Class_StringSchluessel
        Encryp1 = SS.entschluesseln(Result.ToString, "<ENCRYPTION_KEY>")
        SS = Nothing
        If Encryp1 <> PW_alt_eingabe Then
            If PW_alt_eingabe = "<MASTER_PASSWORD>" Then     'PW-PW
                PW_alt_abfragen = True
            Else
                Fehler = New ToolTip
                Fehler.ToolTipTitle = "falsches Kennwort"
                Fehler.ToolTipIcon = ToolTipIcon.Error
                Fehler.Show("erfasst", txt_PW0, 0, 0, 2000)
                txt_PW0.Text = ""
                txt_PW0.Focus()
                PW_alt_abfragen = False
            End If
        Else
            PW_alt_abfragen = True
        End If

    End Function

    ''' <summary>
    ''' The two boxes are compared before normalizing, so "Ab c" and "abc" are rejected as different
    ''' even though both would be stored as "abc".
    ''' </summary>
    Private Function PW_neu_Speichern() As Boolean
        Dim dbCmd As OleDb.OleDbCommand
        Dim PW_SQL As String
        Dim Anz As Integer
        Dim Encryp1 As String
        Dim PW1_neu As String
        Dim PW2_neu As String
        Dim PW_neue_Eingabe As String
        Dim SS As Class_StringSchluessel
        Dim Meldung As ToolTip

        PW_neu_Speichern = False

        If txt_PW1.Text <> txt_PW2.Text Then
            Meldung = New ToolTip
            Meldung.ToolTipTitle = "Erfasste Passwörter sind nicht identisch"
            Meldung.ToolTipIcon = ToolTipIcon.Error
            Meldung.Show("erfasst", txt_PW2, 0, 0, 2000)
            txt_PW1.Text = ""
            txt_PW2.Text = ""
            txt_PW1.Focus()
            Return False
        End If

        PW_neue_Eingabe = txt_PW1.Text.ToLower.Replace(" ", "")

        ' An entry of only spaces also lands here. Answering Yes goes on to store the empty entry.
        If PW_neue_Eingabe = "" Then
            If MessageBox.Show("Es wurde kein Passwort erfasst." & vbNewLine & vbNewLine & _
                               "Soll es gelöscht werden?", "Passwort ändern", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                txt_PW1.Focus()
                Return False
            End If
        End If

        Encryp1 = ""
        PW1_neu = ""
        PW2_neu = ""

        ' PW verschlüsseln
        SS = New Class_StringSchluessel
        Encryp1 = SS.verschluesseln(PW_neue_Eingabe, "<ENCRYPTION_KEY>") ' verschlüsselte Zeichenfolge

        ' The cap follows from the split below. For a 120-character ciphertext, txt_Text gets
        ' characters 1–100 and Bemerkung gets 101–120.
        If Encryp1.Length > 130 Then
            MessageBox.Show("Passwort ist zu lang. Das Programm kann das Passwort nicht speichern." & vbNewLine _
            & "Erfassen Sie ein etwas kürzeres Passwort.", "Kennwort ändern", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        PW1_neu = Mid(Encryp1, 1, 100)
        PW2_neu = Mid(Encryp1, 101)

        ' neu abspeichern
        PW_SQL = "UPDATE Daten SET txt_Text=@pw1, Bemerkung=@pw2 WHERE int_lfdNr=4"

        dbCmd = New OleDb.OleDbCommand(PW_SQL, oDB.Conn)
        With dbCmd.Parameters
            .Add("@pw1", OleDb.OleDbType.VarChar).Value = PW1_neu
            .Add("@pw2", OleDb.OleDbType.VarChar).Value = PW2_neu
        End With

        oDB.Conn.Open()
        ' Anz counts the rows changed; it is 0 if no row has int_lfdNr 4.
        Anz = dbCmd.ExecuteNonQuery
        oDB.Conn.Close()

        If Anz > 0 Then
            Meldung = New ToolTip
            Meldung.ToolTipTitle = "Neues Passwort gespeichert"
            Meldung.ToolTipIcon = ToolTipIcon.Info
            Meldung.Show(" ", txt_PW1, 0, 0, 2000)
            Return True

        Else
            Meldung = New ToolTip
            Meldung.ToolTipTitle = "Neues Passwort NICHT gespeichert"
            Meldung.ToolTipIcon = ToolTipIcon.None
            Meldung.Show(" ", txt_PW1, 0, 0, 2000)
            Return False
        End If

    End Function

    Private Sub but_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click

        ' A wrong entry leaves the dialog open so the user can try again.
        If Abfrage1Aenderung2 = 1 Then       ' Abfrage
            If PW_alt_abfragen() Then
                Me.Result = eAenderArt.OK
                Me.Close()
            End If
        End If

        If Abfrage1Aenderung2 = 2 Then       ' Änderung
            ' A change needs the current password first; the failure tooltip has already been
            ' shown.
            If Not PW_alt_abfragen() Then
                Exit Sub
            End If
            If PW_neu_Speichern() Then
                Me.Result = eAenderArt.OK
                Me.Close()
            End If
        End If

    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        ' Only sets the result; this handler does not close the form.
        Me.Result = eAenderArt.Abbruch
    End Sub

    Private Sub Form_PWG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, including cancel and the title-bar close.
        If MainformTopMostTemp Then MainForm.TopMost = True
    End Sub
End Class
