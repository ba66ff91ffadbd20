Public Class Class_Fehler

    ' Die Fehlerdatei liegt neben der starter.ini (eine Ebene über CurrentUserApplicationData)
    Private Const FehlerDateiName As String = "fehler.txt"

    ''' <summary>
    ''' Zeigt den Fehler an und schreibt ihn in die Fehlerdatei.
    ''' </summary>
    Public Shared Sub Fehler(ByVal ex As Exception)
        Fehler(ex, "")
    End Sub

    ''' <summary>
    ''' Zeigt den Fehler mit dem Ort (Prozedur oder Beschreibung) an und schreibt ihn in die Fehlerdatei.
    ''' </summary>
    Public Shared Sub Fehler(ByVal ex As Exception, ByVal Ort As String)
        Dim sText As String = ex.Message
        If Ort <> "" Then sText = Ort & vbCrLf & vbCrLf & sText
        SchreibeInFehlerdatei(sText & vbCrLf & ex.ToString)
        MessageBox.Show(sText, "Es ist ein Fehler aufgetreten:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Zeigt einen Fehlertext an und schreibt ihn in die Fehlerdatei.
    ''' </summary>
    Public Shared Sub Fehler(ByVal Text As String)
        SchreibeInFehlerdatei(Text)
        MessageBox.Show(Text, "Es ist ein Fehler aufgetreten:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Hängt eine Zeile mit Datum und Uhrzeit an die Fehlerdatei an. Gelingt das nicht, geht der Eintrag verloren.
    ''' </summary>
    Public Shared Sub SchreibeInFehlerdatei(ByVal Text As String)
        Try
            Dim CDir As New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
            Dim Datei As String = System.IO.Path.Combine(CDir.Parent.FullName, FehlerDateiName)
            System.IO.File.AppendAllText(Datei, Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & Text & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Meldet eine fehlerhafte Eingabe (Feld und Grund) und setzt den Fokus auf das Steuerelement.
    ''' </summary>
    Public Shared Sub Validierungsfehler(ByVal ctrl As Control, ByVal Nr As Integer, ByVal Feld As String, ByVal Text As String)
        MessageBox.Show("Feld: " & Feld & vbCrLf & vbCrLf & Text, "Eingabefehler (" & Nr.ToString & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ctrl.Focus()
    End Sub

End Class
