' A stand-in for VistaDB (VistaDB.Provider.VistaDBCommand, its parameters and VistaDBDataReader), written
' for this project: the command's VistaDB SQL is turned into SQLite's (SqlDialect) and run by
' Mono.Data.Sqlite; CREATE DATABASE creates the file.

Namespace VistaDB.Provider

    Public Class VistaDBCommand
        Implements IDisposable

        Private ReadOnly moCmd As New SqliteCommand
        Private moConnection As VistaDBConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As VistaDBConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String

        Public Property Connection As VistaDBConnection
            Get
                Return moConnection
            End Get
            Set(ByVal value As VistaDBConnection)
                moConnection = value
                moCmd.Connection = value.Inner
            End Set
        End Property

        ''' <summary> Named parameters, "@name" in the SQL. </summary>
        Public ReadOnly Property Parameters As New VistaDBParameterCollection(moCmd)

        ''' <summary> Rows changed by all the statements of the command together. </summary>
        Public Function ExecuteNonQuery() As Integer
            Dim newFile As String = SqlDialect.DatabaseToCreate(CommandText)
            If newFile IsNot Nothing Then
                ' CREATE DATABASE '<file>' ...: the connection needs no data source for it.
                newFile = newFile.Replace("\", "/")
                If System.IO.File.Exists(newFile) Then Throw New System.IO.IOException("Database file already exists: " & newFile)
                SqliteConnection.CreateFile(newFile)
                Return 0
            End If
            Prepare()
            Return moCmd.ExecuteNonQuery()
        End Function

        ''' <summary> The first column of the first row; Nothing when there is no row. </summary>
        Public Function ExecuteScalar() As Object
            Prepare()
            Return moCmd.ExecuteScalar()
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As VistaDBDataReader
            Prepare()
            Return New VistaDBDataReader(moCmd.ExecuteReader(behavior))
        End Function

        Private Sub Prepare()
            moCmd.CommandText = SqlDialect.ToSqlite(CommandText)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            moCmd.Dispose()
        End Sub

    End Class

    Public Class VistaDBParameterCollection

        Private ReadOnly moCmd As SqliteCommand

        Friend Sub New(ByVal cmd As SqliteCommand)
            moCmd = cmd
        End Sub

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            moCmd.Parameters.AddWithValue(parameterName, value)
        End Sub

    End Class

    ''' <summary> Forward-only reader: columns by index or by name; BIT comes as Boolean, DATETIME as DateTime. </summary>
    Public Class VistaDBDataReader

        Private ReadOnly moReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            moReader = reader
        End Sub

        Public Function Read() As Boolean
            Return moReader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return moReader(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return moReader(name)
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return moReader.FieldCount
            End Get
        End Property

        Public Function GetName(ByVal ordinal As Integer) As String
            Return moReader.GetName(ordinal)
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return moReader.HasRows
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return moReader.IsClosed
            End Get
        End Property

        ''' <summary> Closes the reader, and its connection when it was opened with CloseConnection. </summary>
        Public Sub Close()
            moReader.Close()
        End Sub

    End Class

End Namespace
