' Stand-in for the Microsoft Jet OLE DB provider (System.Data.OleDb): data adapter and command builder ("?"-Marken, Bindung nach Position).
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits Common.DbDataAdapter

        Friend Event ZeileAendern(e As Common.RowUpdatingEventArgs)

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Protected Overrides Sub OnRowUpdating(value As Common.RowUpdatingEventArgs)
            RaiseEvent ZeileAendern(value)
        End Sub
    End Class

    Public NotInheritable Class OleDbCommandBuilder
        Inherits Common.DbCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            QuotePrefix = "["
            QuoteSuffix = "]"
            DataAdapter = adapter
        End Sub

        ''' <summary>
        ''' This is empty here, so generated parameters keep their default types, whereas the OleDb
        ''' command builder sets each parameter's OleDbType, precision and scale from the schema
        ''' row.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As Common.DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(adapter As Common.DbDataAdapter)
            Dim a = CType(adapter, OleDbDataAdapter)
            ' wie OleDb: beim alten Adapter (noch DataAdapter) abmelden, beim neuen anmelden
            If a Is DataAdapter Then
                RemoveHandler a.ZeileAendern, AddressOf RowUpdatingHandler
            Else
                AddHandler a.ZeileAendern, AddressOf RowUpdatingHandler
            End If
        End Sub
    End Class

End Namespace
