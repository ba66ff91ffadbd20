''' <summary>
''' Reports through Result whether OK was clicked: it starts as Abbruch, OK sets it to OK and closes
''' the form, and cancel sets it back to Abbruch.
''' </summary>
Public Class Form_PW

    Friend Result As eAenderArt = eAenderArt.Abbruch

    Private Sub but_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_OK.Click
        Me.Result = eAenderArt.OK
        Me.Close()
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        Me.Result = eAenderArt.Abbruch
    End Sub

End Class
