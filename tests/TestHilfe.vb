' Hilfen der Tests: frische Benutzerdaten je Test, der Programmstart wie My.MyApplication ihn macht,
' und ein Timer auf dem UI-Thread, der die modalen Dialoge und Meldungen des Programms beantwortet.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestHilfe
    ''' <summary>Titel und Text jeder Meldung, die der Timer beantwortet hat.</summary>
    Public Meldungen As New List(Of String)
    ''' <summary>Ein String klickt den Knopf dieses Textes in der nächsten Meldung, eine Action(Of Form) bedient den nächsten anderen Dialog.</summary>
    Private Antworten As New Queue(Of Object)
    Private Erledigt As New HashSet(Of Form)
    Private WithEvents Uhr As Timer

    ''' <summary>Frischer Ordner für die Benutzerdaten, frischer Programmzustand; gibt den Ordner von starter.ini und Datenbank.</summary>
    Public Function NeueUmgebung() As String
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "starter-test-" & Guid.NewGuid().ToString("N")))
        Meldungen.Clear() : Antworten.Clear() : Erledigt.Clear()
        If Uhr IsNot Nothing Then Uhr.Dispose()
        Uhr = New Timer With {.Interval = 50}
        M_Prog.oDBank = New DBank : M_Prog.oDB = New DB.Class_DB_Access : M_Prog.Schutz = True
        Global.Starter.My.MySettings.Default.Reset()
        Return New DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData).Parent.FullName
    End Function

    Public Sub Antworte(ParamArray a() As Object)
        For Each x In a : Antworten.Enqueue(x) : Next
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not Erledigt.Contains(x))
        If f Is Nothing Then Exit Sub
        Erledigt.Add(f)
        If f.GetType().Name = "MessageBoxForm" Then
            Meldungen.Add(f.Text & ": " & f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
            Dim knopf = If(Antworten.Count > 0 AndAlso TypeOf Antworten.Peek() Is String, CStr(Antworten.Dequeue()), "")
            Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) knopf = "" OrElse x.Text = knopf)
            b.PerformClick()
        ElseIf Antworten.Count > 0 AndAlso TypeOf Antworten.Peek() Is Action(Of Form) Then
            CType(Antworten.Dequeue(), Action(Of Form))(f)
        Else
            f.Close()
        End If
    End Sub

    ''' <summary>Lässt die Nachrichtenschleife laufen, bis die Bedingung gilt (höchstens einige Sekunden).</summary>
    Public Sub Warte(bis As Func(Of Boolean), Optional ms As Integer = 5000)
        Dim sw = Stopwatch.StartNew()
        Do Until bis() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents() : Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Startet das Programm wie My.MyApplication: Hauptfenster aus My.Forms, zeigen, bis Shown gelaufen ist.</summary>
    Public Function Starte() As Form_Main
        Uhr.Start()
        Dim f = Global.Starter.My.MyProject.Forms.Form_Main
        f.Show()
        Warte(Function() f.IsDisposed OrElse f.TreeView1.Nodes.Count > 0, 1500)
        Return f
    End Function

    ''' <summary>Ein Link im Register, Ziel "http://" und Text; gibt seine ID.</summary>
    Public Function NeuerLink(idRegister As Guid, text As String, Optional gesperrt As Boolean = False, Optional lfdNr As Integer = 0) As Guid
        Dim l As New cLinks With {.idRegister = idRegister, .Text = text, .UrlPfad = "http://" & text, .lfdNr = lfdNr, .gesperrt = gesperrt, .Aufrufe = 0}
        l.DatenSpeichernInDB(M_Prog.eAenderArt.Neu)
        Return l.ID
    End Function

    Public Function Wert(sql As String) As Object
        Return DB_Scalar(sql, M_Prog.oDB.Conn)
    End Function

    ''' <summary>Die Zeilen, die xdotool ausgibt (bei search die Fenster-IDs).</summary>
    Public Function Xdotool(args As String) As String()
        Using x = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim s = x.StandardOutput.ReadToEnd()
            x.WaitForExit()
            Return s.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Wartet auf ein sichtbares Fenster, dessen Name auf das Muster passt und das nicht in ohne steht; gibt seine ID oder Nothing.</summary>
    Public Function Fenster(muster As String, ParamArray ohne() As String) As String
        Dim f As String = Nothing
        Warte(Function()
                  f = Xdotool("search --onlyvisible --name """ & muster & """").Except(ohne).FirstOrDefault()
                  Return f IsNot Nothing
              End Function, 20000)
        Return f
    End Function

    ''' <summary>Klickt mit der Maus in das Fenster (einen Knopf).</summary>
    Public Sub Klicke(fenster As String)
        Xdotool("mousemove --window " & fenster & " 5 5 click 1")
    End Sub

    ''' <summary>Öffnet im Hauptfenster von Starter.exe (eigener Prozess) die Einstellungen; ihr Knopf steht rechts im unteren
    ''' Werkzeugstreifen (nur ein Bild, kein eigenes Fenster). Gibt das Fenster der Einstellungen.</summary>
    Public Function EinstellungenOeffnen(eigene As String()) As String
        Dim g = Xdotool("getwindowgeometry --shell " & Fenster("^ Starter$", eigene)).ToDictionary(Function(z) z.Split("="c)(0), Function(z) CInt(z.Split("="c)(1)))
        Xdotool("mousemove " & (g("X") + g("WIDTH") - 14) & " " & (g("Y") + g("HEIGHT") - 12) & " click 1")
        Return Fenster("^Einstellungen$", eigene)
    End Function

    ''' <summary>Der Datenordner von Starter.exe als eigenem Prozess: Firma\Produkt (im Testlauf gibt My.Application die des Runners).</summary>
    Public Function ExeOrdner() As String
        Return Directory.CreateDirectory(Path.Combine(Environment.GetEnvironmentVariable("XDG_CONFIG_HOME"), "Softwarehaus", "Starter")).FullName
    End Function

    ''' <summary>Startet Starter.exe als eigenen Prozess wie ./start.sh, für Wege, die das Programm beenden (End, Neustart).</summary>
    Public Function StarteExe() As Process
        Return Process.Start(New ProcessStartInfo("mono", "Starter.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
    End Function

    Public Sub Beende(f As Form_Main)
        Uhr.Start()
        If Not f.IsDisposed Then f.Close()
        Warte(Function() f.IsDisposed, 3000)
        If M_Prog.oDB.Conn.State <> ConnectionState.Closed Then M_Prog.oDB.Conn.Close()
    End Sub
End Module
