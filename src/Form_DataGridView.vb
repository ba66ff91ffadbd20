Public Class Form_DataGridView

    ' Zeigt die übergebene Tabelle nur zum Ansehen; der Aufrufer öffnet mit ShowDialog.
    Public Sub New(ByVal Tabelle As DataTable)
        InitializeComponent()
        DGV.DataSource = Tabelle
    End Sub

End Class
