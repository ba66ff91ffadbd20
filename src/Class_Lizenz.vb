Public Class Class_Lizenz

    Private _progNr, _ProgrammURL, _ProgrammBezeichnung As String

    Public Sub New(ByVal progNr As String, ByVal ProgrammURL As String, ByVal ProgrammBezeichnung As String)
        _progNr = progNr
        _ProgrammURL = ProgrammURL
        _ProgrammBezeichnung = ProgrammBezeichnung
    End Sub

    ' Die Schlüssel des Herstellers sind hier nicht bekannt.
    Public Function GetLicKey() As String
        Return "<LICENCE_KEY>"
    End Function

    Public Function GetVerifyKey() As String
        Return "<VERIFY_KEY>"
    End Function

    ' Modus: Art der Prüfung, einer der Modi 1–10, die der Aufrufer (Form_Main) aufzählt; hier wird
    ' keiner davon unterschieden. Die Länge der Testzeit ist M_Prog.iTestTage.
    Public Sub BerechtigungPruefenBeiProgStart(ByVal Modus As Integer)
        Dim err As String = ""
        Lizenz.sevLock_Init(_ProgrammBezeichnung, err, GetLicKey)

        If Not Lizenz.sevLock_StartUp(_progNr) Then
            If Lizenz.sevLock_LastErrorCode = 7 Then
                MessageBox.Show("Systemdatum wurde verändert. Das Programm wird beendet.", "Fehlerhinweis", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End 'bricht das Programm ab
            End If
        End If

        If Lizenz.sevLock_IsRegistered() <> 0 Then
            Form_ProgStart_Testversion.LizenzArt_setzen()
            Exit Sub
        End If

        ' Testversion: Hinweis zeigen, nach Ablauf der Testzeit beenden
        Dim frm As New Form_ProgStart_Testversion(_progNr, _ProgrammURL, _ProgrammBezeichnung)
        frm.Aufruf(Lizenz.sevLock_HasExpired)
        frm.Dispose()

        If Lizenz.sevLock_HasExpired AndAlso Lizenz.sevLock_IsRegistered() = 0 Then
            End 'bricht das Programm ab
        End If
    End Sub

End Class
