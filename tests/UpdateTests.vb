' Updateprüfung und Download gegen den Stellvertreter des Updateservers (stubs/UpdateServer), erreicht über http_proxy.
Public Class UpdateTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this initializer gives every test its own
    ''' fresh folder, reset settings and new database objects; Ordner also receives the copied
    ''' server files and the setup log.
    ''' </summary>
    Private ReadOnly Ordner As String = NeueUmgebung()
    ''' <summary>
    ''' Tests delete this file before downloading and Dispose deletes it afterwards, so a file left
    ''' by an earlier run cannot make a download check pass.
    ''' </summary>
    Private ReadOnly Setup As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Desktop", "StarterSetup.exe")
    ''' <summary>
    ''' Both stay Nothing in tests that never start them, and Dispose skips them then.
    ''' </summary>
    Private Server, Programm As Process

    ''' <summary>Startet den Stellvertreter mit einer Kopie von files/ (update.ini mit dieser Version, ohne wie ausgeliefert) auf einem freien Port und stellt http_proxy darauf.</summary>
    Private Sub ServerStarten(Optional version As String = Nothing)
        ' Walks four levels up from the test output directory, so it depends on that build layout.
        Dim stub = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/UpdateServer"))
        Dim dateien = Path.Combine(Ordner, "updateserver")
        ' The copy goes into the per-test folder, so the INIWrite below changes only the copy and
        ' never the stub's own update.ini.
        My.Computer.FileSystem.CopyDirectory(Path.Combine(stub, "files"), dateien)
        If version IsNot Nothing Then Call New Class_Datei().INIWrite(Path.Combine(dateien, "update.ini"), "starter", "version", version)
        Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(stub, "bin/Debug/net48/UpdateServer.exe") & """ """ & dateien & """ 0") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadLine blocks until the stub prints its first line, so the proxy is set only after the
        ' server is listening.
        Dim zeile = Server.StandardOutput.ReadLine() ' listening on 127.0.0.1:PORT
        Proxy("http://" & zeile.Substring(zeile.LastIndexOf(" "c) + 1))
    End Sub

    ''' <summary>Die Programmversion aus My.Application.Info (unter dem Testrunner die des Runners) als 8 Ziffern wie in update.ini, die Revision um plus erhöht.</summary>
    Private Shared Function Version(Optional plus As Integer = 0) As String
        Dim v = Reflection.Assembly.GetEntryAssembly().GetName().Version
        Return v.Major.ToString("00") & v.Minor.ToString("00") & v.Build.ToString("00") & (v.Revision + plus).ToString("00")
    End Function

    Private Shared Sub Proxy(url As String)
        Environment.SetEnvironmentVariable("http_proxy", url)
        ' Mono liest http_proxy nur beim ersten Gebrauch des Standard-Proxys; so liest es die Variable neu.
        Net.WebRequest.DefaultWebProxy = Net.WebRequest.GetSystemWebProxy()
    End Sub

    ''' <summary>Startet das Programm, öffnet die Einstellungen über den Knopf des Hauptfensters, darin "Auf Update prüfen", und bedient Form_Update mit der Aktion.</summary>
    Private Shared Sub UpdateDialog(aktion As Action(Of Form_Update))
        ' Queued answers are used in the order the modal dialogs appear, and a cast to the wrong
        ' form type throws inside the timer tick.
        Antworte(New Action(Of Form)(Sub(f) CType(f, Form_ProgStart_Testversion).but_OK.PerformClick()))
        Dim haupt = Starte()
        ' BeginInvoke runs the two clicks only after this tick has returned, and Button2's dialog
        ' then goes to the next queued action.
        Antworte(New Action(Of Form)(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                                 CType(f, Form_Einstellungen).Button2.PerformClick()
                                                                                 CType(f, Form_Einstellungen).but_schliessen.PerformClick()
                                                                             End Sub))),
                 New Action(Of Form)(Sub(f)
                                         aktion(CType(f, Form_Update))
                                         ' Closing Form_Update lets the settings dialog go on to
                                         ' but_schliessen.
                                         f.Close()
                                     End Sub))
        ' The settings dialog is modal, so this call returns only after the queued actions have
        ' closed it; Beende then closes the main form and the connection.
        haupt.TSBut_Einstellungen.PerformClick()
        Beende(haupt)
    End Sub

    <Fact>
    Public Sub Neues_Update_und_neue_Informationen_werden_gemeldet_und_das_Update_auf_den_Desktop_geladen()
        ' The server announces the current revision plus one, which makes the program see a newer
        ' version.
        ServerStarten(Version(1))
        ' Deleting first makes the byte comparison below prove that this download wrote the file.
        File.Delete(Setup)
        Dim meldung = "", angekommen = False, installieren = False
        UpdateDialog(Sub(f)
                         f.but_Pruefen.PerformClick()
                         meldung = f.lbl_Pruefung2.Text
                         f.but_ZumDownload.PerformClick()
                         f.but_DownloadStarten.PerformClick()
                         angekommen = f.Lbl_DownloadZielPfadDatei.Text = Setup
                         installieren = f.but_installieren.Visible
                     End Sub)
        Assert.Contains("Es liegen neue Informationen vor (" & New Date(2024, 3, 15).ToShortDateString & ").", meldung)
        Assert.Contains("Ein neues kostenloses Update ist verfügbar. (" & Version(1) & ")", meldung)
        Assert.True(angekommen)
        Assert.Equal(File.ReadAllBytes(Path.Combine(Ordner, "updateserver", "StarterSetup.exe")), File.ReadAllBytes(Setup))
        Assert.True(installieren)
    End Sub

    <Fact>
    Public Sub Gleiche_Version_ohne_neue_Informationen_ist_aktuell()
        ServerStarten(Version())
        ' Marks the information as read on the same date the first test expects in its message, so
        ' no new information is reported.
        Global.Starter.My.MySettings.Default.InfosgelesenAm = New Date(2024, 3, 15)
        Dim meldung = ""
        UpdateDialog(Sub(f)
                         f.but_Pruefen.PerformClick()
                         meldung = f.lbl_Pruefung2.Text
                     End Sub)
        Assert.Equal("Prüfung abgeschlossen." & vbCrLf & "Dies ist die aktuelle Programmversion.", meldung)
    End Sub

    <Fact>
    Public Sub Ohne_Server_meldet_die_erste_Seite_den_Abbruch()
        Dim frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 yields a free loopback port, and stopping the listener at once leaves nothing
        ' listening, so the check fails to connect.
        frei.Start() : Proxy("http://127.0.0.1:" & CType(frei.LocalEndpoint, Net.IPEndPoint).Port) : frei.Stop()
        Dim meldung = "", seite = -1
        UpdateDialog(Sub(f)
                         f.but_Pruefen.PerformClick()
                         meldung = f.lbl_Pruefung0.Text
                         seite = f.TabControl1.SelectedIndex
                     End Sub)
        Assert.Equal(0, seite)
        Assert.Contains("Updateprüfung konnte nicht fehlerfrei beendet werden.", meldung)
    End Sub

    ''' <summary>Starter.exe als eigener Prozess, denn "Programm beenden / Update installieren" beendet ihn (End); bedient mit xdotool.
    ''' Das geladene Setup (Stand-in) schreibt seine Argumente in SETUP_PROTOKOLL.</summary>
    <Fact>
    Public Sub Update_installieren_startet_das_geladene_Setup_und_beendet_das_Programm()
        ServerStarten()                                             ' 4.0.1: ein kostenloses Update für Starter.exe 4.0.0
        File.Delete(Setup)
        Dim protokoll = Path.Combine(Ordner, "setup.txt")
        Environment.SetEnvironmentVariable("SETUP_PROTOKOLL", protokoll)
        ' Window IDs that exist before the start are excluded, so Fenster only matches windows of
        ' the new process.
        Dim eigene = Xdotool("search --name .")
        Programm = StarteExe()
        Xdotool("key --window " & Fenster("^" & M_Prog.Programmbezeichnung & "$", eigene) & " Return")
        EinstellungenOeffnen(eigene)
        ' The patterns are regular expressions; where umlauts would appear they are cut off or
        ' replaced by "." so xdotool can match them.
        For Each knopf In {"^Auf Update pr", "^Pr.*fung starten$", "zum Download", "^Download starten$", "^Programm beenden"}      ' xdotool sucht ohne Umlaute
            Klicke(Fenster(knopf, eigene))
        Next
        ' WaitForExit returns False if Starter is still running after ten seconds.
        Assert.True(Programm.WaitForExit(10000), "Starter läuft weiter")
        Warte(Function() File.Exists(protokoll))
        Assert.Equal({""}, File.ReadAllLines(protokoll))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In {Server, Programm}
            ' Kill is followed by WaitForExit so the process is gone before the files are deleted.
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill() : p.WaitForExit()
        Next
        File.Delete(Setup)
        ' Clearing the variable keeps the log path of this test from reaching later processes.
        Environment.SetEnvironmentVariable("SETUP_PROTOKOLL", Nothing)
    End Sub
End Class
