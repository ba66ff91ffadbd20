' Loads and stores single rows of the Links, Baum and Register tables through the shared
' connection oDB.Conn, with one class per table and one property per column. In each class a
' public DatenLesenAusDB overload optionally sets ID and delegates to a private reader that copies
' the row's columns into the properties. The DatenSpeichernInDB overloads delegate to
' _DatenSpeichernInDB1, which builds an INSERT, UPDATE or DELETE depending on eAenderArt. NULL and
' unset values are represented by sentinels: empty string, Guid.Empty, False and Long.MinValue.
' Calls without a transaction open and close the connection themselves, while the transaction
' overloads leave opening, closing and committing to the caller.
Imports System.Data.OleDb
''' <summary>
''' Holds one Links row, and its defaults are the same sentinels the reader writes for NULL columns,
''' so a fresh object looks like a row whose columns are all NULL.
''' </summary>
Public Class cLinks
    ''' <summary>
    ''' Has no initializer, so it starts as Guid.Empty; the reader then skips the query, and the
    ''' save path accepts only Neu.
    ''' </summary>
    Public Property ID As Guid
    Public Property Text As String = ""
    Public Property UrlPfad As String = ""
    Public Property idRegister As Guid = Guid.Empty
    ''' <summary>
    ''' Long.MinValue stands for "no value" in this and the other Long properties, both as default
    ''' and as the value read for a NULL column.
    ''' </summary>
    Public Property lfdNr As Long = Long.MinValue
    Public Property gesperrt As Boolean = False
    Public Property Bemerkung As String = ""
    Public Property Aufrufe As Long = Long.MinValue
    Public Property pos_groesse As Boolean = False
    Public Property X As Long = Long.MinValue
    Public Property Y As Long = Long.MinValue
    Public Property breite As Long = Long.MinValue
    Public Property hoehe As Long = Long.MinValue
    Public Property processID As Long = Long.MinValue
    Public Property S1 As String = ""
    Public Property S2 As String = ""

    ''' <summary>
    ''' Reads using whatever ID is already set; on a new object that is Guid.Empty, so nothing is
    ''' queried.
    ''' </summary>
    Public Sub DatenLesenAusDB()
        DatenLesenAusDB1(Nothing, False)
    End Sub
    Public Sub DatenLesenAusDB(ID As Guid)
        Me.ID = ID
        DatenLesenAusDB1(Nothing, False)
    End Sub
    ''' <summary>
    ''' For use inside a caller's transaction: oDB.Conn must already be open with TR started on it,
    ''' because with MitTR the reader neither opens nor closes the connection.
    ''' </summary>
    Public Sub DatenLesenAusDB(ID As Guid, TR As OleDbTransaction)
        Me.ID = ID
        DatenLesenAusDB1(TR, True)
    End Sub
    ''' <summary>
    ''' If no row matches, HasRows is false and every property keeps its previous value instead of
    ''' being reset. Any exception, such as a missing column name in GetOrdinal or a failed
    ''' conversion, goes to Class_Fehler.Fehler and is not rethrown, so the method returns normally
    ''' either way.
    ''' </summary>
    Private Sub DatenLesenAusDB1(TR As OleDbTransaction, MitTR As Boolean)
        If Me.ID = Guid.Empty Then Exit Sub

        Dim sql As String = "SELECT * FROM Links WHERE ID = @ID"
        ' For the non-transaction overloads TR is Nothing, and the command then runs without a
        ' transaction.
        Dim cmd As New OleDbCommand(sql, oDB.Conn, TR)
        Dim para_ID As New OleDbParameter("@ID", OleDbType.Guid)
        Dim reader As OleDbDataReader = Nothing

        para_ID.Direction = ParameterDirection.Input
        para_ID.Value = Me.ID
        cmd.Parameters.Add(para_ID)

        Try
            If Not MitTR Then oDB.Conn.Open()

            ' SingleRow asks the provider for at most one row; only the first row is read below in
            ' any case.
            reader = cmd.ExecuteReader(CommandBehavior.SingleRow)

            If reader.HasRows Then
                reader.Read()
                ' Each column follows the same pattern: DBNull becomes the property's sentinel,
                ' and anything else is converted from Object by late-bound assignment, which
                ' throws into the Catch if the stored type does not fit the property.
                If Not reader.IsDBNull(reader.GetOrdinal("txt_Text")) Then
                    Me.Text = reader("txt_Text")
                Else
                    Me.Text = ""
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("txt_UrlPfad")) Then
                    Me.UrlPfad = reader("txt_UrlPfad")
                Else
                    Me.UrlPfad = ""
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("id__idRegister")) Then
                    Me.idRegister = reader("id__idRegister")
                Else
                    Me.idRegister = Guid.Empty
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_lfdNr")) Then
                    Me.lfdNr = reader("lon_lfdNr")
                Else
                    Me.lfdNr = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("jn__gesperrt")) Then
                    Me.gesperrt = reader("jn__gesperrt")
                Else
                    Me.gesperrt = False
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("txt_Bemerkung")) Then
                    Me.Bemerkung = reader("txt_Bemerkung")
                Else
                    Me.Bemerkung = ""
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_Aufrufe")) Then
                    Me.Aufrufe = reader("lon_Aufrufe")
                Else
                    Me.Aufrufe = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("jn__pos_groesse")) Then
                    Me.pos_groesse = reader("jn__pos_groesse")
                Else
                    Me.pos_groesse = False
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_X")) Then
                    Me.X = reader("lon_X")
                Else
                    Me.X = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_Y")) Then
                    Me.Y = reader("lon_Y")
                Else
                    Me.Y = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_breite")) Then
                    Me.breite = reader("lon_breite")
                Else
                    Me.breite = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_hoehe")) Then
                    Me.hoehe = reader("lon_hoehe")
                Else
                    Me.hoehe = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_processID")) Then
                    Me.processID = reader("lon_processID")
                Else
                    Me.processID = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("txt_S1")) Then
                    Me.S1 = reader("txt_S1")
                Else
                    Me.S1 = ""
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("txt_S2")) Then
                    Me.S2 = reader("txt_S2")
                Else
                    Me.S2 = ""
                End If
            End If

        Catch ex As Exception
            Class_Fehler.Fehler(ex, "cLinks > DatenLesenAusDB1")
        Finally
            ' Only a connection this method opened itself is closed; under a transaction it stays
            ' open for the caller.
            If Not MitTR Then oDB.Conn.Close()
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub
    Friend Sub DatenSpeichernInDB(Aenderart As eAenderArt, TR As OleDbTransaction)
        _DatenSpeichernInDB1(Aenderart, TR, True)
    End Sub
    Friend Sub DatenSpeichernInDB(Aenderart As eAenderArt)
        _DatenSpeichernInDB1(Aenderart, Nothing, False)
    End Sub
    ''' <summary>
    ''' For Aendern and Loeschen, ID must already be set, otherwise ArgumentException is thrown
    ''' before the database is touched.
    ''' </summary>
    Friend Sub _DatenSpeichernInDB1(Aenderart As eAenderArt, TR As OleDbTransaction, MitTR As Boolean)

        If Aenderart <> eAenderArt.Neu AndAlso Me.ID = Guid.Empty Then
            Throw New ArgumentException("cLinks > _DatenSpeichernInDB1 > ID=empty")
        End If
        Dim sql As String = " "
        ' The INSERT has 16 placeholders. The UPDATE has 15 because ID is written into its WHERE
        ' text, and the DELETE has none.
        If Aenderart = eAenderArt.Neu Then
            sql = "INSERT INTO Links (ID, txt_Text, txt_UrlPfad, id__idRegister, lon_lfdNr, jn__gesperrt, txt_Bemerkung, lon_Aufrufe, jn__pos_groesse, lon_X, lon_Y, lon_breite, lon_hoehe, lon_processID, txt_S1, txt_S2) VALUES (@ID, @Text, @UrlPfad, @idRegister, @lfdNr, @gesperrt, @Bemerkung, @Aufrufe, @pos_groesse, @X, @Y, @breite, @hoehe, @processID, @S1, @S2)"
        End If
        If Aenderart = eAenderArt.Aendern Then
            ' The GUID is written into the SQL as a literal. Guid.ToString yields the hyphenated
            ' form without braces, so the inner braces are added here around it.
            sql = "UPDATE Links SET txt_Text = @Text, txt_UrlPfad = @UrlPfad, id__idRegister = @idRegister, lon_lfdNr = @lfdNr, jn__gesperrt = @gesperrt, txt_Bemerkung = @Bemerkung, lon_Aufrufe = @Aufrufe, jn__pos_groesse = @pos_groesse, lon_X = @X, lon_Y = @Y, lon_breite = @breite, lon_hoehe = @hoehe, lon_processID = @processID, txt_S1 = @S1, txt_S2 = @S2 WHERE ID = {Guid {" & ID.ToString & "}}"
        End If
        If Aenderart = eAenderArt.Loeschen Then
            sql = "DELETE FROM Links WHERE ID = {Guid {" & ID.ToString & "}}"
        End If

        ' The transaction is attached only when MitTR is set, so the non-transaction overload's
        ' Nothing never reaches the command.
        Dim cmd As New OleDbCommand(sql, oDB.Conn)
        If MitTR Then cmd.Transaction = TR
        Dim para As OleDbParameterCollection
        ' OleDb binds parameters by position, not by name, so the Add calls below must follow the
        ' placeholder order of the INSERT and UPDATE strings exactly. Adding @ID only for Neu
        ' keeps UPDATE's 15 values aligned with its 15 placeholders.
        If Aenderart <> eAenderArt.Loeschen Then
            para = cmd.Parameters
            If Aenderart = eAenderArt.Neu Then
                ' A new GUID is generated on every Neu, replacing any ID already set. It is
                ' assigned before execution, so the object carries it even if the INSERT then
                ' throws.
                Me.ID = Guid.NewGuid
                para.Add("@ID", OleDbType.Guid).Value = Me.ID
            End If

            ' Values are taken from the auto-property backing fields and passed through
            ' Service.VorN before binding.
            para.Add("@Text", OleDbType.VarChar).Value = Service.VorN(Me._Text)
            para.Add("@UrlPfad", OleDbType.VarChar).Value = Service.VorN(Me._UrlPfad)
            para.Add("@idRegister", OleDbType.Guid).Value = Service.VorN(Me._idRegister)
            para.Add("@lfdNr", OleDbType.Integer).Value = Service.VorN(Me._lfdNr)
            para.Add("@gesperrt", OleDbType.Boolean).Value = Service.VorN(Me._gesperrt)
            para.Add("@Bemerkung", OleDbType.VarChar).Value = Service.VorN(Me._Bemerkung)
            para.Add("@Aufrufe", OleDbType.Integer).Value = Service.VorN(Me._Aufrufe)
            para.Add("@pos_groesse", OleDbType.Boolean).Value = Service.VorN(Me._pos_groesse)
            para.Add("@X", OleDbType.Integer).Value = Service.VorN(Me._X)
            para.Add("@Y", OleDbType.Integer).Value = Service.VorN(Me._Y)
            para.Add("@breite", OleDbType.Integer).Value = Service.VorN(Me._breite)
            para.Add("@hoehe", OleDbType.Integer).Value = Service.VorN(Me._hoehe)
            para.Add("@processID", OleDbType.Integer).Value = Service.VorN(Me._processID)
            para.Add("@S1", OleDbType.VarChar).Value = Service.VorN(Me._S1)
            para.Add("@S2", OleDbType.VarChar).Value = Service.VorN(Me._S2)
            para = Nothing
        End If

        ' Open is outside the Try, so if it throws there is no open connection left to close.
        If Not MitTR Then oDB.Conn.Open()
        Dim n As Integer
        Try
            n = cmd.ExecuteNonQuery
        Finally
            ' Closed even when the statement fails, so the next Open of the shared connection works.
            If Not MitTR Then oDB.Conn.Close()
        End Try

        ' Exactly one affected row is expected for each kind of change; any other count, such as 0
        ' when the ID no longer exists, only shows a message and writes to the error file. The
        ' method still returns normally, so a caller holding a transaction is not told through an
        ' exception.
        If n <> 1 Then
            MessageBox.Show(n.ToString & " Datensätze geändert/aufgenommen/gelöscht in cLinks." & vbCrLf & "Bitte informieren Sie den Softwaresupport.", "Es ist ein Fehler aufgetreten.")
            Class_Fehler.SchreibeInFehlerdatei(n.ToString & " Datensätze geändert/aufgenommen/gelöscht" & vbCrLf & "cLinks" & vbCrLf & "ID: " & Me._ID.ToString)
        End If

    End Sub

