Public Class Class_Datei

    ''' <summary>
    ''' Liest einen Wert aus einer INI-Datei. Fehlt Datei, Sektion oder Schlüssel, kommt Standard zurück.
    ''' Sektion und Schlüssel werden ohne Beachtung der Groß-/Kleinschreibung gesucht.
    ''' </summary>
    Public Function INIRead(ByVal Datei As String, ByVal Sektion As String, ByVal Schluessel As String, Optional ByVal Standard As String = "") As String
        If Not System.IO.File.Exists(Datei) Then Return Standard

        Dim inSektion As Boolean = False
        For Each Zeile As String In System.IO.File.ReadAllLines(Datei)
            Dim z As String = Zeile.Trim
            If z.StartsWith("[") Then
                inSektion = IstSektion(z, Sektion)
            ElseIf inSektion Then
                Dim p As Integer = z.IndexOf("="c)
                If p > 0 AndAlso String.Equals(z.Substring(0, p).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then
                    Return z.Substring(p + 1).Trim
                End If
            End If
        Next
        Return Standard
    End Function

    ''' <summary>
    ''' Schreibt einen Wert in eine INI-Datei. Datei, Sektion und Schlüssel werden bei Bedarf angelegt,
    ''' alle anderen Zeilen bleiben erhalten.
    ''' </summary>
    Public Sub INIWrite(ByVal Datei As String, ByVal Sektion As String, ByVal Schluessel As String, ByVal Wert As String)
        Dim Zeilen As New List(Of String)
        If System.IO.File.Exists(Datei) Then Zeilen.AddRange(System.IO.File.ReadAllLines(Datei))

        Dim NeueZeile As String = Schluessel & "=" & Wert
        Dim iSektion As Integer = -1
        Dim iLetzte As Integer = -1     'letzte nicht leere Zeile der Sektion

        For i As Integer = 0 To Zeilen.Count - 1
            Dim z As String = Zeilen(i).Trim
            If z.StartsWith("[") Then
                If iSektion >= 0 Then Exit For     'Ende der gesuchten Sektion
                If IstSektion(z, Sektion) Then
                    iSektion = i : iLetzte = i
                End If
            ElseIf iSektion >= 0 AndAlso z <> "" Then
                iLetzte = i
                Dim p As Integer = z.IndexOf("="c)
                If p > 0 AndAlso String.Equals(z.Substring(0, p).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then
                    Zeilen(i) = NeueZeile
                    System.IO.File.WriteAllLines(Datei, Zeilen)
                    Exit Sub
                End If
            End If
        Next

        If iSektion >= 0 Then
            Zeilen.Insert(iLetzte + 1, NeueZeile)
        Else
            Zeilen.Add("[" & Sektion & "]")
            Zeilen.Add(NeueZeile)
        End If
        System.IO.File.WriteAllLines(Datei, Zeilen)
    End Sub

    Private Function IstSektion(ByVal Zeile As String, ByVal Sektion As String) As Boolean
        Dim p As Integer = Zeile.IndexOf("]"c)
        If p < 1 Then Return False
        Return String.Equals(Zeile.Substring(1, p - 1).Trim, Sektion, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
