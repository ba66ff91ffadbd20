''' <summary>
''' Renumbers lon_lfdNr of the Links rows so that the links of each Register entry run 0, 1, 2 in
''' their existing order. After a confirmation it loads all three tables, walks each Baum row to its
''' Register rows and each of those to its Links rows. Every new number is written to the database
''' with one UPDATE per link.
''' </summary>
Public Class Class_NeuLfdNr
  Private otB As New Class_DBTabelle("Baum", M_Prog.oDB.Conn)
  Private otR As New Class_DBTabelle("Register", M_Prog.oDB.Conn)
  Private otL As New Class_DBTabelle("Links", M_Prog.oDB.Conn)

  Public Sub NeueNummern()
    If MessageBox.Show("Bitte nur im begründeten Ausnahmefall ausführen!" & _
                       Chr(13) & Chr(10) & "Weitermachen?", "", MessageBoxButtons.YesNo, _
                       MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
    otB.DT_aus_DB_fuellen("", False)
    otR.DT_aus_DB_fuellen("", False)
    otL.DT_aus_DB_fuellen("", False)
    For Each r As DataRow In otB.Get_DT.Rows
      Register(r("ID"))
    Next
    MessageBox.Show("Die Links wurden neu nummeriert!", "")
  End Sub

  Private Sub Register(ByVal idBaum As System.Guid)
    Dim dv As DataView = otR.Get_DataView

    dv.RowFilter = "ID__idBaum IN (CONVERT('{" & idBaum.ToString & "}','System.Guid'))"
    For i As Integer = 0 To dv.Count - 1
      Links(dv(i).Item("ID"))
    Next
  End Sub
  Private Sub Links(ByVal idRegister As System.Guid)
    Dim dv As DataView = otL.Get_DataView
    Dim i As Integer

    dv.RowFilter = "ID__idRegister IN (CONVERT('{" & idRegister.ToString & "}','System.Guid'))"
    ' Sorting by the old numbers keeps the existing order: a register whose links hold 3, 7 and 12
    ' gets 0, 1 and 2.
    dv.Sort = "lon_lfdNr"
    For i = 0 To dv.Count - 1
      Class_DBCmd.db_ExecuteNonQuery("Update Links SET lon_lfdNr=" & i.ToString & " WHERE ID={Guid {" & dv(i).Item("ID").ToString & "}}", M_Prog.oDB.Conn)
    Next
  End Sub
End Class