End Class

''' <summary>
''' Holds one Baum row with the same read and save pattern as cLinks but four data columns; its read
''' has no transaction overload.
''' </summary>
Public Class cBaum
    Public Property ID As Guid
    Public Property Bezeichnung As String = ""
    ''' <summary>
    ''' Stays Guid.Empty when ID__Parent is NULL.
    ''' </summary>
    Public Property Parent As Guid = Guid.Empty
    Public Property lfdNr As Long = Long.MinValue
    Public Property gesperrt As Boolean = False

    Public Sub DatenLesenAusDB()
        DatenLesenAusDB1()
    End Sub
    Public Sub DatenLesenAusDB(ID As Guid)
        Me.ID = ID
        DatenLesenAusDB1()
    End Sub
    ''' <summary>
    ''' Always opens and closes oDB.Conn itself, so it needs the shared connection closed on entry.
    ''' If the connection is already open, for example during a transaction, Open throws, the error
    ''' goes to Class_Fehler.Fehler, and the Finally then closes the connection the caller was
    ''' using.
    ''' </summary>
    Private Sub DatenLesenAusDB1()

        If Me.ID = Guid.Empty Then Exit Sub

        Dim sql As String = "SELECT * FROM Baum WHERE ID = @ID"
        Dim cmd As New OleDbCommand(sql, oDB.Conn)
        Dim para_ID As New OleDbParameter("@ID", OleDbType.Guid)
        Dim reader As OleDbDataReader = Nothing

        para_ID.Direction = ParameterDirection.Input
        para_ID.Value = Me.ID
        cmd.Parameters.Add(para_ID)

        Try
            oDB.Conn.Open()

            reader = cmd.ExecuteReader(CommandBehavior.SingleRow)

            ' As in cLinks, a missing row leaves all properties unchanged.
            If reader.HasRows Then
                reader.Read()
                If Not reader.IsDBNull(reader.GetOrdinal("txt_Bezeichnung")) Then
                    Me.Bezeichnung = reader("txt_Bezeichnung")
                Else
                    Me.Bezeichnung = ""
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("ID__Parent")) Then
                    Me.Parent = reader("ID__Parent")
                Else
                    Me.Parent = Guid.Empty
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_lfdNr")) Then
                    Me.lfdNr = reader("lon_lfdNr")
                Else
                    Me.lfdNr = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("jn__gesperrt")) Then
                    Me.gesperrt = reader("jn__gesperrt")
                Else
                    Me.gesperrt = False
                End If
            End If

        Catch ex As Exception
            Class_Fehler.Fehler(ex, "cBaum > DatenLesenAusDB1")
        Finally
            oDB.Conn.Close()
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub
    Friend Sub DatenSpeichernInDB(Aenderart As eAenderArt, TR As OleDbTransaction)
        _DatenSpeichernInDB1(Aenderart, TR, True)
    End Sub
    Friend Sub DatenSpeichernInDB(Aenderart As eAenderArt)
        _DatenSpeichernInDB1(Aenderart, Nothing, False)
    End Sub
    Friend Sub _DatenSpeichernInDB1(Aenderart As eAenderArt, TR As OleDbTransaction, MitTR As Boolean)

        If Aenderart <> eAenderArt.Neu AndAlso Me.ID = Guid.Empty Then
            Throw New ArgumentException("cBaum > _DatenSpeichernInDB1 > ID=empty")
        End If
        Dim sql As String = " "
        If Aenderart = eAenderArt.Neu Then
            ' The INSERT has 5 placeholders and the UPDATE 4, and the Add calls below follow the
            ' same order as both statements.
            sql = "INSERT INTO Baum (ID, txt_Bezeichnung, ID__Parent, lon_lfdNr, jn__gesperrt) VALUES (@ID, @Bezeichnung, @Parent, @lfdNr, @gesperrt)"
        End If
        If Aenderart = eAenderArt.Aendern Then
            sql = "UPDATE Baum SET txt_Bezeichnung = @Bezeichnung, ID__Parent = @Parent, lon_lfdNr = @lfdNr, jn__gesperrt = @gesperrt WHERE ID = {Guid {" & ID.ToString & "}}"
        End If
        If Aenderart = eAenderArt.Loeschen Then
            sql = "DELETE FROM Baum WHERE ID = {Guid {" & ID.ToString & "}}"
        End If

        Dim cmd As New OleDbCommand(sql, oDB.Conn)
        If MitTR Then cmd.Transaction = TR
        Dim para As OleDbParameterCollection
        If Aenderart <> eAenderArt.Loeschen Then
            para = cmd.Parameters
            If Aenderart = eAenderArt.Neu Then
                ' As in cLinks, the new ID replaces any previous one before the INSERT runs.
                Me.ID = Guid.NewGuid
                para.Add("@ID", OleDbType.Guid).Value = Me.ID
            End If

            para.Add("@Bezeichnung", OleDbType.VarChar).Value = Service.VorN(Me._Bezeichnung)
            para.Add("@Parent", OleDbType.Guid).Value = Service.VorN(Me._Parent)
            para.Add("@lfdNr", OleDbType.Integer).Value = Service.VorN(Me._lfdNr)
            para.Add("@gesperrt", OleDbType.Boolean).Value = Service.VorN(Me._gesperrt)
            para = Nothing
        End If

        If Not MitTR Then oDB.Conn.Open()
        Dim n As Integer
        Try
            n = cmd.ExecuteNonQuery
        Finally
            If Not MitTR Then oDB.Conn.Close()
        End Try

        ' Unlike cLinks, a wrong row count is only shown with MsgBox and not written to the error
        ' file; the method still returns normally.
        If n <> 1 Then
            MsgBox(n.ToString & " Datensätze geändert/aufgenommen/gelöscht")
        End If

    End Sub

End Class

''' <summary>
''' Holds one Register row with a Guid column id__idBaum of the same key type the classes use as ID,
''' and follows the same read and save pattern as cBaum.
''' </summary>
Public Class cRegister
    Public Property ID As Guid
    Public Property idBaum As Guid = Guid.Empty
    Public Property Bezeichnung As String = ""
    Public Property lfdNr As Long = Long.MinValue
    Public Property gesperrt As Boolean = False

    Public Sub DatenLesenAusDB()
        DatenLesenAusDB1()
    End Sub
    Public Sub DatenLesenAusDB(ID As Guid)
        Me.ID = ID
        DatenLesenAusDB1()
    End Sub
    Private Sub DatenLesenAusDB1()

        ' With ID unset the method returns at once, leaving every property as it was.
        If Me.ID = Guid.Empty Then Exit Sub

        Dim sql As String = "SELECT * FROM Register WHERE ID = @ID"
        Dim cmd As New OleDbCommand(sql, oDB.Conn)
        Dim para_ID As New OleDbParameter("@ID", OleDbType.Guid)
        Dim reader As OleDbDataReader = Nothing

        para_ID.Direction = ParameterDirection.Input
        para_ID.Value = Me.ID
        cmd.Parameters.Add(para_ID)

        Try
            ' As in cBaum, the shared connection must be closed on entry, because there is no
            ' transaction path here.
            oDB.Conn.Open()

            reader = cmd.ExecuteReader(CommandBehavior.SingleRow)

            If reader.HasRows Then
                reader.Read()
                If Not reader.IsDBNull(reader.GetOrdinal("id__idBaum")) Then
                    Me.idBaum = reader("id__idBaum")
                Else
                    Me.idBaum = Guid.Empty
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("txt_Bezeichnung")) Then
                    Me.Bezeichnung = reader("txt_Bezeichnung")
                Else
                    Me.Bezeichnung = ""
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("lon_lfdNr")) Then
                    Me.lfdNr = reader("lon_lfdNr")
                Else
                    Me.lfdNr = Long.MinValue
                End If
                If Not reader.IsDBNull(reader.GetOrdinal("jn__gesperrt")) Then
                    Me.gesperrt = reader("jn__gesperrt")
                Else
                    Me.gesperrt = False
                End If
            End If

        Catch ex As Exception
            Class_Fehler.Fehler(ex, "cRegister > DatenLesenAusDB1")
        Finally
            oDB.Conn.Close()
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub
    Friend Sub DatenSpeichernInDB(Aenderart As eAenderArt, TR As OleDbTransaction)
        _DatenSpeichernInDB1(Aenderart, TR, True)
    End Sub
    Friend Sub DatenSpeichernInDB(Aenderart As eAenderArt)
        _DatenSpeichernInDB1(Aenderart, Nothing, False)
    End Sub
    Friend Sub _DatenSpeichernInDB1(Aenderart As eAenderArt, TR As OleDbTransaction, MitTR As Boolean)

        If Aenderart <> eAenderArt.Neu AndAlso Me.ID = Guid.Empty Then
            Throw New ArgumentException("cRegister > _DatenSpeichernInDB1 > ID=empty")
        End If
        Dim sql As String = " "
        If Aenderart = eAenderArt.Neu Then
            ' @idBaum comes before @Bezeichnung in both the INSERT and UPDATE, and the Add calls
            ' below keep that positional order.
            sql = "INSERT INTO Register (ID, id__idBaum, txt_Bezeichnung, lon_lfdNr, jn__gesperrt) VALUES (@ID, @idBaum, @Bezeichnung, @lfdNr, @gesperrt)"
        End If
        If Aenderart = eAenderArt.Aendern Then
            sql = "UPDATE Register SET id__idBaum = @idBaum, txt_Bezeichnung = @Bezeichnung, lon_lfdNr = @lfdNr, jn__gesperrt = @gesperrt WHERE ID = {Guid {" & ID.ToString & "}}"
        End If
        If Aenderart = eAenderArt.Loeschen Then
            ' DELETE binds no parameters; the parameter block below is skipped for Loeschen.
            sql = "DELETE FROM Register WHERE ID = {Guid {" & ID.ToString & "}}"
        End If

        Dim cmd As New OleDbCommand(sql, oDB.Conn)
        If MitTR Then cmd.Transaction = TR
        Dim para As OleDbParameterCollection
        If Aenderart <> eAenderArt.Loeschen Then
            para = cmd.Parameters
            If Aenderart = eAenderArt.Neu Then
                Me.ID = Guid.NewGuid
                ' The ID is bound first only for Neu, matching the INSERT's first placeholder.
                para.Add("@ID", OleDbType.Guid).Value = Me.ID
            End If

            para.Add("@idBaum", OleDbType.Guid).Value = Service.VorN(Me._idBaum)
            para.Add("@Bezeichnung", OleDbType.VarChar).Value = Service.VorN(Me._Bezeichnung)
            para.Add("@lfdNr", OleDbType.Integer).Value = Service.VorN(Me._lfdNr)
            para.Add("@gesperrt", OleDbType.Boolean).Value = Service.VorN(Me._gesperrt)
            para = Nothing
        End If

        If Not MitTR Then oDB.Conn.Open()
        Dim n As Integer
        Try
            n = cmd.ExecuteNonQuery
        Finally
            If Not MitTR Then oDB.Conn.Close()
        End Try

        ' Zero or several affected rows only produce a message box, and no exception reaches a
        ' caller holding a transaction.
        If n <> 1 Then
            MsgBox(n.ToString & " Datensätze geändert/aufgenommen/gelöscht")
        End If

    End Sub

End Class
