''' <summary>
''' Asks for a license key and checks it, trimmed, with Lizenz.sevLock_Register. An accepted key
''' sets the result to "r" and closes the form, so Get_Result gives "r" only then and "" otherwise.
''' A rejected key shows an error and puts focus back on the key field, with the form still open.
''' </summary>
Public Class Form_Registrierungsdialog

    Private Ergebnis As String = ""

    Public Sub New(ByVal progNr As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ' "r" = registriert, "" = nicht registriert
    Public Function Get_Result() As String
        Return Ergebnis
    End Function

    Private Sub but_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click
        If Lizenz.sevLock_Register(txt_Lizenzschluessel.Text.Trim) Then
            Ergebnis = "r"
            Me.Close()
        Else
            MessageBox.Show("Der Lizenzschlüssel ist ungültig. Das Programm wurde nicht registriert.", "Registrierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txt_Lizenzschluessel.Focus()
        End If
    End Sub

End Class
