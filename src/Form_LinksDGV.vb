' Shows the Links rows that belong to one register id in a modal dialog, and lets the user add,
' change or delete a row through a detail form. Aufruf must be called first: it stores the
' register id, loads the table through ot, binds it to the grid and sets up the columns before
' ShowDialog. The three toolbar handlers all go through DetailAufruf. For change or delete,
' DetailAufruf reads the selected row's id via oform. Unless the detail form reports Abbruch, it
' reloads the table with the same register filter kept in idRegisterme.
Option Explicit On
Option Strict On

Public Class Form_LinksDGV
    Private ot As New Class_DBTabelle("Links", M_Prog.oDB.Conn)
    Private oform As New Class_Fenster(Me)
    ''' <summary>
    ''' Held as Object and cast back to Guid in DetailAufruf; only Aufruf sets it, so the form must
    ''' be opened through Aufruf.
    ''' </summary>
    Private idRegisterme As Object

    Public Sub Aufruf(ByVal idRegister As System.Guid)
        idRegisterme = idRegister
        ' Guid.ToString gives the hyphenated form without braces, so the filter reads {Guid
        ' {xxxxxxxx-xxxx-...}}.
        Dim sql As String = "SELECT * FROM Links WHERE id__idRegister={Guid {" & idRegister.ToString & "}}"

        ot.DT_aus_DB_fuellen(sql, False)
        ' Binding comes before DGV_Einrichten so that the columns it looks up by name already
        ' exist.
        DGV.DataSource = ot.Get_DT
        DGV_Einrichten()
        Me.ShowDialog()
    End Sub

    Private Sub TS_Neu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TS_Neu.Click
        DetailAufruf(M_Prog.eAenderArt.Neu)
    End Sub
    Private Sub TS_Aendern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TS_Aendern.Click
        DetailAufruf(M_Prog.eAenderArt.Aendern)
    End Sub
    Private Sub TS_Loeschen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TS_Loeschen.Click
        DetailAufruf(M_Prog.eAenderArt.Loeschen)
    End Sub
    Private Sub DetailAufruf(ByVal AA As M_Prog.eAenderArt)
        Dim id As System.Guid = Guid.Empty

        ' For Neu the id stays Guid.Empty and is passed on as is; for change or delete nothing
        ' happens when the helper returns Guid.Empty.
        If AA <> M_Prog.eAenderArt.Neu Then
            id = oform.DGV_GewaehlteZeile_ID(Me.DGV)
            If id = Guid.Empty Then Exit Sub
        End If

        Dim mh As New Form_Link
        mh.Aufruf(id, AA, CType(idRegisterme, Guid), 0)

        ' Any result other than Abbruch reloads with the same register filter, so the grid shows
        ' the change.
        If mh.Result <> Starter.M_Prog.eAenderArt.Abbruch Then
            ot.DT_aus_DB_fuellen("SELECT * FROM Links WHERE id__idRegister={Guid {" & idRegisterme.ToString & "}}", False)
        End If
    End Sub
    Private Sub Dgv_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV.CellMouseDown
        ' A right click selects the row under the pointer first; on the header RowIndex is -1, the
        ' indexer throws, and the empty Catch swallows it.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                DGV.Rows.Item(e.RowIndex).Selected = True
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub DGV_Einrichten()
        With Me.DGV
            .RowTemplate.Height = 21
            .GridColor = System.Drawing.SystemColors.Control
            .StandardTab = False
            .ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .MultiSelect = False
            .BorderStyle = BorderStyle.Fixed3D
            .AllowUserToResizeColumns = True
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .AllowUserToResizeRows = False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ShowCellToolTips = False
            .BackgroundColor = Color.White

            ' Turning this off keeps the columns already generated by binding; every column is
            ' hidden first, so only the three set visible below are shown.
            .AutoGenerateColumns = False
            For Each c As System.Windows.Forms.DataGridViewColumn In .Columns
                c.Visible = False
            Next

            ' ID stays in the grid although hidden, because DGV_selectieren reads it from each
            ' row.
            With CType(.Columns.Item("ID"), System.Windows.Forms.DataGridViewColumn)
                .DisplayIndex = 3
                .Visible = False
                .Width = 0
            End With
            With CType(.Columns.Item("txt_Text"), System.Windows.Forms.DataGridViewColumn)
                .DisplayIndex = 1
                .Visible = True
                .Width = 150
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderText = "Text"
                .SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            With CType(.Columns.Item("txt_UrlPfad"), System.Windows.Forms.DataGridViewColumn)
                .DisplayIndex = 2
                .Visible = True
                .Width = 250
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .HeaderText = "Url Pfad"
                .SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With

            With CType(.Columns.Item("lon_lfdNr"), System.Windows.Forms.DataGridViewColumn)
                .DisplayIndex = 4
                .Visible = True
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderText = "lfdNr"
                .SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
            End With
            ' Rows start in ascending lon_lfdNr order; with Automatic sort mode, a header click
            ' can re-sort them.
            .Sort(.Columns.Item("lon_lfdNr"), System.ComponentModel.ListSortDirection.Ascending)
        End With

    End Sub
    ''' <summary>
    ''' Walks the rows until ID matches, then selects that row and sets CurrentCell, which scrolls
    ''' it into view; Cells index 1 counts by collection position, not DisplayIndex.
    ''' </summary>
    Private Sub DGV_selectieren(ByVal id As System.Guid)
        For Each r As System.Windows.Forms.DataGridViewRow In DGV.Rows
            If CType(r.Cells("ID").Value, Guid) = id Then
                r.Selected = True
                DGV.CurrentCell = r.Cells.Item(1)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closing ends the ShowDialog begun in Aufruf.
    ''' </summary>
    Private Sub but_schliessen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_schliessen.Click
        Me.Close()
    End Sub


End Class
