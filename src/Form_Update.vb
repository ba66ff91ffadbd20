Imports System.IO
Imports System.Net
Imports System.Security.Principal

Public Class Form_Update

    Private sProduktSeitenURL As String ' URL der Produktseite
    Private sProduktbezInIni As String  ' label für diese software in der update.ini (ohne Leerzeichen)
    Private DownloadFileURL As String   ' Vollständige Download URL für die aktuelle Version
    Private InfoURL As String ' enthält die URL der Informationsseite im Internet
    Private InfoDate As Date ' enthält das Datum der aktuellen Informationen im Internet
    Private sDownloadFile As String ' Vollständiger Pfad der Download Datei

    Private NeueInfos As Boolean = False
    Private neueDownloads As Boolean = False
    Private neueHauptversion As Boolean = False
    Private Downgeloadet As Boolean = False
    Private InstallMoeglich As Boolean = False
    Private BlaetternFrei As Boolean = False

    Sub New(ByVal sProduktSeitenURL1 As String, ByVal sProduktbezInIni1 As String)
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        sProduktSeitenURL = sProduktSeitenURL1
        sProduktbezInIni = sProduktbezInIni1
        Me.Text = Me.Text & " | Dies ist die Programmversion: " & My.Application.Info.Title & " " & My.Application.Info.Version.ToString

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tabstrip hinter den Tabs und dem Rand verstecken
        With Me.TabControl1
            .Top = -21
            .Left = -1
            .Height = .Height + 21
        End With
        ' Rahmen in Labels entfernen
        lbl_Pruefung0.BorderStyle = BorderStyle.None
        lbl_Pruefung2.BorderStyle = BorderStyle.None
        lbl_Download_action.BorderStyle = BorderStyle.None
        lbl_Download_action.Text = ""
        Lbl_DownloadZielPfadDatei.Text = ""

    End Sub

    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' erste Seite anzeigen
        Me.TabControl1.SelectedIndex = 0
    End Sub

    Private Sub TabControl1_Deselecting(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.TabControlCancelEventArgs) _
            Handles TabControl1.Deselecting
        ' Tab-Blättern verhindern
        If Not BlaetternFrei Then e.Cancel = True
    End Sub

    Private Sub blaettern(ByVal weiter As Boolean)

        ' zur nächsten Seite blättern
        ' BlaetternFrei=True schaltet das Tab-Blättern frei.

        BlaetternFrei = True
        With Me.TabControl1
            If weiter Then
                If .SelectedIndex < .TabCount - 1 Then
                    .SelectedIndex = .SelectedIndex + 1
                End If
            Else
                If .SelectedIndex > 0 Then .SelectedIndex = .SelectedIndex - 1
            End If
        End With
        BlaetternFrei = False
    End Sub

    Private Sub but_Pruefen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Pruefen.Click
        ' 1. Internetverbindung prüfen und ggfs. herstellen
        ' 2. Update.ini nach neuen Informationen oder neuem Update prüfen.
        ' 3. falls neue Informationen: URL merken und Meldung ergänzen.
        '    falls neues Update: oberhalb des Buttons "zum Download" entsprechende Meldung platzieren.

        Call PruefungWWW()
    End Sub

    Private Sub PruefungWWW()

        ' Diese Funktion prüft, ob auf dem Webserver des Herstellers der Software eine neue Updateversion vorhanden ist.
        ' Die Update.ini befindet sich in einem festgelegten Unterverzeichnis im Internet

        Dim sMeldungNeueInformation As String = ""

        lbl_Pruefung0.Text = "Das Programm prüft, ob neue Informationen oder neue Updates vorliegen. " & vbCrLf & vbCrLf & "Bitte warten Sie einen Moment...."
        lbl_Pruefung2.Text = ""
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Internetverbindung prüfen und ggfs. herstellen
        If Not Class_Internet_NW.InternetVerbindung() Then
            lbl_Pruefung0.Text = "Prüfung abgeschlossen." & vbCrLf & "Es konnte keine Verbindung zum Internet hergestellt werden."
        Else
            Application.DoEvents()

            If IO.File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini")) Then
                IO.File.Delete(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"))
            End If

            Try
                My.Computer.Network.DownloadFile("http://www.softwarehaus.example/software/download/update.ini", Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"), "", "", False, 3000, True)
            Catch ex As Exception
                ' Then it can't be downloaded
            End Try
            Application.DoEvents()

            If Not IO.File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini")) Then
                lbl_Pruefung0.Text = "Prüfung abgeschlossen." & vbCrLf & "Updateprüfung konnte nicht fehlerfrei beendet werden. Wiederholen Sie ggf. diesen Vorgang."
            Else
                ' vorhandene Programmversion prüfen
                Dim MVers As Integer = My.Application.Info.Version.Major  ' Gibt die Major-Versionsnummer zurück.
                Dim MinVers As Integer = My.Application.Info.Version.Minor  ' Gibt die Minor-Versionsnummer zurück.
                Dim BVers As Integer = My.Application.Info.Version.Build  ' Gibt die Build-Versionsnummer zurück.
                Dim RVers As Integer = My.Application.Info.Version.Revision ' Gibt die Revision-Versionsnummer zurück.
                Dim sVers As String = ""
                If MVers < 10 Then
                    sVers = sVers & "0" & MVers.ToString
                Else
                    sVers = sVers & MVers.ToString
                End If
                If MinVers < 10 Then
                    sVers = sVers & "0" & MinVers.ToString
                Else
                    sVers = sVers & MinVers.ToString
                End If
                If BVers < 10 Then
                    sVers = sVers & "0" & BVers.ToString
                Else
                    sVers = sVers & BVers.ToString
                End If
                If RVers < 10 Then
                    sVers = sVers & "0" & RVers.ToString
                Else
                    sVers = sVers & RVers.ToString
                End If

                Dim vVersion As Int64 = sVers

                ' im Internet aktuelle Version aus der Ini-Datei ermitteln. (Die aktuelle Updateversion, die angeboten werden soll)
                Dim c As Starter.Class_Datei = New Starter.Class_Datei

                Dim sUpdateVersion As String = c.INIRead(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"), sProduktbezInIni, "version", "")
                Dim iUpdateVersion As Long
                If IsNumeric(sUpdateVersion) Then
                    iUpdateVersion = sUpdateVersion
                Else
                    iUpdateVersion = 0 ' dann soll nicht mitgeteilt werden, dass ein neueres Update da ist.
                End If
                ' Dazu die URL ermitteln:
                DownloadFileURL = c.INIRead(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"), sProduktbezInIni, "downloadfile", "")
                ' Dazu auch die URL der Produktseite im Internet ermitteln:
                InfoURL = c.INIRead(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"), sProduktbezInIni, "infourl", "")

                Dim sInfoDate As String = c.INIRead(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"), sProduktbezInIni, "infodate", "")
                If IsDate(sInfoDate) Then
                    InfoDate = sInfoDate
                Else
                    InfoDate = Nothing
                End If
                c = Nothing

                ' UPdate.ini-Datei löschen
                If IO.File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini")) Then
                    IO.File.Delete(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"))
                End If

                ' Meldung vorbereiten, ob für dieses Produkt auf dem Webserver neue Software liegt.
                neueDownloads = False
                neueHauptversion = False
                Try
                    If My.Settings.InfosgelesenAm < InfoDate Then NeueInfos = True
                Catch
                    ' Eine Fehlermeldung wird hier nicht ausgegeben.
                End Try

                Dim Hauptversion As String = ""
                Select Case sUpdateVersion.Length - 7
                    Case 1
                        Hauptversion = Strings.Left(sUpdateVersion, 2)
                    Case 0
                        Hauptversion = Strings.Left(sUpdateVersion, 1)
                End Select
                If Hauptversion = "" Then
                    lbl_Pruefung0.Text = "Prüfung fehlgeschlagen"
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If CInt(Hauptversion) > MVers Then neueHauptversion = True
                If iUpdateVersion > vVersion Then neueDownloads = True

                ' erste Meldungsseite löschen, zweite anzeigen
                blaettern(True)

                lbl_Pruefung2.Text = "Prüfung abgeschlossen."

                If NeueInfos Then
                    If lbl_Pruefung2.Text <> "" Then lbl_Pruefung2.Text = lbl_Pruefung2.Text & vbCrLf
                    lbl_Pruefung2.Text = lbl_Pruefung2.Text & "Es liegen neue Informationen vor (" & InfoDate.ToShortDateString & ")."
                    but_WWWAktuelleInfos.Visible = True
                End If

                If neueHauptversion Then
                    If lbl_Pruefung2.Text <> "" Then lbl_Pruefung2.Text = lbl_Pruefung2.Text & vbCrLf & vbCrLf
                    lbl_Pruefung2.Text = lbl_Pruefung2.Text & "Es steht eine neue Programmversion mit neuen Funktionen zur Verfügung." & vbCrLf & "Für mehr Informationen rufen Sie bitte die Produktseite im Internet auf."
                    but_WWWProduktseite.Visible = True
                ElseIf neueDownloads Then
                    If lbl_Pruefung2.Text <> "" Then lbl_Pruefung2.Text = lbl_Pruefung2.Text & vbCrLf
                    lbl_Pruefung2.Text = lbl_Pruefung2.Text & "Ein neues kostenloses Update ist verfügbar. (" & sUpdateVersion & ")"
                    but_ZumDownload.Visible = True
                Else
                    Me.Cursor = Cursors.Default
                    If lbl_Pruefung2.Text <> "" Then lbl_Pruefung2.Text = lbl_Pruefung2.Text & vbCrLf
                    lbl_Pruefung2.Text = lbl_Pruefung2.Text & "Dies ist die aktuelle Programmversion."
                End If
            End If
        End If

        Me.Cursor = Cursors.Default
        Application.DoEvents()

    End Sub

    Private Sub but_ZumDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_ZumDownload.Click
        blaettern(True)
    End Sub


    Private Sub but_DownloadStarten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_DownloadStarten.Click

        Lbl_DownloadZielPfadDatei.Text = ""
        lbl_Download_action.Text = ""
        Dim OK As Boolean

        If Rad_DL_desktop.Checked Then
            sDownloadFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, Path.GetFileName(DownloadFileURL))
        End If
        If Rad_DL_Temp.Checked Then
            sDownloadFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Path.GetFileName(DownloadFileURL))
        End If
        If Rad_DL_Wahl.Checked Then
            ' Suchfunktion aufrufen, um vollständigen Dateipfad zu erhalten.
            Dim ofd = New SaveFileDialog
            ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Temp
            ofd.Filter = "MSI-/Exe-Dateien (*.msi;*.exe)|*.msi;*.exe"
            ofd.FileName = Path.GetFileName(DownloadFileURL)
            If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then
                lbl_Download_action.Text = "Download abgebrochen"
                Exit Sub
            Else
                sDownloadFile = ofd.FileName
            End If
        End If

        lbl_Download_action.Text = "Download gestartet. Bitte warten..."
        Application.DoEvents()

        OK = DownloadItem()

        If Not OK Then Exit Sub

        If IsVista() OrElse AdminRechte_Pruefen_In_XP() Then
            ' Installation kann durchgeführt werden
        Else
            lbl_Download_action.Text = lbl_Download_action.Text & vbCrLf & "Sie sind an Ihrem PC nicht mit Administratorrechten angemeldet." & vbCrLf & _
            "Das Update kann daher jetzt nicht durchgeführt werden." & vbCrLf & _
            "Melden Sie sich zuerst mit Administratorenrechten an und starten Sie dann das Programm."
            Exit Sub
        End If

        ' Download wurde erfolgreich ausgeführt, also kann die Installation jetzt möglich sein.
        InstallMoeglich = True
        LabelInstall.Visible = True
        but_installieren.Visible = True
        ' Download-Button blocken
        Rad_DL_desktop.Enabled = False
        Rad_DL_Temp.Enabled = False
        Rad_DL_Wahl.Enabled = False
        but_DownloadStarten.Visible = False

    End Sub
    Private Function IsVista() As Boolean
        ' Dies ist keine Vista-Maschine, wenn nicht durch 6 begonnen wird
        Return (CByte(My.Computer.Info.OSVersion.Substring(0, 1)) = 6)
    End Function
    Private Function AdminRechte_Pruefen_In_XP() As Boolean
        ' unter XP 
        Dim principal As New WindowsPrincipal(WindowsIdentity.GetCurrent())
        Dim OSVersion As String = My.Computer.Info.OSVersion.Substring(0, 1)
        If principal.IsInRole(WindowsBuiltInRole.Administrator) Then ' Admin
            Return True
        ElseIf principal.IsInRole(WindowsBuiltInRole.PowerUser) Then ' Hauptbenutzer
            Return True
        Else
            Return False ' nur den Hinweis geben, dass man sich als Admin anmelden soll
        End If
    End Function
    Private Sub but_WWWProduktseite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_WWWProduktseite.Click
        Process.Start(sProduktSeitenURL)
    End Sub
    Private Sub but_WWWAktuelleInfos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_WWWAktuelleInfos.Click
        Process.Start(InfoURL)
    End Sub

    Private Function DownloadItem() As Boolean

        ' Funktion lädt die angegebene Datei über http aus dem Internet

        Dim FileContents(1024) As Byte
        Dim ByteCount As Integer
        Dim sReader As BinaryReader
        Dim flStream As FileStream
        Dim bstream As BinaryWriter
        Dim HttpWReq As HttpWebRequest
        Dim HttpWResp As HttpWebResponse

        Lbl_DownloadZielPfadDatei.Text = ""
        ProgressBar2.Visible = True
        With ProgressBar2
            .Step = 1
            .Minimum = 0
            .PerformStep()
            .Update()
        End With
        Try
            ' Create a request for the specified remote file name
            HttpWReq = CType(WebRequest.Create(DownloadFileURL), HttpWebRequest)
            ' Send the request to the server
            HttpWResp = CType(HttpWReq.GetResponse(), HttpWebResponse)
            ' Get the stream containing content returned by the server

            If HttpWResp.ContentLength > 0 Then ProgressBar2.Maximum = HttpWResp.ContentLength ' 28.01.2009

            flStream = New FileStream(sDownloadFile, FileMode.Create)
            sReader = New BinaryReader(HttpWResp.GetResponseStream)
            bstream = New BinaryWriter(flStream)

            Do
                ByteCount = sReader.Read(FileContents, 0, 1024)
                bstream.Write(FileContents, 0, ByteCount)
                ' 28.01.2009
                ProgressBar2.Step = ByteCount
                ProgressBar2.PerformStep()
                ProgressBar2.Update()
                Application.DoEvents()
            Loop While ByteCount

            bstream.Close() : sReader.Close()
            flStream.Close()
            lbl_Download_action.Text = "Update-Programm wurde erfolgreich downgeloadet in:  "
            Lbl_DownloadZielPfadDatei.Text = sDownloadFile
            Downgeloadet = True
            ProgressBar2.Visible = False
            Return True
        Catch ex As Exception
            lbl_Download_action.Text = vbCrLf & "Fehler beim Download aufgetreten: " & ex.Message
            If flStream IsNot Nothing Then flStream.Close()
            If HttpWResp IsNot Nothing Then HttpWResp.Close()
            Lbl_DownloadZielPfadDatei.Text = ""
            ProgressBar2.Visible = False
            Return False
        End Try

    End Function


    Private Sub but_installieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_installieren.Click
        Call Installieren()
    End Sub
    Private Sub Installieren()
        Try
            ' Das installationspaket wird unverändert gestartet, unabhängig von der Dateierweiterung:
            Process.Start(sDownloadFile, "")
        Catch err As Exception
            MessageBox.Show("Installation fehlgeschlagen")
            Exit Sub
        End Try
        If IO.File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini")) Then
            IO.File.Delete(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "update.ini"))
        End If

        Me.Visible = False
        End
    End Sub


    Private Sub but_schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_schliessen.Click
        Me.Close()
    End Sub

End Class
