' Job 1 und 2: der Programmstart mit Testhinweis, Vorlage-Datenbank, Testbenutzer, Kennwort und Update der Datenbank.
Public Class StartTests
    Private ReadOnly Ordner As String = NeueUmgebung()

    <Fact>
    Public Sub Erster_Start_kopiert_Vorlage_bindet_Benutzer_und_zeigt_Hauptfenster()
        Dim hinweis As String = ""
        Antworte(New Action(Of Form)(Sub(f)
                                         hinweis = CType(f, Form_ProgStart_Testversion).Label_UsedDays.Text
                                         CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()
                                     End Sub))
        Dim haupt = Starte()
        Assert.Contains("1. Tag", hinweis)
        Assert.True(haupt.Visible)
        Assert.Equal(0, haupt.TreeView1.Nodes.Count)
        Assert.True(File.Exists(Path.Combine(Ordner, "starter.mdb")))
        Assert.Equal(Environment.UserName & "|" & Environment.UserName.GetHashCode(), DB_Scalar("SELECT txt_Text From Daten WHERE int_lfdNr=27", M_Prog.oDB.Conn))
        Beende(haupt)
    End Sub
End Class
