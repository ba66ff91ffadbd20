''' <summary>
''' A modal start dialog for the trial version. The caller creates it with a program number, product
''' URL and title, then calls Aufruf, which fills in the text for either a running or an expired
''' trial and shows the dialog. While the dialog is open, the user can register, open the product
''' page, or enter a phrase to extend an expired trial. On closing, the chosen entry in com_FunArt
''' is written to the shared Funktion value, and a successful registration leaves Registriert set to
''' True for the caller to read.
''' </summary>
Public Class Form_ProgStart_Testversion

    ''' <summary>
    ''' These values are kept from the constructor for the registration dialog, the licence object
    ''' built in Verlaengern, and the product page link.
    ''' </summary>
    Private _progNr, ProgrammURL, ProgrammBezeichnung As String
    ''' <summary>
    ''' Becomes True only when the registration dialog returns "r". The caller reads it after Aufruf
    ''' returns.
    ''' </summary>
    Public Registriert As Boolean = False

    Public Sub New(ByVal progNr As String, ByVal ProgrammURL1 As String, ByVal Programmbezeichnung1 As String)

        ' Dieser Aufruf ist für den Designer erforderlich. 
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu. 
        SetGradientToPanel(PanelUnten, Color.FromArgb(255, 250, 249, 245), Color.FromArgb(255, 192, 192, 168), 90)
        _progNr = progNr
        ProgrammURL = ProgrammURL1
        ProgrammBezeichnung = Programmbezeichnung1

        ' Only the "Starter" entry is added here, so index 0 is selected by default.
        com_FunArt.Items.Add("Starter")
        com_FunArt.SelectedIndex = 0
    End Sub

    Private Sub Form_ProgStart_Testversion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Maps the combo selection to a PrFunc value. An index outside 0 to 2, such as -1 when
        ' nothing is selected, leaves Funktion unchanged.
        Select Case com_FunArt.SelectedIndex
            Case 0
                Funktion = PrFunc.std
            Case 1
                Funktion = PrFunc.dp
            Case 2
                Funktion = PrFunc.vea
        End Select

    End Sub

    ''' <summary>
    ''' Both texts hard-code a 10-day trial. Shows the form modally, so this call returns only after
    ''' FormClosing has set Funktion.
    ''' </summary>
    Public Sub Aufruf(ByVal TestzeitAbgelaufen As Boolean)

        Me.Text = ProgrammBezeichnung

        If Not TestzeitAbgelaufen Then
            but_OK.Text = "weiter testen"
            RichTextBox1.Text = vbCrLf & "Herzlich Willkommen zur" & vbCrLf & ProgrammBezeichnung & " für Windows." & vbCrLf & vbCrLf & "Wir freuen uns, dass Sie sich entschieden haben, diese Software zu testen." & vbCrLf & "Sie können diese Shareware-Version " & 10.ToString & " Tage testen, wobei es sich um echte Testtage handelt. Wenn Sie zwischendurch einige Tage das Programm nicht aufrufen, werden diese nicht gezählt." & vbCrLf & vbCrLf & "Bei Fragen stehen wir Ihnen gerne per E-Mail oder über unser Anwenderforum (www.elrador.example) zur Verfügung." & vbCrLf & vbCrLf & "Wir freuen uns auch über jedes Feedback zum Programm. " & vbCrLf
            RichTextBox1.BackColor = Color.Ivory
        End If

        If TestzeitAbgelaufen Then
            ' After expiry, the function type is locked, so closing keeps the current selection.
            com_FunArt.Enabled = False
            but_OK.Text = "beenden"
            RichTextBox1.Text = vbCrLf & "Vielen Dank für Ihr Interesse an unserer Software. " & vbCrLf & vbCrLf & "Wir hoffen, das Programm hat Ihnen gefallen." & vbCrLf & vbCrLf & "Die Testzeit ist nun abgelaufen." & vbCrLf & vbCrLf & "Für die weitere Nutzung der Software müssen Sie eine Lizenz erwerben." & vbCrLf & vbCrLf & "Weitere Informationen, Preise und Bestellmöglichkeiten finden Sie auf der Produktseite unserer Homepage, die Sie hier aufrufen können." & vbCrLf & vbCrLf & "Lassen Sie es uns wissen, was Ihnen nicht gefällt. Nur so können wir unser Produkt im Sinne unserer Kunden verbessern. Vielen Dank."
            RichTextBox1.BackColor = Color.Cornsilk
        End If

        ' sevLock_DaysUsed counts only the days the program was actually started. For example, 3
        ' gives "Heute ist der 3. Tag von insgesamt 10 Test-Tagen".
        Label_UsedDays.Text = "Heute ist der " & Lizenz.sevLock_DaysUsed.ToString & ". Tag von insgesamt " & 10.ToString & " Test-Tagen"

        ShowDialog()
    End Sub


    Private Sub but_Registrieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Registrieren.Click
        Dim frm As Form_Registrierungsdialog = New Form_Registrierungsdialog(_progNr)
        frm.ShowDialog()
        ' The result must be read after ShowDialog returns and before Dispose. "r" means
        ' registered; "v" also closes this dialog; any other value leaves it open.
        Dim regtyp As String = frm.Get_Result
        frm.Close()
        frm.Dispose()
        ' The licence type is taken from the new licence before Registriert is set and the form
        ' closes.
        If regtyp = "r" Then LizenzArt_setzen()
        If regtyp = "r" Then Registriert = True
        If regtyp = "r" Or regtyp = "v" Then Me.Close()

    End Sub

    ''' <summary>
    ''' Shared, so it can also be called without an instance of the dialog. It changes the globals
    ''' only when sevLock_IsRegistered is non-zero; otherwise Funktion and Vertriebspartner keep
    ''' their values.
    ''' </summary>
    Public Shared Sub LizenzArt_setzen()
        ' den Programmteil aus der Lizenz übernehmen und dann setzen
        'Userdaten 3 = programmteil
        Dim l_Funck As Long
        Dim strWert1 As String

        If Lizenz.sevLock_IsRegistered <> 0 Then

            ' The function code is the first three characters of the "other info" user data. For
            ' example, "005abc" gives "005" and then 5, while "12A" is not numeric and gives 0.
            strWert1 = Strings.Left(Lizenz.sevLock_GetUserData(Lizenz.eUserData.UserOtherInfo), 3)
            If IsNumeric(strWert1) = True Then
                l_Funck = Val(strWert1)
            Else
                l_Funck = 0
            End If
            Funktion = l_Funck

            Dim i As String
            'Userdaten 2 = Firmen_kxz
            i = Trim(Lizenz.sevLock_GetUserData(Lizenz.eUserData.UserCompany))

            ' The trimmed company field is compared with two fixed codes. Any other value,
            ' including an empty one, maps to VtP.kein.
            If i = "WKI" Then
                Vertriebspartner = VtP.WVellavo
            ElseIf i = "MUS" Then
                Vertriebspartner = VtP.Muster
            Else
                Vertriebspartner = VtP.kein
            End If

        End If

    End Sub

    Private Sub But_Produktpage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Produktpage.Click
        Try
            ' Errors from starting the URL, such as an empty or invalid address, are ignored so
            ' that a click cannot crash the dialog.
            Process.Start(ProgrammURL)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LiL_eMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LiL_eMail.LinkClicked
        'start default mail client with specified address
        Process.Start("mailto:info@elrador.example")
    End Sub

    Private Sub Lil_www_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lil_www.LinkClicked
        'start default browser with specified url
        Process.Start("http://www.elrador.example")
    End Sub

    Private Sub Lil_Bestellung_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        'start default browser with specified url
        Process.Start(ProgrammURL)
    End Sub

    ''' <summary>
    ''' Handles the Paint event of PanelLinks. The fonts are disposed right after both strings are
    ''' drawn.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelLinks.Paint
        'Drawing text vertically
        Using oFontFett As New Font("Verdana", 20, FontStyle.Bold), oFont As New Font("Verdana", 20, FontStyle.Regular)
            DrawTextV("elrador", e.Graphics, Color.DarkGray, oFontFett, 7, 115)
            DrawTextV("Software", e.Graphics, Color.DarkGray, oFont, 7, 240)
        End Using
    End Sub

    Private Sub DrawTextV(ByVal sText As String, ByVal g As System.Drawing.Graphics, ByVal ForeColor As System.Drawing.Color, ByVal oFont As System.Drawing.Font, ByVal x As Single, ByVal y As Single)
        'Draw string Verticaly
        Using sformat As New StringFormat, oBrush As New SolidBrush(ForeColor)
            ' DirectionVertical turns the text so that it runs downward from the given point. Far
            ' alignment is then applied along that vertical line.
            sformat.FormatFlags = StringFormatFlags.DirectionVertical
            sformat.Alignment = StringAlignment.Far
            g.DrawString(sText, oFont, oBrush, x, y, sformat)
        End Using
    End Sub

    Private Sub but_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click
        Me.Close()
    End Sub

    Private Sub But_Verlaengerung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Verlaengerung.Click
        Dim s As String
        s = InputBox("Bitte erfassen Sie den Begriff", "")

        ' Cancelling the InputBox or leaving it empty returns "", so nothing is checked.
        If s = "" Then Exit Sub
        Verlaengerung(s)
    End Sub

    Private Sub Verlaengerung(ByVal S As String)
        S = LCase(S)
        ' The expected phrase changes every year: its third character is derived from the current
        ' year. The comparison is not case-sensitive because both sides are lowercased.
        Dim C As Char = Chr((Today.Year - 2000) + 41)
        If S = "%k" & LCase(C) & "5)9z8+" Then
            Verlaengern()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs only after the phrase matched. It re-initialises the licence library and then checks,
    ''' in order: DLL integrity, system date, registration, expiry, and whether the reset is
    ''' allowed. It returns at the first check that fails.
    ''' </summary>
    Private Sub Verlaengern()
        Dim L As New Class_Lizenz(_progNr, ProgrammURL, ProgrammBezeichnung)
        Dim res As Integer

        Dim i As String = "Caldaro Vellavo"
        Dim err As String = ""
        Dim k As String = L.GetLicKey
        Lizenz.sevLock_Init(i, err, k)

        ' If the loaded licence DLL does not return the expected verification value, End stops the
        ' whole process at once.
        If Lizenz.sevLock_VerifyDLL <> L.GetVerifyKey Then
            MessageBox.Show("Ungültige Sicherungs-DLL !!!", "Sharewareprüfung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            L = Nothing
            End 'bricht das Programm ab
        End If

        'Programm initialisieren und Status des Verfalls laden, sowie
        'System Datum prüfen
        L = Nothing

        ' Only error code 7 is reported, and it also ends the process. Any other start-up failure
        ' carries on to the checks below.
        If Not Lizenz.sevLock_StartUp(_progNr) Then
            res = Lizenz.sevLock_LastErrorCode
            If res = 7 Then
                MessageBox.Show("Systemdatum wurde verändert. Verlängerung fehlgeschlagen.", "Fehlerhinweis", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End 'bricht das Programm ab
            End If
        End If

        If Lizenz.sevLock_IsRegistered = 1 Then
            MessageBox.Show("Programm ist bereits registriert", "ELRADOR-Software")
            Exit Sub
        End If

        ' An extension is refused while the trial is still running, so unused trial days cannot be
        ' reset.
        If Lizenz.sevLock_HasExpired = False Then
            MessageBox.Show("Testzeitraum ist noch nicht abgelaufen." & vbCrLf & _
                            "Die Verlängerung ist nur möglich, wenn die Testphase abgelaufen ist.", "ELRADOR-Software")
            Exit Sub
        End If

        If Lizenz.sevLock_ResetData(256, 2) = False Then '256 und 2 bedeuten == eReset_CurrentRestart + eExtended_Days
            ' The reset can fail for other reasons too, but only the case where the allowed
            ' restarts are used up produces a message.
            If Lizenz.sevLock_LastErrorCode = Lizenz.eErrorCode.ErrorCode_RestartExceeded Then
                MessageBox.Show("Der Testzeitraum kann nicht weiter verlängert werden!", ProgrammBezeichnung, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        'Testversion neu starten  = Restart Funktion aufrufen
        Lizenz.sevLock_SetExpired(False)

        MessageBox.Show("Der Testzeitraum wurde erfolgreich verlängert.", ProgrammBezeichnung, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        but_OK.Text = "weiter testen"
        RichTextBox1.Text = vbCrLf & "Testzeitraum verlängert" & vbCrLf & vbCrLf
        RichTextBox1.BackColor = Color.Ivory
        ' The button is hidden after a successful extension so that the dialog cannot trigger a
        ' second extension.
        But_Verlaengerung.Visible = False
        ' Refreshes the day counter after the reset, again with the fixed total of 10.
        Label_UsedDays.Text = "Heute ist der " & Lizenz.sevLock_DaysUsed.ToString & ". Tag von insgesamt " & 10.ToString & " Test-Tagen"

    End Sub


End Class
