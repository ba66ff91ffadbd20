' Fills Windows Forms ComboBoxes from an OleDb database, converts values between database and
' program form, and spreads a locked flag down a tree of Baum rows to their Register and Links
' rows. Every database call goes through the shared connection oDB.Conn, which each combo routine
' opens itself and closes again, while Class_GesperrtVererben opens it in its constructor and
' expects ENDE to close it. The combo routines decide how to fill the list from a letter at the
' fourth position of the control's name. AusDB and VorN translate between DBNull and program
' values in opposite directions, but they are not exact inverses.
Option Explicit On
Option Infer Off

Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization

Module Service
    ''' <summary>
    ''' Komboliste füllen
    ''' </summary>
    Public Sub ComboFuellen_GuidSchluessel(ByVal com As ComboBox, ByVal mitLeerzeile As Boolean, ByVal DBTextSpaltenname As String, _
                                                  ByVal DBGuidSpaltenName As String, ByVal Tabelle As String, ByVal WHERESort_SQLTeil As String)

        Dim cmd As OleDbCommand
        Dim msg As String
        Dim reader As OleDbDataReader
        ' The SQL is built by concatenation, and WHERESort_SQLTeil follows a space after the table
        ' name, so it may carry a WHERE clause, an ORDER BY clause, both or nothing. The text
        ' column is selected first, which the IsDBNull(0) check below depends on.
        msg = "SELECT " & DBTextSpaltenname & ", " & DBGuidSpaltenName & " FROM " & Tabelle & " " & WHERESort_SQLTeil

        cmd = New OleDbCommand(msg, oDB.Conn)

        ' A list bound by an earlier call must be unbound first, or Items.Clear throws.
        com.DataSource = Nothing
        com.Items.Clear()
        ' The naming rule is checked only after the list is cleared, so a wrongly named control
        ' stays empty. For example, "cboGArt" passes because Mid returns "G" and ToLower makes it
        ' "g".
        If Mid(com.Name, 4, 1).ToLower <> "g" Then
            MessageBox.Show("ComboBox-Name hat kein 'g' an 4. Stelle")
            Exit Sub
        End If


        Try
            Dim items As ArrayList = New ArrayList
            If mitLeerzeile = True Then
                ' The optional blank entry carries Guid.Empty, so callers can treat that value as
                ' "nothing chosen".
                items.Add(New cSG("", System.Guid.Empty))
            End If
            oDB.Conn.Open()
            reader = cmd.ExecuteReader()
            While reader.Read()
                ' Only column 0, the text column, is tested. A row with null text becomes a blank
                ' entry with Guid.Empty, even if the row has a Guid.
                If Not reader.IsDBNull(0) Then
                    items.Add(New cSG(CStr(reader(DBTextSpaltenname)), CType(reader(DBGuidSpaltenName), System.Guid)))
                Else
                    items.Add(New cSG("", System.Guid.Empty))
                End If
            End While
            ' The connection is closed before binding, so it is not held open while the control
            ' redraws.
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()

            ' DisplayMember and ValueMember must name properties of cSG, and SelectedValue then
            ' returns the row's Guid. The ArrayList is bound as the DataSource, so Items reflects
            ' it immediately.
            com.DataSource = items
            com.DisplayMember = "Text1"
            com.ValueMember = "gZahl"

            ' With mitLeerzeile set, this selects the blank entry; otherwise it selects the first
            ' database row.
            If com.Items.Count > 0 Then com.SelectedIndex = 0
        Catch ex As Exception
            ' Errors are reported through Class_Fehler.Fehler with a location tag and are not
            ' rethrown, so the caller sees an empty or partly filled list.
            Class_Fehler.Fehler(ex, "Service > ComboFuellen_GuidSchluessel")
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
        End Try
        ' This runs on both the success path and the failure path, so the shared connection is
        ' never left open for the next caller.
        If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
    End Sub
    ''' <summary>
    ''' Füllt Combobox mit Tabellennamen
    ''' </summary>
    Public Sub ComboFuellen_TabellenListe(ByVal com As ComboBox, ByVal sKategorie As String, ByVal mitLeerzeile As Boolean)
        Dim Reader As OleDbDataReader
        ' The ? placeholder is positional in OleDb, so the name "@Kategorie" is ignored and only
        ' the order of Parameters matters. Rows come from the Listen table for one category,
        ' sorted by byt_Nr.
        Dim cmd As New OleDbCommand("SELECT txt_Text, lon_IdentNr FROM Listen WHERE txt_Kategorie =? ORDER BY byt_Nr", oDB.Conn)
        cmd.Parameters.AddWithValue("@Kategorie", Trim(sKategorie))
        Dim TextStringOderZahl As Boolean = Nothing
        com.DataSource = Nothing
        com.Items.Clear()
        'Berechne
        If Mid(com.Name, 4, 1).ToLower = "i" Then
            TextStringOderZahl = False
        Else
            TextStringOderZahl = True
        End If
        If TextStringOderZahl = False Then '------                 ----------------------
            Try
                '----------------------- gebundene Liste intdeso
                Dim items As ArrayList = New ArrayList
                If mitLeerzeile = True Then
                    items.Add(New cSSI("", "", 0))
                End If

                oDB.Conn.Open()
                Reader = cmd.ExecuteReader()
                While Reader.Read()
                    If Not Reader.IsDBNull(0) Then
                        ' lon_IdentNr is read as Int64 and then narrowed with CInt. An id outside
                        ' the Integer range throws OverflowException, which the Catch below
                        ' reports, and the combo stays unbound.
                        items.Add(New cSSI(CStr(Reader("txt_Text")), "", CInt(Convert.ToInt64(Reader("lon_IdentNr")))))
                    Else
                        items.Add(New cSSI("", "", 0))
                    End If
                End While
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()

                com.DataSource = items
                com.DisplayMember = "Text1"
                ' ValueMember "iZahl" makes SelectedValue the integer id. The blank entry added
                ' above has id 0.
                com.ValueMember = "iZahl"

                If com.Items.Count > 0 Then com.SelectedIndex = 0
                '-----------------------                  ----------------------
            Catch ex As Exception
                ' The location tag names ListeInComboLaden rather than this method, so error
                ' reports from both combo-list routines look the same.
                Class_Fehler.Fehler(ex, "Service > ListeInComboLaden")
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
            End Try
            ' Reader is still Nothing if Open or ExecuteReader failed, hence the check before
            ' Close.
            If Reader IsNot Nothing Then Reader.Close()
        Else
            Try
                If mitLeerzeile = True Then
                    ' In text mode, rows with null text are skipped entirely, whereas the bound
                    ' branch adds a blank entry for them.
                    com.Items.Add("")
                End If
                oDB.Conn.Open()
                Reader = cmd.ExecuteReader
                While Reader.Read
                    'String
                    If Not Reader.IsDBNull(0) Then
                        com.Items.Add(Reader("txt_Text"))
                    End If
                End While
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
                ' SelectedIndex = 0 throws ArgumentOutOfRangeException when the list is empty; the
                ' inner Try swallows only that case, so an empty category gives an empty combo
                ' without an error report.
                Try
                    com.SelectedIndex = 0
                Catch ex As Exception

                End Try
            Catch ex As Exception
                Class_Fehler.Fehler(ex, "Service > ListeInComboLaden")
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
            End Try
            If Reader IsNot Nothing Then Reader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Füllt Combobox mit Tabellennamen
    ''' </summary>
    Public Sub ComboFuellen_Listen(ByVal com As ComboBox, ByVal sKategorie As String, ByVal mitLeerzeile As Boolean)
        Dim Reader As OleDbDataReader
        ' Runs the same query and follows the same "i"-in-fourth-position rule as
        ' ComboFuellen_TabellenListe, with the same two filling modes and the same error tag.
        Dim cmd As New OleDbCommand("SELECT txt_Text, lon_IdentNr FROM Listen WHERE txt_Kategorie =? ORDER BY byt_Nr", oDB.Conn)
        cmd.Parameters.AddWithValue("@Kategorie", Trim(sKategorie))
        Dim TextStringOderZahl As Boolean = Nothing
        com.DataSource = Nothing
        com.Items.Clear()
        'Berechne
        If Mid(com.Name, 4, 1).ToLower = "i" Then
            TextStringOderZahl = False
        Else
            TextStringOderZahl = True
        End If
        If TextStringOderZahl = False Then '------                 ----------------------
            Try
                '----------------------- gebundene Liste intdeso
                Dim items As ArrayList = New ArrayList
                If mitLeerzeile = True Then
                    items.Add(New cSSI("", "", 0))
                End If

                oDB.Conn.Open()
                Reader = cmd.ExecuteReader()
                While Reader.Read()
                    If Not Reader.IsDBNull(0) Then
                        ' The same Int64-to-Integer narrowing applies here: an id beyond the
                        ' Integer range ends in the Catch block.
                        items.Add(New cSSI(CStr(Reader("txt_Text")), "", CInt(Convert.ToInt64(Reader("lon_IdentNr")))))
                    Else
                        items.Add(New cSSI("", "", 0))
                    End If
                End While
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()

                com.DataSource = items
                com.DisplayMember = "Text1"
                com.ValueMember = "iZahl"

                If com.Items.Count > 0 Then com.SelectedIndex = 0
                '-----------------------                  ----------------------
            Catch ex As Exception
                Class_Fehler.Fehler(ex, "Service > ListeInComboLaden")
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
            End Try
            If Reader IsNot Nothing Then Reader.Close()
        Else
            Try
                If mitLeerzeile = True Then
                    com.Items.Add("")
                End If
                oDB.Conn.Open()
                ' Text mode again adds only the display text, so the caller can read the choice
                ' only through SelectedItem or Text, not a separate id.
                Reader = cmd.ExecuteReader
                While Reader.Read
                    'String
                    If Not Reader.IsDBNull(0) Then
                        com.Items.Add(Reader("txt_Text"))
                    End If
                End While
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
                Try
                    com.SelectedIndex = 0
                Catch ex As Exception

                End Try
            Catch ex As Exception
                Class_Fehler.Fehler(ex, "Service > ListeInComboLaden")
                If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
            End Try
            If Reader IsNot Nothing Then Reader.Close()
        End If
    End Sub

    Public Function DatumInSQL(ByVal d As Date) As String
        Dim culture1 As CultureInfo
        Dim s As String
        culture1 = New CultureInfo("en-us")
        ' Builds a Jet/Access date literal between # signs. The en-US short date pattern is
        ' month/day/year, whatever the user's culture. The trailing space lets the result be
        ' concatenated straight into SQL.
        s = "#" & d.ToString("d", culture1) & "# "
        Return s
    End Function
    Public Function DatumZeitInSQL(ByVal d As Date) As String
        Dim culture1 As CultureInfo
        Dim s As String
        culture1 = New CultureInfo("en-us")
        ' "G" in en-US adds the time with AM/PM to the month/day/year date, so the literal also
        ' matches on time of day.
        s = "#" & d.ToString("G", culture1) & "# "
        Return s
    End Function
    Public Function DatumInRowFilter(ByVal d As Date) As String
        Dim culture1 As CultureInfo
        Dim s As String
        ' An empty culture name gives the invariant culture, whose short date is MM/dd/yyyy. The
        ' value is wrapped in single quotes rather than # signs.
        culture1 = New CultureInfo("")
        s = "'" & d.ToString("d", culture1) & "' "
        Return s
    End Function
    Public Function AusDB(ByVal o As Object, ByVal art As Byte) As Object
        ' art chooses the target type: 1 Byte, 2 Integer, 3 Long, 4 Double, 5 String, 6 Date.
        ' DBNull becomes 0, "" or Date.MinValue, and other values go through VB conversion, which
        ' throws if they cannot convert. For example, AusDB(DBNull.Value, 2) returns 0 and
        ' AusDB("12", 2) returns 12.
        Select Case art
            Case 1  'Byte
                If IsDBNull(o) Then
                    Return CByte(0)
                Else
                    Return CByte(o)
                End If
            Case 2  'Integer
                If IsDBNull(o) Then
                    Return CInt(0)
                Else
                    Return CInt(o)
                End If
            Case 3 'Long
                If IsDBNull(o) Then
                    Return CLng(0)
                Else
                    Return CLng(o)
                End If
            Case 4  'Double
                If IsDBNull(o) Then
                    Return CDbl(0)
                Else
                    Return CDbl(o)
                End If
            Case 5 'String
                If IsDBNull(o) Then
                    Return ""
                Else
                    Return CStr(o)
                End If
            Case 6  'Datum
                If IsDBNull(o) Then
                    Return Date.MinValue
                Else
                    Return CDate(o)
                End If
            Case Else
                ' For any other code the object is returned unchanged, DBNull included.
                If IsDBNull(o) Then
                    Return o
                Else
                    Return o
                End If
        End Select

    End Function
    Public Function VorN(ByVal o As Object) As Object
        ' Maps sentinel values back to DBNull for writing to the database: MinValue for most
        ' numeric types and for Date, but MaxValue (255) for Byte. Because AusDB reads null as 0
        ' rather than MinValue, a null read with AusDB and written back through VorN is stored as
        ' 0.
        Select Case TypeName(o)
            ' Strings are never mapped to DBNull, and neither are Booleans below, so an empty
            ' string is written as "".
            Case "String"
                Return o.ToString()
            Case "Integer"
                ' With Option Strict off, the comparison is late-bound on the boxed value.
                If o = Integer.MinValue Then Return DBNull.Value
                Return o
            Case "Byte"
                If o = Byte.MaxValue Then Return DBNull.Value
                Return o
            Case "Double"
                If o = Double.MinValue Then Return DBNull.Value
                Return o
            Case "Decimal"
                If o = Decimal.MinValue Then Return DBNull.Value
                Return o
            Case "Long"
                If o = Long.MinValue Then Return DBNull.Value
                Return o
            Case "Boolean"
                Return o
            Case "Date"
                If o = Date.MinValue Then Return DBNull.Value
                Return o
            Case "Single"
                If o = Single.MinValue Then Return DBNull.Value
                Return o
            Case "DBNull"
                Return o
            ' TypeName(Nothing) returns "Nothing", so a missing reference is also written as
            ' DBNull.
            Case "Nothing"
                Return DBNull.Value
            Case Else
                Return o
        End Select

    End Function
    ''' <summary>
    ''' Setzt die ForeColor eines Labels auf schwarz und rot entsprechend dem Tag-Wert des labels
    ''' </summary>
    Public Sub LabelBetragFarbeSetzen(ByVal Label1 As Label)
        ' IsNumeric also accepts numeric strings in the current culture, such as "-3,5" with a
        ' German decimal comma. A non-numeric or missing Tag leaves the color unchanged.
        If Not IsNumeric(Label1.Tag) Then
            Exit Sub
        End If
        ' The sign is taken from Tag, not from the label's Text. Zero counts as non-negative and
        ' is shown black.
        If Label1.Tag < 0 Then
            Label1.ForeColor = Color.Red
        Else
            Label1.ForeColor = Color.Black
        End If
    End Sub
