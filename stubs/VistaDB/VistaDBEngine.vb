' A stand-in for VistaDB (VistaDB.VistaDBDatabaseOpenMode and VistaDB.DDA), written for this project:
' the open mode the connection string names, and the DDA engine whose PackDatabase compacts the file
' (SQLite's VACUUM through Mono.Data.Sqlite).

Namespace VistaDB

    ''' <summary> How a connection shares the database file; NonexclusiveReadWrite is SQLite's own way. </summary>
    Public Enum VistaDBDatabaseOpenMode
        NonexclusiveReadWrite
    End Enum

End Namespace

Namespace VistaDB.DDA

    ''' <summary> Direct data access: what NetAppCore.VistaDbShrink calls. </summary>
    Public Interface IVistaDBDDA
        Sub PackDatabase(ByVal fileName As String, ByVal password As String, ByVal backup As Boolean, ByVal callback As Object)
    End Interface

    Public NotInheritable Class VistaDBEngine

        ''' <summary> VistaDBEngine.Connections.OpenDDA() gives the DDA engine. </summary>
        Public Shared ReadOnly Property Connections As New VistaDBEngine

        Public Function OpenDDA() As IVistaDBDDA
            Return New PackEngine
        End Function

        Private Class PackEngine
            Implements IVistaDBDDA

            ''' <summary> Rewrites the file without its free pages. The password (no encryption here) and the
            ''' backup flag (the project passes False) are not used. </summary>
            Public Sub PackDatabase(ByVal fileName As String, ByVal password As String, ByVal backup As Boolean, ByVal callback As Object) Implements IVistaDBDDA.PackDatabase
                Dim builder As New Provider.VistaDBConnectionStringBuilder With {.DataSource = fileName}
                Using conn As New Provider.VistaDBConnection(builder.ConnectionString)
                    conn.Open()
                    Using cmd As New Provider.VistaDBCommand("VACUUM", conn)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            End Sub

        End Class

    End Class

End Namespace
