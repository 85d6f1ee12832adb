' A stand-in for VistaDB (VistaDB.Provider.VistaDBDataAdapter and VistaDBCommandBuilder), written for this
' project: Fill loads a DataTable from SQLite, and the command builder gives Update the INSERT, UPDATE
' and DELETE commands for the rows changed in it (Mono.Data.Sqlite's adapter and builder). The table
' needs a primary key.

Namespace VistaDB.Provider

    Public Class VistaDBDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal connectionString As String)
            Inner = New SqliteDataAdapter(SqlDialect.ToSqlite(selectCommandText), VistaDBConnection.ToSqlite(connectionString))
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            Return Inner.Fill(table)
        End Function

        ''' <summary> Writes the table's added, changed and deleted rows; needs a VistaDBCommandBuilder on this adapter. </summary>
        Public Function Update(ByVal table As DataTable) As Integer
            Return Inner.Update(table)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    ''' <summary> UPDATE and DELETE find the row by its key alone, so a value kept in another text form (a date
    ''' written by hand, say) does not make Update fail. </summary>
    Public Class VistaDBCommandBuilder

        Private ReadOnly moBuilder As SqliteCommandBuilder

        Public Sub New(ByVal adapter As VistaDBDataAdapter)
            moBuilder = New SqliteCommandBuilder(adapter.Inner) With {.ConflictOption = ConflictOption.OverwriteChanges}
        End Sub

    End Class

End Namespace
