Option Strict Off
Option Explicit On
Imports JRO

Namespace DB
    ''' <summary>
    ''' Wraps one OleDbConnection to a password-protected Jet database file. Init or InitDBnurLesen
    ''' must run first: they set the path, file and password fields that the connection string,
    ''' compaction and backup methods read, and they record an error code and message instead of
    ''' throwing.
    ''' </summary>
    Public Class Class_DB_Access
  Public Conn As New OleDb.OleDbConnection()

  Private DBPfadDatei As String                         'enthält auch den Dateinamen
  Private DBPfad As String                      'enthält nur Pfad
  Private DBDatei As String                     'enthält nur Dateinamen
  ''' <summary>
  ''' Holds the user's password with DBKLeer appended, as built in Init and replaced by
  ''' RepairAndCompactDatabase.
  ''' </summary>
  Private DBK As String = "" 'Komplettkennwort (von der User-Eingabe)
  Private Anwendungsverzeichnis As String = My.Application.Info.DirectoryPath
  Private iFehler As Byte                           '(0=kein, 1=DB-Datei nicht gefunden, 2=falsches Pwd, 3=sonstiger Auth-Fehler)
  Private sFehler As String = ""
  Private DBKLeer As String = "DB_PASSWORD_SUFFIX" 'das 2. Kennwort, das für jedes Projekt gilt.

  Public ReadOnly Property Get_Fehler As Byte
    Get
      Return iFehler
    End Get
  End Property

  ''' <summary>
  ''' Gives the message of the last failure, or an empty string when the code is 0.
  ''' </summary>
  Public ReadOnly Property HatFehler As String
    Get
      If iFehler <> 0 Then Return sFehler Else Return ""
    End Get
  End Property

  Public ReadOnly Property Get_DBPfad As String
    Get
      Return DBPfad
    End Get
  End Property

  Public ReadOnly Property Get_DBDatei As String
    Get
      Return DBDatei
    End Get
  End Property
  Public ReadOnly Property Get_DBPfadDatei As String
    Get
      Return DBPfadDatei
    End Get
  End Property

  ''' <summary>
  ''' Stores file, folder and password, then tests the connection by opening and closing it once,
  ''' leaving Conn configured but closed. Returns 0 on success, otherwise the error code also kept
  ''' in iFehler and described in sFehler.
  ''' </summary>
  Public Function Init(ByVal DBDatei_ As String,
                       ByVal DBPfad1 As String,
                       ByVal DBK_ As String) As Byte
    'wird im Modul_DB aufgerufen, wenn Verbindung hergestellt werden soll
    DBDatei = DBDatei_
    DBPfad = DBPfad1
    DBK = DBK_ & DBKLeer
    iFehler = 0
    sFehler = ""

    ' For example folder "Daten" and file "Projekt.mdb" give "Daten\Projekt.mdb".
    DBPfadDatei = System.IO.Path.Combine(DBPfad, DBDatei)
    Dim sConn As String
    Dim eMyOleDbException As OleDb.OleDbException
    Dim eMyEx As Exception
    ' A missing file is reported as code 1 before any connection is tried.
    If Not System.IO.File.Exists(DBPfadDatei) Then
      iFehler = 1
      sFehler = "Datenbankdatei " & Chr(13) & Chr(10) & "  " & DBPfadDatei & Chr(13) & Chr(10) & " nicht gefunden."
      Return iFehler
    End If

    sConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
        "Data Source=" & DBPfadDatei & ";" &
        "Jet OLEDB:Database Password=" & DBK & ";"
    Conn.ConnectionString = sConn
    Try
      Conn.Open()
    Catch eMyOleDbException
      ' Only this OLE DB error code is treated as a wrong password (code 2); any other provider
      ' error becomes code 3 with the provider message.
      If eMyOleDbException.ErrorCode = -2147217843 Then
        'System.Security.SecurityException
        sFehler = "Falsches Kennwort"
        iFehler = 2
      Else
        iFehler = 3
        sFehler = "Verbindung zur Datenbank konnte nicht hergestellt werden." & Chr(13) & Chr(10) &
                    eMyOleDbException.Message
      End If
    Catch eMyEx
      iFehler = 3
      sFehler = "Verbindung zur Datenbank konnte nicht hergestellt werden." & Chr(13) & Chr(10) &
        eMyEx.Message
    Finally
      ' Runs on success too, so the test connection is not left open.
      Conn.Close()
    End Try

    If iFehler <> 0 Then Return iFehler
    Return 0

  End Function
  ''' <summary>
  ''' Same steps and codes as Init, except that the connection string adds Mode=Share Exclusive, so
  ''' while Conn is open no other connection can open the file. The result is assigned only on
  ''' error; on success the function returns the Byte default 0.
  ''' </summary>
  Public Function InitDBnurLesen(ByVal DBDatei_ As String,
                       ByVal DBPfad1 As String,
                       ByVal DBK_ As String) As Byte
    'zum LayoutDB lesen
    DBDatei = DBDatei_
    DBPfad = DBPfad1
    DBK = DBK_ & DBKLeer
    iFehler = 0
    sFehler = ""

    DBPfadDatei = System.IO.Path.Combine(DBPfad, DBDatei)
    Dim sConn As String
    Dim eMyOleDbException As OleDb.OleDbException
    Dim eMyEx As Exception
    If Not System.IO.File.Exists(DBPfadDatei) Then
      iFehler = 1
      sFehler = "Datenbankdatei " & Chr(13) & Chr(10) & "  " & DBPfadDatei & Chr(13) & Chr(10) & " nicht gefunden."
      Return iFehler
    End If

    sConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
            "Data Source=" & DBPfadDatei & ";" &
            "Jet OLEDB:Database Password=" & DBK & ";" &
            "Mode=Share Exclusive"
    Conn.ConnectionString = sConn
    Try
      Conn.Open()
    Catch eMyOleDbException
      If eMyOleDbException.ErrorCode = -2147217843 Then
        'System.Security.SecurityException
        sFehler = "Falsches Kennwort"
        iFehler = 2
      Else
        iFehler = 3
        sFehler = "Verbindung zur Datenbank konnte nicht hergestellt werden." & Chr(13) & Chr(10) &
                    eMyOleDbException.Message
      End If
    Catch eMyEx
      iFehler = 3
      sFehler = "Verbindung zur Datenbank konnte nicht hergestellt werden." & Chr(13) & Chr(10) &
          eMyEx.Message
    Finally
      Conn.Close()
    End Try

    If iFehler <> 0 Then InitDBnurLesen = iFehler

  End Function

  ''' <summary>
  ''' Reads lon_Zahl from the Daten row with int_LfdNr 17 through Conn and returns 0 when the query
  ''' yields Nothing or a value CInt cannot convert.
  ''' </summary>
  Public Function Get_Version() As Integer
    Dim i As Integer
    Dim o As Object
    o = Class_DBCmd.DB_Scalar("SELECT lon_Zahl FROM Daten Where int_LfdNr=17", Conn)
    If o = Nothing Then
      Return 0
    End If
    Try
      i = CInt(o)
      Return i
    Catch eMyException As System.Exception
      Return 0
    End Try

  End Function

  ''' <summary>
  ''' Compacts the database into DBPfadDatei plus ".bak" and replaces the original with it.
  ''' Onix_1verschl_2entschl picks the password of the result: 0 keeps the current one, 1 sets usep
  ''' with DBKLeer appended, 2 keeps only DBKLeer. Returns False when an error code is already set,
  ''' the file is missing or compaction fails, otherwise True.
  ''' </summary>
  Public Function RepairAndCompactDatabase(ByVal Ergebnisanzeige As Boolean,
                                    ByVal Onix_1verschl_2entschl As Byte,
                                    ByVal usep As String) As Boolean
    'mit Onix_1verschl_2entschl=0 kommt man aus dem Programm raus, kann also mit dem unverschlüsselten weitermachen
    Dim DB_alt_Attr As IO.FileInfo
    Dim JetEng As JetEngine
    Dim DB_alt_l, DB_neu_l As Long
    Dim DB_neu_Attr As IO.FileInfo

    If iFehler <> 0 Then Exit Function

    ' The file must not be held open by this connection while the engine compacts it and it is
    ' later deleted and renamed.
    If Conn.State = ConnectionState.Open Then Conn.Close()
    JetEng = New JetEngine
    DB_alt_Attr = New IO.FileInfo(DBPfadDatei)
    If DB_alt_Attr.Exists = False Then
      MessageBox.Show("Datenbank " & DBPfadDatei & " nicht vorhanden.",
                       "Datenbank nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      iFehler = 1
      sFehler = "Datenbank " & DBPfadDatei & " nicht vorhanden."
      Return False
    End If
    Try
      DB_alt_l = DB_alt_Attr.Length
      ' Compaction writes a new file at the .bak path, so a leftover from an earlier run is
      ' removed first.
      If IO.File.Exists(DBPfadDatei & ".bak") Then IO.File.Delete(DBPfadDatei & ".bak")
      Select Case Onix_1verschl_2entschl
        Case 0
          JetEng.CompactDatabase("Data Source=" & DBPfadDatei & ";" & _
            "Jet OLEDB:Database Password=" & DBK & ";", _
          "Data Source=" & DBPfadDatei & ".bak;" & _
            "Jet OLEDB:Encrypt Database=False;" & _
           "Jet OLEDB:Database Password=" & DBK & ";")
        Case 1
          JetEng.CompactDatabase("Data Source=" & DBPfadDatei & ";" & _
            "Jet OLEDB:Database Password=" & DBK & ";", _
          "Data Source=" & DBPfadDatei & ".bak;" & _
            "Jet OLEDB:Encrypt Database=True;" & _
           "Jet OLEDB:Database Password=" & usep & DBKLeer & ";")
          ' DBK and the connection string follow the new password so later opens succeed; case 0
          ' leaves both unchanged.
          DBK = usep & DBKLeer
          Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
           "Data Source=" & DBPfadDatei & ";" & _
           "Jet OLEDB:Database Password=" & DBK & ";"
        Case 2
          JetEng.CompactDatabase("Data Source=" & DBPfadDatei & ";" & _
            "Jet OLEDB:Database Password=" & DBK & ";", _
          "Data Source=" & DBPfadDatei & ".bak;" & _
            "Jet OLEDB:Encrypt Database=True;" & _
            "Jet OLEDB:Database Password=" & DBKLeer & ";")
          DBK = DBKLeer
          Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
             "Data Source=" & DBPfadDatei & ";" & _
             "Jet OLEDB:Database Password=" & DBK & ";"
      End Select
      ' The compacted copy replaces the original only after compaction returned; an exception
      ' above jumps to Catch with the original untouched.
      If IO.File.Exists(DBPfadDatei) Then IO.File.Delete(DBPfadDatei)
      IO.File.Move(DBPfadDatei & ".bak", DBPfadDatei)
      DB_neu_Attr = New IO.FileInfo(DBPfadDatei)
      DB_neu_l = DB_neu_Attr.Length
      ' Sizes become whole kilobytes: 2,097,152 bytes give 2048 KB and 1,572,864 give 1536 KB,
      ' which the message below shows as a 25 % reduction, (2048 - 1536) * 100 / 2048.
      DB_alt_l = Math.Round(DB_alt_l / 1024, 0)
      DB_neu_l = Math.Round(DB_neu_l / 1024, 0)
      If Ergebnisanzeige = True Then
        Select Case Onix_1verschl_2entschl
          Case 0
            MessageBox.Show("Datenbank wurde komprimiert" & Chr(13) & Chr(10) & Chr(13) & Chr(10) _
                            & "von " & DB_alt_l.ToString & " KB auf " & DB_neu_l.ToString _
                            & " KB" & Chr(13) & Chr(10) & "um " & Math.Round((DB_alt_l - DB_neu_l) * 100 / DB_alt_l, 0).ToString & " %", _
                          "Datenbank erfolgreich komprimiert", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Case 1
            MessageBox.Show("Die Datenbank wurde passwortgesichert.", "Sicherung gesetzt", _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
          Case 2
            MessageBox.Show("Das Datenbank-Passwort wurde gelöscht.", "Sicherung aufgehoben", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select
      End If
    Catch ex As Exception
      ' Recording code 3 also makes later calls return at the first check until an Init resets it.
      Class_Fehler.Fehler(ex, "DB komprimieren")
      iFehler = 3
      sFehler = "Fehler beim Komprimieren der DB aufgetreten"
      Return False
    End Try
    Return True

  End Function
  ''' <summary>
  ''' Copies the database file to a dated backup, overwriting a file of that name. With
  ''' mitAuswahldialog the user can change name and folder, and cancelling returns without copying.
  ''' GesichertInPfad receives the backup's folder only when the copy succeeds; copy errors go to
  ''' Class_Fehler, not to the caller.
  ''' </summary>
  Public Sub Sicherungskopie_anlegen(ByVal Sicherungspfad As String,
                                     ByVal mitAuswahldialog As Boolean,
                                     ByRef GesichertInPfad As String)
    Dim sCopyFile As String = ""
    Dim sSichDatei As String = ""
    Dim Sav As SaveFileDialog

    ' The format appends the date as "-year-month-day", so "Projekt.mdb" becomes "Projekt-" plus
    ' that date plus ".mdb"; "yyy" still prints all four digits of the year.
    sSichDatei = System.IO.Path.GetFileNameWithoutExtension(DBDatei) & String.Format("{0:-yyy-MM-dd}", Today) &
                                       System.IO.Path.GetExtension(DBDatei)
    If mitAuswahldialog = True Then
      Sav = New SaveFileDialog
      Sav.Filter = "Datenbank-Dateien (*.mdb)|*.mdb"
      Sav.FileName = sSichDatei
      Sav.InitialDirectory = Sicherungspfad
      If Sav.ShowDialog() = DialogResult.OK Then
        sCopyFile = Sav.FileName
      Else
        Exit Sub  'oder return
      End If
    Else
      sCopyFile = System.IO.Path.Combine(Sicherungspfad, sSichDatei)
    End If

    Try
      System.IO.File.Copy(DBPfadDatei, sCopyFile, True)
      GesichertInPfad = System.IO.Path.GetDirectoryName(sCopyFile)
    Catch ex As Exception
      Class_Fehler.Fehler(ex, "Sicherungskopie anlegen")
    End Try
  End Sub
  ''' <summary>
  ''' Copies the database into its own folder under a name carrying the version, today's date and a
  ''' counter, without overwriting an existing file. For version 5 and "Projekt.mdb" it first tries
  ''' "Projekt_V5-" plus date plus "_0.mdb", then "_1" and so on.
  ''' </summary>
  Public Sub Sicherungskopie_inDBPfad_Versionswechsel(ByVal DBVersion As Integer)
    Dim i As Byte = 0
    Dim s As String = ""
    Dim sDBVNeu As String = ""
    Do
      s = System.IO.Path.GetFileNameWithoutExtension(DBDatei) & "_V" & DBVersion.ToString &
                                       String.Format("{0:-yyy-MM-dd}", Today) & "_" & i.ToString &
                                       System.IO.Path.GetExtension(DBDatei)
      sDBVNeu = System.IO.Path.Combine(DBPfad, s)
      Try
        If System.IO.File.Exists(sDBVNeu) = False Then
          System.IO.File.Copy(DBPfadDatei, sDBVNeu, False)
          Exit Do
        Else
          i = i + 1
          ' At most 51 names, counters 0 to 50, are tried; if all exist, the method ends without a
          ' copy and without a message.
          If i > 50 Then Exit Do
          Continue Do
        End If
      Catch ex As Exception
        ' A failed copy is reported once and ends the loop instead of trying the next counter.
        Class_Fehler.Fehler(ex, "Sicherungskopie anlegen")
        Exit Do
      End Try
    Loop
  End Sub

  ''' <summary>
  ''' Rebuilds the connection string from the current path and DBK without opening it; unlike
  ''' InitDBnurLesen it requests no exclusive mode.
  ''' </summary>
  Public Sub ConnectionErzeugen()
    'kann z.B. nach Änderung des Schlüssels von Starter aufgerufen werden, um eine neue DBConnection 
    'zu bilden. Normalerweise muss immer das Init aufgerufen werden.
    Dim sConn As String

    sConn = "Provider=Microsoft.Jet.OLEDB.4.0;" &
              "Data Source=" & DBPfadDatei & ";" &
              "Jet OLEDB:Database Password=" & DBK & ";"

    Conn.ConnectionString = sConn

  End Sub

End Class
End Namespace
