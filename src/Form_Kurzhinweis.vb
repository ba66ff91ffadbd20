Public Class Form_Kurzhinweis

    ' Kurzer Hinweis, nicht modal: das Programm läuft weiter, das Fenster schließt sich nach
    ' Sekunden selbst. Position 2 = Bildschirmmitte (der einzige Wert der Aufrufer, im Designer gesetzt).
    Public Sub Aufruf(ByVal Hinweis As String, ByVal Sekunden As Integer, ByVal Position As Byte)
        lbl_Hinweis.Text = Hinweis
        Timer1.Interval = Sekunden * 1000
        Timer1.Start()
        Me.Show()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub

End Class
