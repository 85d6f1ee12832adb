' A stand-in for VistaDB (VistaDB.Provider.VistaDBConnection and VistaDBConnectionStringBuilder), written
' for this project: a connection to a database file kept by SQLite through Mono.Data.Sqlite.

Namespace VistaDB.Provider

    ''' <summary> Builds "Data Source=...;Open Mode=...;Password=...;Pooling=..." as NetAppCore.VistaDbConnect does. </summary>
    Public Class VistaDBConnectionStringBuilder
        Inherits System.Data.Common.DbConnectionStringBuilder

        Public Property DataSource As String
            Get
                Return Text("Data Source")
            End Get
            Set(ByVal value As String)
                Me("Data Source") = value
            End Set
        End Property

        Public Property OpenMode As VistaDBDatabaseOpenMode
            Get
                Return CType([Enum].Parse(GetType(VistaDBDatabaseOpenMode), Text("Open Mode")), VistaDBDatabaseOpenMode)
            End Get
            Set(ByVal value As VistaDBDatabaseOpenMode)
                Me("Open Mode") = value.ToString
            End Set
        End Property

        Public Property Password As String
            Get
                Return Text("Password")
            End Get
            Set(ByVal value As String)
                Me("Password") = value
            End Set
        End Property

        Public Property Pooling As Boolean
            Get
                Return Text("Pooling").ToLowerInvariant = "true"
            End Get
            Set(ByVal value As Boolean)
                Me("Pooling") = value
            End Set
        End Property

        Private Function Text(ByVal key As String) As String
            Dim value As Object = Nothing
            TryGetValue(key, value)
            Return If(value, "").ToString
        End Function

    End Class

    Public Class VistaDBConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection

        Public Sub New()
            Inner = New SqliteConnection
        End Sub

        Public Sub New(ByVal connectionString As String)
            Inner = New SqliteConnection(ToSqlite(connectionString))
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

        ''' <summary> Closes the pooled connections, so that nothing holds the file. </summary>
        Public Shared Sub ClearAllPools()
            SqliteConnection.ClearAllPools()
        End Sub

        ''' <summary> The SQLite connection string for a VistaDB one. The path gets "/" for "\" (MONO_IOMAP does
        ''' not reach native code); a missing file is an error, as in VistaDB. Open Mode
        ''' NonexclusiveReadWrite is SQLite's shared read-write; the password is not used (SQLite here has no
        ''' encryption, and the project's DbPassword is ""). </summary>
        Friend Shared Function ToSqlite(ByVal connectionString As String) As String
            Dim vdb As New VistaDBConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim lite As New System.Data.Common.DbConnectionStringBuilder
            lite("Data Source") = vdb.DataSource.Replace("\", "/")
            lite("FailIfMissing") = True
            If vdb.ContainsKey("Pooling") Then lite("Pooling") = vdb.Pooling
            Return lite.ConnectionString
        End Function

    End Class

End Namespace
