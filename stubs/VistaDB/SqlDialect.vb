' A stand-in for VistaDB (its SQL dialect), written for this project: turns the VistaDB SQL forms that the
' project's code writes into SQLite's. String literals are set aside first, so that nothing inside them
' is changed.

Namespace VistaDB.Provider

    Friend Module SqlDialect

        Private ReadOnly Literal As New Regex("'(?:[^']|'')*'")
        Private ReadOnly Placeholder As New Regex("'(\d+)'")
        Private ReadOnly Opt As RegexOptions = RegexOptions.IgnoreCase

        ''' <summary> The SQLite form of a VistaDB command (one or more statements split by ";"):
        ''' DELETE T -> DELETE FROM T; INSERT T(..) -> INSERT INTO T(..); dbo.T -> T; IsNull( -> IfNull(;
        ''' CODE PAGE n dropped; in CREATE TABLE, text columns get COLLATE NOCASE (the project's
        ''' databases are CASE SENSITIVE FALSE). [name] identifiers and @name parameters are SQLite's too. </summary>
        Public Function ToSqlite(ByVal sql As String) As String
            Dim literals As New List(Of String)
            Dim code As String = Literal.Replace(sql, Function(m)
                                                          literals.Add(m.Value)
                                                          Return "'" & (literals.Count - 1).ToString & "'"
                                                      End Function)
            code = Regex.Replace(code, "\bdbo\.", "", Opt)
            code = Regex.Replace(code, "\bIsNull\s*\(", "IfNull(", Opt)
            code = Regex.Replace(code, "\s+CODE\s+PAGE\s+\d+", "", Opt)
            code = Regex.Replace(code, "(^|;)(\s*)DELETE\s+(?!FROM\b)", "$1$2DELETE FROM ", Opt)
            code = Regex.Replace(code, "(^|;)(\s*)INSERT\s+(?!INTO\b)", "$1$2INSERT INTO ", Opt)
            code = Regex.Replace(code, "(^|;)\s*CREATE\s+TABLE[^;]*",
                                 Function(m) Regex.Replace(m.Value, "(?<![\[\w])(N?VARCHAR|N?CHAR|N?TEXT)\b(\s*\(\s*\d+\s*\))?", "$0 COLLATE NOCASE", Opt), Opt)
            Return Placeholder.Replace(code, Function(m) literals(CInt(m.Groups(1).Value)))
        End Function

        ''' <summary> The file named by CREATE DATABASE 'file' [, PASSWORD '..'] [, PAGE SIZE n] [, CASE SENSITIVE ..];
        ''' Nothing for any other command. </summary>
        Public Function DatabaseToCreate(ByVal sql As String) As String
            Dim m As Match = Regex.Match(sql, "^\s*CREATE\s+DATABASE\s+'((?:[^']|'')*)'", Opt)
            If Not m.Success Then Return Nothing
            Return m.Groups(1).Value.Replace("''", "'")
        End Function

    End Module

End Namespace
