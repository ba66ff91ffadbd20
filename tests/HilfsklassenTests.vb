' Hilfsklassen des Programms: die Umwandlung von Feldwerten (M_Prog, Service) und die Verschlüsselung.
Public Class HilfsklassenTests
    ''' <summary>
    ''' Each instance gets its own folder from NeueUmgebung, so the three files of the file test
    ''' never meet those of another test.
    ''' </summary>
    Private ReadOnly Ordner As String = NeueUmgebung()

    <Fact>
    Public Sub Feldwerte_werden_nach_Art_und_Namen_umgewandelt()
        Assert.Equal(5L, M_Prog.TagToDR(New TextBox With {.Name = "txtlZahl", .Tag = 5L}))
        ' Long.MinValue in the Tag is expected to come back as DBNull.Value, which makes it the
        ' empty marker of a numeric field.
        Assert.Equal(DBNull.Value, M_Prog.TagToDR(New TextBox With {.Name = "txtlZahl", .Tag = Long.MinValue}))
        Assert.Equal("frei", M_Prog.TagToDR(New TextBox With {.Name = "txtText", .Tag = "frei"}))
        ' A name of only two characters is expected to hand its Tag back unchanged, like the text
        ' field above.
        Assert.Equal("kurz", M_Prog.TagToDR(New TextBox With {.Name = "ab", .Tag = "kurz"}))
        Assert.Equal(Of Object)(New Date(2026, 12, 15), Service.AusDB(New Date(2026, 12, 15), 6))
    End Sub

    <Fact>
    Public Sub Verschluesseltes_kommt_unveraendert_zurueck()
        Dim x As New clsXORCrypt With {.Key = "Schlüssel€"}
        ' Crypt applied twice with the same key must give the text back, including non-ASCII
        ' characters in key and text.
        Assert.Equal("Maß Ω", x.Crypt(x.Crypt("Maß Ω")))

        Dim quelle = Path.Combine(Ordner, "quelle.bin"), vers = Path.Combine(Ordner, "vers.bin"), ziel = Path.Combine(Ordner, "ziel.bin")
        ' 1000 bytes hold every value from 0 to 255 at least three times, since 1000 / 256 is
        ' about 3.9.
        Dim daten = Enumerable.Range(0, 1000).Select(Function(i) CByte(i Mod 256)).ToArray()
        File.WriteAllBytes(quelle, daten)
        Dim v As New Class_DateiVerschluesseln
        ' Decryption gets only the encrypted file and this returned key.
        Dim schluessel = v.Datei_verschluesseln(quelle, vers)
        ' This only shows the encrypted bytes differ from the source; the round trip is checked
        ' against ziel below.
        Assert.NotEqual(daten, File.ReadAllBytes(vers))
        Try
            v.Datei_entschluesseln(vers, ziel, schluessel)
        Catch ex As DllNotFoundException
            ' kernel32 (RtlZeroMemory) gibt es unter Mono nicht (Wirt); die Datei ist da schon geschrieben.
        End Try
        Assert.Equal(daten, File.ReadAllBytes(ziel))
    End Sub
End Class