End Module

''' <summary>
''' Keeps the shared connection open between calls. After every update it reopens the connection if
''' it is no longer open, so later queries in the recursion find it open. The sql field is
''' overwritten by each query, which is safe because each query runs before any recursive call.
''' </summary>
Public Class Class_GesperrtVererben
    Private sql As String = ""
    Public Sub New()
        ' Opens the connection only if it is not already open, so creating a second instance does
        ' not fail on an already open connection.
        If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()
    End Sub
    Public Sub ENDE()
        If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
    End Sub
    Public Sub VererbenAlles()
        Beep()

        ' Roots are the Baum rows whose id__Parent equals Guid.Empty. {Guid {...}} is the
        ' Jet/Access GUID literal syntax. The Beep before and after marks the start and end of the
        ' run.
        sql = "SELECT * FROM BAUM WHERE id__Parent={Guid {" & System.Guid.Empty.ToString & "}}"
        Dim DT As New Class_DBTabelleZumAnzeigen("Baum", oDB.Conn)

        DT.DT_aus_DB_fuellen(sql)

        Dim row As DataRow

        For Each row In DT.Get_DT.Rows
            ' Each root's own Register rows are handled here, because Baum handles only the
            ' Register rows of the nodes below the node it is given.
            RegisterGesperrtGeaendert(CType(row("ID"), Guid), CType(row("jn__gesperrt"), Boolean))
            Baum(CType(row("ID"), Guid), CType(row("jn__gesperrt"), Boolean))
        Next
        DT = Nothing

        Beep()
    End Sub
    Public Sub VererbenAusWurzel(ByVal ID_Baum As System.Guid)
        ' If no row with that id exists, the check below stops before anything is changed.
        Dim o As Object = Class_DBCmd.DB_Scalar("SELECT jn__gesperrt FROM BAUM WHERE id={Guid {" & ID_Baum.ToString & "}}", oDB.Conn)
        If IsNothing(o) Then
            Exit Sub
        End If

        ' The start node's own Register and Links rows are not touched here; only its descendants'
        ' rows are.
        Baum(ID_Baum, CType(o, Boolean))
    End Sub
    Public Sub Baum(ByVal ID_Baum As System.Guid, ByVal gesperrt As Boolean)

        ' The children are locked before they are read back, so the rows loaded below already
        ' carry the inherited flag. For example, if the parent is locked and a child is stored
        ' unlocked, the update sets the child to True, the child is read as True, and its Register
        ' rows, Links rows and subtree are then locked too.
        ToBaumUG(ID_Baum, gesperrt)

        sql = "SELECT * FROM BAUM WHERE id__Parent={Guid {" & ID_Baum.ToString & "}}"

        Dim DT As New Class_DBTabelleZumAnzeigen("Baum", oDB.Conn)

        DT.DT_aus_DB_fuellen(sql)

        Dim row As DataRow

        For Each row In DT.Get_DT.Rows
            RegisterGesperrtGeaendert(CType(row("ID"), Guid), CType(row("jn__gesperrt"), Boolean))
            ' The recursion goes one level per tree level, and each child passes its own flag on.
            ' A locked flag therefore spreads to all descendants, while an unlocked node leaves
            ' its children's stored flags as they are.
            Baum(CType(row("ID"), Guid), CType(row("jn__gesperrt"), Boolean))
        Next
        DT = Nothing
    End Sub
    Public Sub RegisterGesperrtGeaendert(ByVal ID_Baum As System.Guid, ByVal gesperrt As Boolean)
        ' The node's Register rows are updated before being read, so each register passes its
        ' possibly just-set flag on to its Links rows.
        ToRegister(ID_Baum, gesperrt)

        sql = "SELECT * FROM Register WHERE id__idBaum={Guid {" & ID_Baum.ToString & "}}"
        Dim DT As New Class_DBTabelleZumAnzeigen("Register", oDB.Conn)

        DT.DT_aus_DB_fuellen(sql)

        Dim row As DataRow

        For Each row In DT.Get_DT.Rows
            ToLinks(CType(row("ID"), Guid), CType(row("jn__gesperrt"), Boolean))
        Next
        DT = Nothing
    End Sub
    Private Sub ToLinks(ByVal ID_Register As System.Guid, ByVal gesperrt As Boolean)
        ' Only locking is propagated. When the flag is False nothing is written, so the IIf here
        ' always yields "True". The same holds in ToRegister and ToBaumUG.
        If gesperrt = True Then
            Class_DBCmd.db_ExecuteNonQuery("UPDATE Links SET jn__gesperrt=" & IIf(gesperrt = True, "True", "False") & _
                 "  WHERE id__idRegister={Guid {" & ID_Register.ToString & "}}", oDB.Conn)
            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()
        End If
    End Sub
    Private Sub ToRegister(ByVal ID_Baum As System.Guid, ByVal gesperrt As Boolean)
        If gesperrt = True Then
            Class_DBCmd.db_ExecuteNonQuery("UPDATE Register SET jn__gesperrt=" & IIf(gesperrt = True, "True", "False") & _
                 " WHERE id__idBaum={Guid {" & ID_Baum.ToString & "}}", oDB.Conn)

            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()
        End If
    End Sub
    Private Sub ToBaum(ByVal ID_Baum As System.Guid, ByVal gesperrt As Boolean)
        ' Unlike the other update helpers, this one writes both True and False, and only for the
        ' single row with the given id.
        Class_DBCmd.db_ExecuteNonQuery("UPDATE Baum SET jn__gesperrt=" & IIf(gesperrt = True, "True", "False") & _
                " WHERE id={Guid {" & ID_Baum.ToString & "}}", oDB.Conn)

        If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()
    End Sub
    Private Sub ToBaumUG(ByVal ID_Baum As System.Guid, ByVal gesperrt As Boolean)
        If gesperrt = True Then
            Class_DBCmd.db_ExecuteNonQuery("UPDATE Baum SET jn__gesperrt=" & IIf(gesperrt = True, "True", "False") & _
                    " WHERE id__Parent={Guid {" & ID_Baum.ToString & "}}", oDB.Conn)

            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()
        End If
    End Sub
    ''' <summary>
    ''' Walks up through the parents one query per step until a node has no parent. For example, if
    ''' C's parent is B, B's parent is A and A's parent is Guid.Empty, then C leads to B, B leads to
    ''' A, and A is returned.
    ''' </summary>
    Public Function ObersteIDErmitteln_ausBaum(ByVal ID_Baum As System.Guid) As System.Guid
        Dim nGuid As System.Guid = ID_Baum
        Dim letzte As Boolean = False
        Dim zurueckGuid As System.Guid
        Do
            ObersteIDErmitteln_ausBaum1(nGuid, zurueckGuid, letzte)
            If letzte = True Then
                Return zurueckGuid
            End If
            If letzte = False Then
                nGuid = zurueckGuid
                zurueckGuid = System.Guid.Empty
            End If
        Loop
    End Function
    Private Sub ObersteIDErmitteln_ausBaum1(ByVal ID_Baum As System.Guid, ByRef zuruckGuid As System.Guid, ByRef letzte As Boolean)
        Dim GuidP As System.Guid
        Dim o As Object = Class_DBCmd.DB_Scalar("SELECT id__Parent FROM Baum WHERE id={Guid {" & ID_Baum.ToString & "}}", oDB.Conn)

        ' If the id has no row at all, that id itself is treated as the top, so an unknown id is
        ' returned unchanged.
        If IsNothing(o) Then
            letzte = True
            zuruckGuid = ID_Baum
            Exit Sub
        End If

        GuidP = CType(o, System.Guid)

        ' Guid.Empty as parent marks a root, which matches the root query in VererbenAlles.
        If GuidP = System.Guid.Empty Then
            letzte = True
            zuruckGuid = ID_Baum
            Exit Sub
        End If

        letzte = False
        zuruckGuid = GuidP
    End Sub
End Class
