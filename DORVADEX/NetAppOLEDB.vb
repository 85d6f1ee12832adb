Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Specialized

''' <summary>
''' Shared helpers in which every query method opens a fresh OleDbConnection from the connection
''' string it is given. Failures are caught inside Try and reported through ShowError, or through
''' AppSettings fields in OleDbExecute, rather than passed to the caller as exceptions.
''' </summary>
Public Class NetAppOLEDB

    ''' <summary>
    ''' Visualizza la finestra di editing della stringa di connessione.
    ''' Restituisce la stringa di connessione espansa
    ''' </summary>
    ''' <param name="psCaption"></param>
    ''' <param name="psConnect"></param>
    ''' <param name="psInfo"></param>
    ''' <returns>String</returns>
    ''' <remarks>Il valore UNDO significa che l'utente ha abbandonato la finestra</remarks>
    Public Shared Function OleDbConnectionString(ByVal psCaption As String, ByVal psConnect As String, ByVal psInfo As String) As String
        Dim sRet As String = "{UNDO}"

        Using oFrmConnStr As New DORVADEX.frmConnectionString
            ' Go shows the form, and its return value replaces the initial default. The form is
            ' closed and disposed before the Using block ends, so nothing of it outlives the call.
            sRet = oFrmConnStr.Go(psCaption, psConnect, psInfo)
            oFrmConnStr.Close()
            oFrmConnStr.Dispose()
        End Using

        Return sRet
    End Function


    ''' <summary>
    ''' Verifica se è possibile connettersi ad un DB OLEDB
    ''' </summary>
    ''' <param name="psConnect"></param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function OleDbConnOk(ByVal psConnect As String) As Boolean
        ' Starts as True, and only an exception from Open turns it False. A True result therefore
        ' just means the provider accepted the string and a connection could be opened. That
        ' connection is released again before returning.
        Dim bRet As Boolean = True

        Using oConn As New OleDbConnection(psConnect)
            Try
                oConn.Open()
            Catch ex As Exception
                bRet = False
                ShowError(ex.Message)
            Finally
                If oConn IsNot Nothing Then
                    oConn.Dispose()
                End If
            End Try
        End Using

        Return bRet
    End Function

    ''' <summary>
    ''' Legge singolo dato (il primo restituito)
    ''' </summary>
    ''' <param name="psSql"></param>
    ''' <param name="psConnect"></param>
    ''' <param name="peRetValueAs"></param>
    ''' <returns>object</returns>
    ''' <remarks>Nel caso di record non trovato restituisce DBNull.Value</remarks>
    Public Shared Function OleDbRead(ByVal psSql As String, _
                                   ByVal psConnect As String, _
                                   Optional ByVal peRetValueAs As AppConvertAsEnum = AppConvertAsEnum.NoConvert) As Object

        Dim oRet As Object = Nothing
        Dim oCmd As OleDbCommand = Nothing

        Using oConn As New OleDbConnection(psConnect)
            Try
                oConn.Open()

                oCmd = New OleDbCommand(psSql, oConn)
                ' ExecuteScalar yields the first column of the first row. It returns Nothing when
                ' the query returns no rows and DBNull.Value when that cell is null. After an
                ' exception, oRet also stays Nothing.
                oRet = oCmd.ExecuteScalar()

            Catch ex As Exception
                ShowError(ex.Message)
            Finally
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                    oCmd = Nothing
                End If
                If oConn IsNot Nothing Then
                    oConn.Dispose()
                End If
            End Try
        End Using

        ' The conversion runs after the connection is released and also on the error and empty
        ' paths, so CvAs may receive Nothing. With the default NoConvert the raw value is passed
        ' to it.
        oRet = CvAs(oRet, peRetValueAs)

        Return oRet
    End Function


    ''' <summary>
    ''' Legge la prima colonna restituita
    ''' </summary>
    ''' <param name="psSql"></param>
    ''' <param name="psConnect"></param>
    ''' <param name="peRetValueAs"></param>
    ''' <returns>oject</returns>
    ''' <remarks>Nel caso di record non trovato restituisce DBNull.Value</remarks>
    Public Shared Function OleDbRead(ByVal psSql As String, _
                                   ByVal psConnect As String, _
                                   ByVal psFieldRet As String, _
                                   Optional ByVal peRetValueAs As AppConvertAsEnum = AppConvertAsEnum.NoConvert) As Object

        Dim oRet As Object = Nothing

        Dim oCmd As OleDbCommand = Nothing
        Dim oRd As OleDbDataReader = Nothing

        Using oConn As New OleDbConnection(psConnect)
            Try
                oConn.Open()

                oCmd = New OleDbCommand(psSql, oConn)
                ' SingleRow lets the provider stop after one row; only the first row is ever read
                ' here.
                oRd = oCmd.ExecuteReader(CommandBehavior.SingleRow)

                If oRd.HasRows Then
                    oRd.Read()
                    Dim nIdxField As Integer = 0

                    ' A non-empty psFieldRet selects that column by name through GetOrdinal, while
                    ' an empty string keeps index 0, the first column. For example, "Codice" on a
                    ' result with columns Id, Codice reads index 1. An unknown name makes
                    ' GetOrdinal throw, which lands in the Catch and leaves oRet as Nothing.
                    If psFieldRet.Length Then
                        nIdxField = oRd.GetOrdinal(psFieldRet)
                    End If

                    ' A null cell comes back as DBNull.Value. When there are no rows this line is
                    ' skipped and oRet stays Nothing.
                    oRet = oRd.GetValue(nIdxField)
                End If

            Catch ex As Exception
                ShowError(ex.Message)
            Finally
                If oRd IsNot Nothing Then
                    If Not oRd.IsClosed Then oRd.Close()
                    oRd = Nothing
                End If
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                    oCmd = Nothing
                End If
                If oConn IsNot Nothing Then
                    oConn.Dispose()
                End If
            End Try
        End Using

        oRet = CvAs(oRet, peRetValueAs)

        Return oRet
    End Function

    ''' <summary>
    ''' Carica in un dizionario (omologo degli hash table) 
    ''' </summary>
    ''' <param name="pDictionary"></param>
    ''' <param name="psSql"></param>
    ''' <param name="psConnect"></param>
    ''' <param name="pbIfEmptyReturn"></param>
    ''' <returns></returns>
    ''' <remarks>dell'unico record recuperato</remarks>
    ''' <history>Ago 2016</history>
    Public Shared Function OleDbReadValues(ByRef pDictionary As StringDictionary, _
                                         ByVal psSql As String, _
                                         ByVal psConnect As String, _
                                         Optional ByVal pbIfEmptyReturn As Boolean = False) As Boolean


        Dim oCmd As OleDbCommand = Nothing
        Dim oRd As OleDbDataReader = Nothing


        Dim bOk As Boolean = True

        Using oConn As New OleDbConnection(psConnect)
            Try
                oConn.Open()

                oCmd = New OleDbCommand(psSql, oConn)
                oRd = oCmd.ExecuteReader(CommandBehavior.SingleRow)

                ' With pbIfEmptyReturn True the HasRows check is skipped, so an empty result still
                ' counts as success. With the default False, an empty result returns False and
                ' leaves the caller's dictionary untouched.
                If Not pbIfEmptyReturn Then
                    bOk = oRd.HasRows
                End If

                If bOk Then
                    If pDictionary IsNot Nothing Then
                        ' The caller's dictionary is replaced, not merged. The old instance is
                        ' emptied, and through ByRef the caller's variable then points to a new
                        ' one.
                        pDictionary.Clear()
                        pDictionary = Nothing
                    End If
                    pDictionary = New StringDictionary

                    With oRd
                        ' An empty result (allowed by pbIfEmptyReturn) leaves the new dictionary empty.
                        If .Read() Then
                            For i As Integer = 0 To .FieldCount - 1
                                ' Each column becomes one entry keyed by column name, with the
                                ' value stored as text, so a null cell becomes an empty string.
                                ' StringDictionary keys are case-insensitive, so two columns named
                                ' "Id" and "ID" collide. Add then throws into the Catch, bOk turns
                                ' False, and the new dictionary stays partly filled.
                                pDictionary.Add(.GetName(i), .Item(i).ToString)
                            Next
                        End If

                    End With

                End If

            Catch ex As Exception
                bOk = False
                ShowError(ex.Message)
            Finally
                If oRd IsNot Nothing Then
                    If Not oRd.IsClosed Then oRd.Close()
                    oRd = Nothing
                End If
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                    oCmd = Nothing
                End If
                If oConn IsNot Nothing Then
                    oConn.Dispose()
                End If
            End Try
        End Using

        Return bOk
    End Function


    ''' <summary>
    ''' Restituisce un datareader non epiricamente aperto
    ''' E' compito del chiamante controllarne la chiusura
    ''' </summary>
    ''' <param name="poReaderReturn"></param>
    ''' <param name="psSql"></param>
    ''' <param name="psConnect"></param>
    ''' <param name="pbIfEmptyReturn"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' in caso di errore restituisce false
    ''' </remarks>
    Public Shared Function OleDbReaderOpen(ByRef poReaderReturn As OleDbDataReader, _
                                            ByVal psSql As String, _
                                            ByVal psConnect As String, _
                                            Optional ByVal pbIfEmptyReturn As Boolean = False) As Boolean

        Dim bOk As Boolean = True
        Dim oConn As OleDbConnection = Nothing

        If bOk Then
            Try
                ' The connection is deliberately not in a Using, because it must outlive this
                ' call. CloseConnection ties it to the reader, so closing the reader
                ' (OledbReaderClose) is what releases it.
                oConn = New OleDbConnection(psConnect)
                oConn.Open()

                Dim oCmd As New OleDbCommand(psSql, oConn)

                poReaderReturn = oCmd.ExecuteReader(CommandBehavior.CloseConnection)

                If Not pbIfEmptyReturn Then
                    ' With the default False, an empty result returns False even though the reader
                    ' is open. The caller still has to close it in that case.
                    bOk = poReaderReturn.HasRows
                End If

            Catch ex As Exception
                bOk = False
                ' On failure the connection is disposed here, since no reader will be handed on to
                ' close it. The SQL text is passed to ShowError along with the message.
                If oConn IsNot Nothing Then oConn.Dispose()
                ShowError(ex.Message, "||SQL:|", psSql)
            Finally

            End Try
        End If

        Return bOk

    End Function

    ''' <summary>
    ''' Counterpart of OleDbReaderOpen. Closing a reader opened with CloseConnection also closes its
    ''' connection. Setting the caller's variable to Nothing makes a second call do nothing.
    ''' </summary>
    Public Shared Sub OledbReaderClose(ByRef poReaderReturn As OleDbDataReader)
        If poReaderReturn IsNot Nothing Then
            If Not poReaderReturn.IsClosed Then poReaderReturn.Close()
            poReaderReturn = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Esegue una query parametrica senza ritorno di dati
    ''' </summary>
    ''' <param name="psSql"></param>
    ''' <param name="psConnect"></param>
    ''' <param name="pbShowError"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function OleDbExecute(ByVal psSql As String, _
                                        ByVal psConnect As String, _
                                        ByVal pbShowError As Boolean) As Boolean


        Dim bOk As Boolean = True

        ' The shared results are reset first so values from an earlier call never carry over. On
        ' success DbExecuteRecordsAffected holds the count from ExecuteNonQuery, and on failure it
        ' stays 0.
        AppSettings.DbExecuteRecordsAffected = 0
        AppSettings.DbExecuteErrorText = ""

        Dim oCmd As OleDbCommand = Nothing

        Using oConn As New OleDbConnection(psConnect)
            Try
                oConn.Open()

                oCmd = New OleDbCommand(psSql, oConn)
                ' CommandTimeout is in seconds, so 1800 allows the statement 30 minutes before the
                ' provider raises a timeout.
                oCmd.CommandTimeout = 1800
                AppSettings.DbExecuteRecordsAffected = oCmd.ExecuteNonQuery()

            Catch ex As Exception
                bOk = False
                ' With pbShowError False the message is only stored in DbExecuteErrorText, so the
                ' caller must read that field after a False return. With True it is shown and the
                ' field stays empty.
                If pbShowError = True Then
                    ShowError(ex.Message)
                Else
                    AppSettings.DbExecuteErrorText = ex.Message
                End If
            Finally
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                    oCmd = Nothing
                End If
                If oConn IsNot Nothing Then
                    oConn.Dispose()
                End If

            End Try
        End Using

        Return bOk
    End Function

End Class
