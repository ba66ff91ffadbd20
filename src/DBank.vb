''' <summary>
''' Locates, opens and checks the program's Access database at startup. ProgrammStart takes the
''' folder from StdDBpfad, which reads starter.ini through Ermittle_StdDBPfad, and copies a template
''' starter.mdb there if none exists. It then opens the file with Datenbank_laden_JET, which loops
''' on password prompts, and runs the schema upgrade in DB.Class_DB_aktualisieren. For unregistered
''' installations it also binds the database to the first Windows login that used it. Failures clear
''' DBPfad and DBName, and an empty DBName marks "no database".
''' </summary>
Class DBank

    Public DBPfad As String
    Public DBName As String = ""
    Public DBaktiv As Boolean = False
    Const DBK As String = ">18c"

    Dim DBPfadDatei As String

  
    ''' <summary>
    ''' Returns 2 when copying the template fails and 3 when the trial-user check fails. Success and
    ''' the other failures both return 0, so callers must also test whether DBName is empty.
    ''' </summary>
    Public Function ProgrammStart() As Byte
        Dim Pfad As String = ""

      
        DBPfad = StdDBpfad                          ' wenn kein Pfad zur letzten übergeben wird, wird Pfad mit Standardpfad initialisiert
        DBName = "starter.mdb"
        DBPfadDatei = System.IO.Path.Combine(DBPfad, DBName)


        Try
            ' The template comes from the program's install folder. The Exists test skips the copy
            ' when a database is present, and overwrite False never replaces one.
            If Not System.IO.File.Exists(DBPfadDatei) Then System.IO.File.Copy(System.IO.Path.Combine(My.Application.Info.DirectoryPath, DBName), DBPfadDatei, False)
        Catch ex As Exception
            Class_Fehler.Fehler(ex, "Class_dBank > ProgrammStart_STD, IO.File.Copy starter.mdb")
            Return 2
        End Try

        If Not System.IO.File.Exists(DBPfadDatei) Then
            DBPfadDatei = ""
            DBPfad = ""
            DBName = ""
            ProgrammStart = 0
            Exit Function
        End If

        Datenbank_laden_JET()

        ' Datenbank_laden_JET clears DBName on a missing file or a cancelled password. On an
        ' unhandled Get_Fehler value it keeps DBName, so the upgrade still runs.
        If DBName = "" Then
            ProgrammStart = 0
        Else
            If Not Datenbank_aktualisieren_auf_aktuelle_Version() Then
                DBPfadDatei = ""
                DBPfad = ""
                DBName = ""
                ProgrammStart = 0
            Else
                If Not UserInDBbeiTestversionPruefen() Then
                    DBName = ""
                    DBPfad = ""
                    ' Clearing the connection string keeps oDB from reopening the database after a
                    ' failed trial check.
                    oDB.Conn.ConnectionString = ""
                    Return 3
                Else
                    Return 0
                End If
            End If
        End If

    End Function

    Private _StdDBPfad As String = ""
    Public Property StdDBpfad() As String
        '  Speicherung des Pfades zur Verzeichnisstruktur
        Get
            ' Fills the path lazily on first read. An empty result from a failed lookup makes
            ' every later read try the lookup again.
            If _StdDBPfad = "" Then Ermittle_StdDBPfad(_StdDBPfad)
            Return _StdDBPfad
        End Get
        Set(ByVal Value As String)
            _StdDBPfad = Value

        End Set
    End Property


    ''' <summary>
    ''' Uses the DBPfad entry from the Pfade section of starter.ini if it names an existing
    ''' directory, otherwise the parent of the user's application-data folder. Returns False, with
    ''' Pfad set to "", only when the lookup itself fails.
    ''' </summary>
    Public Shared Function Ermittle_StdDBPfad(ByRef Pfad As String) As Boolean
        '  Speicherung des Pfades zur Verzeichnisstruktur

        Dim SWert As String
        Try
            Dim CDir As New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
            Dim exePfad As String = CDir.Parent.FullName
            Dim Datei As New Class_Datei
            SWert = Datei.INIRead(System.IO.Path.Combine(exePfad, "starter.ini"), "Pfade", "DBPfad", "")
            Datei = Nothing
        Catch ex As Exception
            Class_Fehler.Fehler(ex)
            Pfad = ""
            Return False
        End Try

        If SWert Is Nothing OrElse SWert = "" Then
            ' dann erstmaliges Lesen
            Try
                Dim CDir As New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
                Pfad = CDir.Parent.FullName
                Return True
            Catch ex As Exception
                Pfad = ""
                Class_Fehler.Fehler(ex, "Standard-Pfad zu Datenbanken nicht ermittelbar")
                Return False
            End Try
        Else

            ' A stored path that no longer exists is reported and the default folder is used for
            ' this run; starter.ini keeps the stale entry.
            Dim Ldir As New System.IO.DirectoryInfo(SWert)
            If Ldir.Exists Then
                Pfad = CStr(SWert)
                Return True
            Else
                Class_Fehler.Fehler("Gespeicherter Pfad zu den Datenbanken ist nicht verfügbar." & vbCrLf & _
                                      "Bitte in den Einstellungen neu speichern oder zur Verfügung stellen.")
                Try
                    Dim CDir As New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
                    Pfad = CDir.Parent.FullName
                    Return True
                Catch ex As Exception
                    Pfad = ""
                    Return False
                End Try

            End If

        End If

    End Function

    ''' <summary>
    ''' Datenbank mit dem vorhandenen Pfad laden, bei Bedarf Kennwort abfragen.
    ''' </summary>
    ''' <returns></returns>
    Public Function Datenbank_laden_JET() As Boolean
        ' LVar carries the password; it starts empty, so the first Init is tried without one.
        Dim LVar As String = ""
        Dim LZahl As Byte

        If DBName = "" Then
            MessageBox.Show("Fehler, kein DBPfad ermittelt. Datenbank_laden.", "Fehler aufgetreten", MessageBoxButtons.OK)
            Return False
        Else
Konnektion:

            ' Get_Fehler codes as handled here: 0 connected, 1 file not found, 2 password needed
            ' or wrong. Any other value exits with False and keeps DBName.
            oDB.Init(DBName, DBPfad, LVar)        ' Datenbankvariablen neu belegen
            LZahl = oDB.Get_Fehler
            Select Case LZahl
                Case 0
                    GoTo KonnektionOK
                Case 1
                    GoTo KonnektionNOK

                Case 2
                    ' The "wrong password" message appears only after a password was entered, so
                    ' the first prompt after an attempt without one shows no error.
                    If LVar <> "" Then
                        Call MessageBox.Show("falsches Kennwort", "Login", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    If DBPasswortAbfrageDialog(LVar) = eAenderArt.Abbruch Then
                        DBPfad = ""
                        DBName = ""
                        Exit Function
                    End If
                    ' After this Init, GoTo runs Init again with the same password and its
                    ' Get_Fehler result decides. A wrong entry loops back to case 2 until the user
                    ' cancels.
                    oDB.Init(DBName, DBPfad, LVar)                          ' Datenbankvariablen neu belegen

                Case Else
                    Exit Function
            End Select

            GoTo Konnektion

KonnektionNOK:
            Call MessageBox.Show("Datei " & vbCrLf & " " & System.IO.Path.Combine(DBPfad, DBName) & vbCrLf & "wurde nicht gefunden.", "Datenbankzugriff fehlgeschlagen", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            DBPfad = ""
            DBName = ""
            DBaktiv = False

            Return False

KonnektionOK:
            ' DBaktiv and the documents folder are set only on a successful connection.
            DBaktiv = True
            DokuPfadSetzen()
            Return True

        End If

    End Function


    Private Sub DokuPfadSetzen()
        ' Documents live in a "dokumente" subfolder of the default database folder, not of DBPfad.
        DokumentenPfad = IO.Path.Combine(Me.StdDBpfad, "dokumente\")
    End Sub


    ''' <summary>
    ''' Shows Form_PW modally. The password comes back through swp only on OK; otherwise swp becomes
    ''' empty.
    ''' </summary>
    Private Function DBPasswortAbfrageDialog(ByRef swp As Object) As eAenderArt

        Dim Passw As New Form_PW

        Call Passw.ShowDialog()


        If Passw.Result = eAenderArt.OK Then
            swp = Passw.txt_Password.Text
        Else
            swp = ""
        End If

        Passw.Dispose()
        Return Passw.Result
    End Function


    ''' <summary>
    ''' A registered copy passes at once. Otherwise row 27 of Daten holds a flag in lon_Zahl and
    ''' "login|hash" in txt_Text. The first run with flag 0 stores the current login; later runs
    ''' pass only when the stored hash text equals the current login's String.GetHashCode text.
    ''' </summary>
    Private Function UserInDBbeiTestversionPruefen() As Boolean
        Dim UserLogin As String
        Dim NutzerDatei As String
        Dim User As Class_PC_BS_USER

        ' Prüft, ob Benutzer mit in der Benutzerverwaltung der Datenbank hinterlegtem
        ' Benutzer in der Datenbank übereinstimmt.
        ' Rückgabe n.i.O. wird False zurückgegeben und Programm beendet

        If Lizenz.sevLock_IsRegistered() <> 0 Then
            ' Programm ist registriert, deshalb Abbruch an der Stelle !!!
            Return True
        End If

        ' Benuterverwaltung zur Prüfung einstellen
        User = New Class_PC_BS_USER
        UserLogin = Trim(User.Get_UserName)
        User = Nothing

        Dim swert As Object
        Dim sZ As String
        Dim sB As String

        ' Example: a login "userX" whose hash is -12345 is stored as "userX|-12345". Only the hash
        ' part is compared later; the name just appears in the message.
        Dim UserHash As Integer = UserLogin.GetHashCode
        NutzerDatei = UserHash.ToString

        Dim Wert As Double = CDbl(Class_DBCmd.DB_Scalar("SELECT lon_Zahl From Daten WHERE int_lfdNr=27", oDB.Conn))
        If Wert = 0 Then
            Call Class_DBCmd.db_ExecuteNonQuery("Update Daten SET lon_Zahl=1 WHERE int_lfdNr=27", oDB.Conn)
            ' Single quotes in the login are doubled so the name fits inside the SQL string
            ' literal.
            Call Class_DBCmd.db_ExecuteNonQuery("Update Daten SET txt_Text='" & UserLogin.Replace("'", "''") & "|" & NutzerDatei & "' WHERE int_lfdNr=27", oDB.Conn)
        Else
            swert = Class_DBCmd.DB_Scalar("SELECT txt_Text From Daten WHERE int_lfdNr=27", oDB.Conn)
            sB = CStr(Service.AusDB(swert, 5))
            Dim LArr() As String = sB.Split(CChar("|"))
            ' A stored value that does not split into exactly two parts at "|" fails the check and
            ' stops the start.
            If LArr.Length <> 2 Then
                Call MessageBox.Show("Fehler bei Berechtigungsprüfung. " & vbCrLf & "Programm wird beendet.")
                Return False
            Else
                sB = LArr(0)
                sZ = LArr(1)
                If NutzerDatei <> sZ Then
                    Call MessageBox.Show("Diese Testversion kann nur durch einen Benutzer getestet werden." & vbCrLf & "Gespeicherter Benutzer zum Test der Anwendung ist: " & sB & vbCrLf & "Bitte melden Sie sich als '" & sB & "' an Ihrem Rechner an." & vbCrLf & "Das Programm wird jetzt beendet.", "Testversion", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    Private Function Datenbank_aktualisieren_auf_aktuelle_Version() As Boolean
        Dim obj As DB.Class_DB_aktualisieren = New DB.Class_DB_aktualisieren()

        ' On failure DBaktiv is cleared and False returned, and ProgrammStart then blanks the path
        ' fields.
        If Not obj.StartePruefung(oDB) Then
            DBaktiv = False
            Return False
        End If

        obj = Nothing
        Return True
    End Function

    Private Sub Daten_aktualisieren()

    End Sub

    Public Sub AlleDatenInDerDatenbank_LOESCHEN()

    End Sub

End Class
