Imports ComponentFactory.Krypton.Toolkit
Imports C1.Win.C1Report
Imports C1.Win.C1TrueDBGrid

Partial Public Class frmDataReport
  Inherits KryptonForm

#Region " DATA - EXPORT "

  ''' <summary>
  ''' Esportazione DATA in formato WAF
  ''' </summary>
  ''' <param name="poGrid">Oggetto grid C1TrueDBGrid.</param>
  ''' <param name="peRowSelector">Modalita' di selezione dati da esportare.</param>
  ''' <param name="psFileName">Nome file su cui esportare; se non valorizzato, sara' richiesto attraverso una casella dialog.</param>
  Private Sub DataExportWAF(ByRef poGrid As C1TrueDBGrid, ByVal peRowSelector As RowSelectorEnum, ByVal psFileName As String)
    Dim lbTrovato As Boolean
    Dim lbResult As Boolean = True
    Dim leType As AppObjectTypeIsEnum
    Dim liRow As Integer
    Dim liCol As Integer
    Dim liCount As Integer
    Dim liTotal As Integer
    Dim loTable As DataTable
    Dim loWriter As IO.StreamWriter
    Dim loColumn As C1DataColumn
    Dim loDataColumn As DataColumn
    Dim loRow As DataRow
    Dim loValue As Object
    Dim lsControlChars(31) As String
    Dim lsValue As String
    Dim lsFileName As String
    Dim lsLine As String
    Dim lsFieldSeparator As String
    Dim lsStringDelimiter As String
    Dim lsTypeCode As String
    Dim lsHeader As String
    Dim lsDataColumns As String
    Dim lsColumnRecord As String

    '*** predispone il file da generare ***
    lsFileName = psFileName
    ' These two values are placed directly into the column definition record built below.
    lsFieldSeparator = "(any)"
    lsStringDelimiter = "(any)"
    lbTrovato = False
    liCount = 0

    loWriter = Nothing
    loTable = Nothing

    '*** recupera il recordset ***
    Try
      ' A data source that is not a DataTable fails the implicit conversion and is reported
      ' through the catch. A data source of Nothing is caught by the check that follows.
      loTable = poGrid.DataSource
    Catch ex As Exception
      lbResult = False
      ShowError(ex.Message)
    End Try

    '*** recupero i record ***
    If (lbResult = True) Then
      lbResult = (Not loTable Is Nothing)
      If (lbResult = True) Then
        lbResult = (loTable.Rows.Count > 0)
        If (lbResult = False) Then
          ShowMessageOk(":#112#:Non sono presenti dati da esportare.")
        End If
      End If
    End If

    '*** selezione del file su cui esportare i dati ***
    If (lbResult = True) Then
      ' Len returns 0 for both Nothing and an empty string, so either one opens the save dialog.
      If (Len(lsFileName) = 0) Then
        '*** definisco i parametri generali del file e imposto le nuove ultime opzioni utilizzate ***
        AppSharedSetValues({"WAF", "waf"})

        '*** seleziona il file ***
        lsFileName = DialogFileSave(Me, ":#134#:File {0}", "", ":#135#:File {0} (*.{1})|*.{1}|Tutti i file (*.*)|*.*", "{1}", "")
        '*** verifica se scelta ok, altrimenti annulla l'operazione ***
        If (Len(lsFileName) = 0) Then
          lbResult = False
        End If
      End If
    End If

    '*** controllo che se selezione usando le righe, ci siano delle righe selezionate ***
    If (lbResult = True) Then
      If (peRowSelector = RowSelectorEnum.SelectedRows) Then
        ' The count is kept so that the selected-rows loop and the final record total use the same
        ' value.
        liCount = poGrid.SelectedRows.Count
        lbResult = (liCount > 0)
        If (lbResult = False) Then
          ShowMessageOk(":#113#:Selezionare una o più righe usando il selettore di riga.")
        End If
      End If
    End If

    '*** apre il file dove salvare i dati ***
    If (lbResult = True) Then
      Try
        ' lbTrovato is always False at this point, so an existing file is overwritten rather than
        ' appended to.
        loWriter = New IO.StreamWriter(lsFileName, lbTrovato, System.Text.Encoding.Unicode)
      Catch ex As Exception
        lbResult = False
        ShowError(ex.Message)
      End Try
    End If

    If (lbResult = True) Then

      '*** crea l'intestazione descrittiva del file ***
      AppSharedSet(0, "WAF")
      ShowMessage(AppMessageStyleEnum.WAIT_box, ":#117#:Esportazione dati su file {0} in corso ...")

      '*** inizializza il vettore dei caratteri di controllo ***
      For liCol = 1 To 31
        ' Index n holds the control character with code n, for n from 1 to 31; index 0 stays
        ' unused. The WAF framing below uses codes 4, 5, 6, 14 and 15.
        lsControlChars(liCol) = Chr(liCol)
      Next liCol

      '*** creazione intestazione WAF ***
      lsHeader = (lsControlChars(4) & "WAF" & lsControlChars(5) & "2.0" & lsControlChars(5) & "DBA" & lsControlChars(6))

      loWriter.Write(lsHeader)

      '*** inizializza il record a livello PRM ***
      lsDataColumns = ""
      ' The column definition record starts with code 14 and ends with code 6. Each column adds
      ' code 5, a one-character type code and then the DataField name.
      lsColumnRecord = lsControlChars(14) & lsFieldSeparator & lsControlChars(5) & lsStringDelimiter

      '*** ricostruisce le definizioni delle colonne da esportare ***
      For Each loColumn In poGrid.Columns
        leType = SystemTypeIs(loColumn.DataType, True, False)
        lsValue = loColumn.DataField
        lsTypeCode = ""
        ' The type codes are 0 for text, 1 for numbers, 2 for dates, and 3 for unknown or binary.
        ' Any other kind leaves the code empty, so the name follows code 5 directly.
        Select Case leType
          Case AppObjectTypeIsEnum.isString
            lsTypeCode = "0"
          Case AppObjectTypeIsEnum.isNumeric
            lsTypeCode = "1"
          Case AppObjectTypeIsEnum.isDate
            lsTypeCode = "2"
          Case AppObjectTypeIsEnum.isUnknown, AppObjectTypeIsEnum.isBinary
            lsTypeCode = "3"
        End Select
        lsDataColumns = lsDataColumns & "," & lsValue
        lsColumnRecord = lsColumnRecord & lsControlChars(5) & lsTypeCode & lsValue
      Next

      '*** scarta il primo separatore ***
      lsDataColumns = Mid(lsDataColumns, 2)
      lsColumnRecord = lsColumnRecord & lsControlChars(6)

      '*** scrive le informazioni sull'header WAF ***
      If (Len(lsDataColumns) <> 0) Then

        loWriter.Write(lsColumnRecord)

        '*** verifica come processare le righe del recordset ***
        Select Case peRowSelector
          Case RowSelectorEnum.AllRows
            '*** TUTTE ***
            '*** esporta tutte le righe ***
            liRow = 0
            liTotal = loTable.Rows.Count

            '*** attraversa tutte le righe della table ***
            For Each loRow In loTable.Rows
              '*** estrae i valori delle singole colonne e costruisce la riga definitiva da esportare ***
              liRow = (liRow + 1)
              AppSharedSet(0, liRow.ToString() & "/" & liTotal.ToString())
              ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")
              '*** attraversa tutte le colonne della table ***
              lsLine = ""
              ' In this branch the fields follow the DataTable's columns. The column definition
              ' record and the other two branches follow the grid's columns.
              For Each loDataColumn In loTable.Columns
                leType = SystemTypeIs(loDataColumn.DataType, True, False)
                loValue = loRow(loDataColumn.ColumnName)
                ' A DBNull value, or a date value that fails IsDate, is written as the literal
                ' text Null.
                lsValue = "Null"
                If (IsDBNull(loValue) = False) Then
                  If (leType = AppObjectTypeIsEnum.isNumeric) Then
                    ' Str always writes a period as the decimal point whatever the Windows locale,
                    ' and puts a leading space before non-negative numbers, which TrimStart
                    ' removes: 12.5 becomes " 12.5" and then "12.5".
                    lsValue = Str(loValue).TrimStart()
                  ElseIf (leType = AppObjectTypeIsEnum.isDate) Then
                    If (IsDate(loValue) = True) Then
                      lsValue = Format(CDate(loValue), "yyyyMMdd")
                    End If
                  Else
                    lsValue = loValue.ToString()
                  End If
                End If
                ' This check runs on every type, so a text value reading "true" or "FALSE" in any
                ' case is also written as 1 or 0.
                If (lsValue.ToLower = "true") Then
                  lsValue = "1"
                ElseIf (lsValue.ToLower = "false") Then
                  lsValue = "0"
                End If
                lsLine = lsLine & lsControlChars(5) & lsValue
              Next loDataColumn

              '*** scrive il record nello stream di output ***
              lsLine = (lsControlChars(15) & Mid(lsLine, 2) & lsControlChars(6))
              loWriter.Write(lsLine)

            Next loRow

          Case RowSelectorEnum.CurrentRow
            '*** CORRENTE ***
            '*** riga corrente del grafico ***
            liTotal = 1
            lsLine = ""

            '*** attraversa tutte le colonne della table ***
            For Each loColumn In poGrid.Columns
              leType = SystemTypeIs(loColumn.DataType, True, False)
              ' Column.Value reads the grid's current row, not the DataTable.
              loValue = loColumn.Value
              lsValue = "Null"
              If (IsDBNull(loValue) = False) Then
                If (leType = AppObjectTypeIsEnum.isNumeric) Then
                  lsValue = Str(loValue).TrimStart()
                ElseIf (leType = AppObjectTypeIsEnum.isDate) Then
                  If (IsDate(loValue) = True) Then
                    lsValue = Format(CDate(loValue), "yyyyMMdd")
                  End If
                Else
                  lsValue = loValue.ToString()
                End If
              End If
              If (lsValue.ToLower = "true") Then
                lsValue = "1"
              ElseIf (lsValue.ToLower = "false") Then
                lsValue = "0"
              End If
              lsLine = lsLine & lsControlChars(5) & lsValue
            Next loColumn

            lsLine = (lsControlChars(15) & Mid(lsLine, 2) & lsControlChars(6))
            loWriter.Write(lsLine)

          Case RowSelectorEnum.SelectedRows
            '*** SELEZIONATE ***
            '*** esporta tutte le righe selezionate ***
            liRow = 0
            liTotal = liCount

            '*** attraversa tutte le righe del grafico in base ai bookmark selezionati ***
            For liCol = 0 To (liCount - 1)
              liRow = (liRow + 1)
              AppSharedSet(0, liRow.ToString() & "/" & liTotal.ToString())
              ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")
              '*** estrae i valori delle singole colonne e costruisce la riga definitiva da esportare ***
              lsLine = ""
              ' Moving the bookmark makes the selected row the current one, so loColumn.Value
              ' reads that row. The grid is left positioned on the last selected row.
              poGrid.Bookmark = poGrid.SelectedRows(liCol)
              '*** attraversa tutte le colonne della table ***
              For Each loColumn In poGrid.Columns
                leType = SystemTypeIs(loColumn.DataType, True, False)
                loValue = loColumn.Value
                lsValue = "Null"
                If (IsDBNull(loValue) = False) Then
                  If (leType = AppObjectTypeIsEnum.isNumeric) Then
                    lsValue = Str(loValue).TrimStart()
                  ElseIf (leType = AppObjectTypeIsEnum.isDate) Then
                    If (IsDate(loValue) = True) Then
                      lsValue = Format(CDate(loValue), "yyyyMMdd")
                    End If
                  Else
                    lsValue = loValue.ToString()
                  End If
                End If
                If (lsValue.ToLower = "true") Then
                  lsValue = "1"
                ElseIf (lsValue.ToLower = "false") Then
                  lsValue = "0"
                End If
                lsLine = lsLine & lsControlChars(5) & lsValue
              Next loColumn

              lsLine = (lsControlChars(15) & Mid(lsLine, 2) & lsControlChars(6))
              loWriter.Write(lsLine)

            Next liCol

        End Select

      End If

      '*** chiude il file di stampa ***
      If (loWriter IsNot Nothing) Then
        ' Close releases the file handle. Dispose and clearing the reference follow so that the
        ' writer is not reused.
        loWriter.Close()
        loWriter.Dispose()
        loWriter = Nothing
      End If

      '*** fine ***
      ShowMessage(AppMessageStyleEnum.WAIT_box, "")

      '*** restituisce valori ***
      AppSharedSetValues({"WAF", lsFileName, liTotal.ToString()})

      ShowMessageOk(":#114#:Esportazione su file {0} {1} terminata.||Record esportati: {2}")

    End If

  End Sub

  ''' <summary>
  ''' Esportazione DATA in formato CSV
  ''' </summary>
  ''' <param name="poGrid">Oggetto grid C1TrueDBGrid.</param>
  ''' <param name="peRowSelector">Modalita' di selezione dati da esportare.</param>
  ''' <param name="psFileName">Nome file su cui esportare; se non valorizzato, sara' richiesto attraverso una casella dialog.</param>
  ''' <param name="psCsvFormat">Formato del file CSV.</param>
  ''' <param name="peCsvEncoding">Codifica dei dati.</param>
  ''' <param name="pbLocaleNumberFormat">Se vero, utilizza le impostazioni locali definite nelle impostazioni di Windows per la formattazione delle quantita' numeriche.</param>
  ''' <param name="pbLocaleDateFormat">Se vero, utilizza le impostazioni locali definite nelle impostazioni di Windows per la formattazione delle date.</param>
  Private Sub DataExportCSV(ByRef poGrid As C1TrueDBGrid, ByVal peRowSelector As RowSelectorEnum, ByVal psFileName As String, ByVal psCsvFormat As String,
                            ByVal peCsvEncoding As System.Text.Encoding,
                            ByVal pbLocaleNumberFormat As Boolean,
                            ByVal pbLocaleDateFormat As Boolean)
    Dim lbHeader As Boolean
    Dim lbTable As Boolean
    Dim lbTrovato As Boolean
    Dim lbResult As Boolean = True
    Dim leType As AppObjectTypeIsEnum
    Dim liRow As Integer
    Dim liFld As Integer
    Dim liLen As Integer
    Dim liCount As Integer
    Dim liTotal As Integer
    Dim loTable As DataTable
    Dim loWriter As IO.StreamWriter
    Dim loColumn As C1DataColumn
    Dim loDataColumn As DataColumn
    Dim loRow As DataRow
    Dim loValue As Object
    Dim lsFileName As String
    Dim lsLine As String
    Dim lsFieldSeparator As String
    Dim lsStringDelimiter As String
    Dim lsDataColumn As String
    Dim lsDataColumns As String
    Dim lsDataColumnsTable As String

    '*** predispone il file da generare ***
    lsFileName = psFileName
    lsFieldSeparator = ""
    lsStringDelimiter = ""
    lbHeader = False
    lbTable = False
    lbTrovato = False
    liCount = 0

    loWriter = Nothing
    loTable = Nothing

    '*** recupera il recordset ***
    Try
      loTable = poGrid.DataSource
    Catch ex As Exception
      lbResult = False
      ShowError(ex.Message)
    End Try

    '*** recupero i record ***
    If (lbResult = True) Then
      lbResult = (Not loTable Is Nothing)
      If (lbResult = True) Then
        lbResult = (loTable.Rows.Count > 0)
        If (lbResult = False) Then
          ShowMessageOk(":#112#:Non sono presenti dati da esportare.")
        End If
      End If
    End If

    '*** selezione del file su cui esportare i dati ***
    If (lbResult = True) Then
      If (Len(lsFileName) = 0) Then
        '*** definisco i parametri generali del file e imposto le nuove ultime opzioni utilizzate ***
        AppSharedSetValues({"CSV", "csv"})

        '*** seleziona il file ***
        lsFileName = DialogFileSave(Me, ":#134#:File {0}", "", ":#135#:File {0} (*.{1})|*.{1}|Tutti i file (*.*)|*.*", "{1}", "")
        '*** verifica se scelta ok, altrimenti annulla l'operazione ***
        If (Len(lsFileName) = 0) Then
          lbResult = False
        End If
      End If
    End If

    '*** controllo che se selezione usando le righe, ci siano delle righe selezionate ***
    If (lbResult = True) Then
      If (peRowSelector = RowSelectorEnum.SelectedRows) Then
        liCount = poGrid.SelectedRows.Count
        lbResult = (liCount > 0)
        If (lbResult = False) Then
          ShowMessageOk(":#113#:Selezionare una o più righe usando il selettore di riga.")
        End If
      End If
    End If

    '*** verifica il formato del file ***
    If (lbResult = True) Then
      lbResult = (Len(psCsvFormat) > 0)
      If (lbResult = False) Then
        ShowMessageOk(":#115#:Manca la specifica di formato del file CSV.")
      End If
    End If

    '*** verifica il formato del file ***
    If (lbResult = True) Then
      ' The suffix is read after upper-casing. "X" turns on both the header line and the table
      ' definition, while "H" turns on the header line only.
      psCsvFormat = psCsvFormat.ToUpper
      lbHeader = (Strings.Right(psCsvFormat, 1) = "H" Or Strings.Right(psCsvFormat, 1) = "X")
      lbTable = (Strings.Right(psCsvFormat, 1) = "X")
      ' A format not listed here leaves both the separator and the delimiter empty.
      Select Case psCsvFormat
        Case "CSV-1", "CSV-1H", "CSV-X"
          lsFieldSeparator = ";"
          lsStringDelimiter = ""
        Case "CSV-2", "CSV-2H"
          lsFieldSeparator = vbTab
          lsStringDelimiter = ""
        Case "CSV-3", "CSV-3H"
          lsFieldSeparator = ","
          lsStringDelimiter = Chr(34)
      End Select
    End If

    '*** apre il file dove salvare i dati ***
    If (lbResult = True) Then
      Try
        ' lbTrovato is always False at this point, so the file is overwritten with the encoding
        ' the caller chose.
        loWriter = New IO.StreamWriter(lsFileName, lbTrovato, peCsvEncoding)
      Catch ex As Exception
        ShowError(ex.Message)
        lbResult = False
      End Try
    End If

    If (lbResult = True) Then

      '*** crea l'intestazione descrittiva del file ***
      AppSharedSet(0, "CSV")
      ShowMessage(AppMessageStyleEnum.WAIT_box, ":#117#:Esportazione dati su file {0} in corso ...")

      '*** crea l'intestazione descrittiva del file ***
      lsDataColumns = ""
      lsLine = ""
      lsDataColumnsTable = ""

      '*** ricostruisce le definizioni delle colonne da esportare ***
      For Each loColumn In poGrid.Columns
        '*** costruisce l'intestazione di colonna ***
        lsDataColumn = loColumn.DataField
        lsDataColumns = lsDataColumns & "," & lsDataColumn
        ' Header names use the same separator and delimiter as the data. With CSV-3, the names are
        ' written as "Name","Code".
        lsLine = lsLine & lsFieldSeparator & lsStringDelimiter & lsDataColumn & lsStringDelimiter
        '*** costruisce la definizione della colonna per il tracciato record Dba ***
        If (lbTable = True) Then
          liLen = loColumn.DataWidth
          Select Case Type.GetTypeCode(loColumn.DataType)
            Case TypeCode.Boolean
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [bit] NULL"
            Case TypeCode.Byte
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [smallint] NULL"
            Case TypeCode.Char, TypeCode.String
              ' The text length is doubled from DataWidth. A width of 50 gives nvarchar(100), and
              ' a width of 0 or less gives nvarchar(MAX).
              liLen = (liLen * 2)
              If (liLen > 0) Then
                lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [nvarchar](" & liLen.ToString() & ") NULL"
              Else
                lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [nvarchar](MAX) NULL"
              End If
            Case TypeCode.DateTime
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [datetime] NULL"
            Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [decimal](19, 6) NULL"
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.UInt16
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [int] NULL"
            Case TypeCode.Int64, TypeCode.UInt32, TypeCode.UInt64
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [bigint] NULL"
            Case TypeCode.Empty, TypeCode.DBNull, TypeCode.Object
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [varbinary](MAX) NULL"
            Case TypeCode.SByte
              lsDataColumnsTable = lsDataColumnsTable & ",[" & lsDataColumn & "] [smallint] NULL"
          End Select
        End If
      Next

      '*** scarta il primo separatore ***
      lsDataColumns = Mid(lsDataColumns, 2)
      ' Dropping a single character works because each listed format uses a one-character
      ' separator.
      lsLine = Mid(lsLine, 2)
      lsDataColumnsTable = Mid(lsDataColumnsTable, 2)

      '*** scrive le informazioni sull'header ***
      If (Len(lsDataColumns) <> 0) Then

        '*** scrive l'intestazione di colonna ***
        If (lbHeader = True) Then
          loWriter.WriteLine(lsLine)
        End If

        '*** costruisce l'header del file con la struttura SQL
        If (lbTable = True) Then
          ' {TABLE} is written literally. The table name is left for whoever runs the statement.
          lsDataColumnsTable = ("CREATE TABLE dbo.[{TABLE}](" & lsDataColumnsTable & ")")
          loWriter.WriteLine(lsDataColumnsTable)
        End If

        '*** verifica come processare le righe del grafico ***
        Select Case peRowSelector
          Case RowSelectorEnum.AllRows
            '*** TUTTE ***
            '*** esporta tutte le righe ***
            liRow = 0
            liTotal = loTable.Rows.Count

            '*** attraversa tutte le righe ***
            For Each loRow In loTable.Rows
              '*** estrae i valori delle singole colonne e costruisce la riga definitiva da esportare ***
              liRow = (liRow + 1)
              AppSharedSet(0, liRow.ToString() & "/" & liTotal.ToString())
              ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")
              '*** attraversa tutte le colonne della table ***
              lsDataColumn = ""
              For Each loDataColumn In loTable.Columns
                leType = SystemTypeIs(loDataColumn.DataType, True, False)
                loValue = loRow(loDataColumn.ColumnName)
                lsLine = DataExportCSV_value(loValue, leType, lsFieldSeparator, lsStringDelimiter, pbLocaleNumberFormat, pbLocaleDateFormat)
                lsDataColumn = lsDataColumn & lsFieldSeparator & lsLine
              Next loDataColumn

              lsDataColumn = Mid(lsDataColumn, 2)
              ' The data rows in this branch follow the DataTable's columns, while the header line
              ' follows the grid's columns.
              loWriter.WriteLine(lsDataColumn)

            Next loRow

          Case RowSelectorEnum.CurrentRow
            '*** CORRENTE ***
            '*** riga corrente del grafico ***
            liTotal = 1
            lsDataColumn = ""

            '*** attraversa tutte le colonne ***
            For Each loColumn In poGrid.Columns
              leType = SystemTypeIs(loColumn.DataType, True, False)
              loValue = loColumn.Value
              lsLine = DataExportCSV_value(loValue, leType, lsFieldSeparator, lsStringDelimiter, pbLocaleNumberFormat, pbLocaleDateFormat)
              lsDataColumn = lsDataColumn & lsFieldSeparator & lsLine
            Next loColumn

            lsDataColumn = Mid(lsDataColumn, 2)
            loWriter.WriteLine(lsDataColumn)

          Case RowSelectorEnum.SelectedRows
            '*** SELEZIONATE ***
            '*** esporta tutte le righe selezionate ***
            liRow = 0
            liTotal = liCount

            '*** attraversa tutte le righe in base ai bookmark selezionati ***
            For liFld = 0 To (liCount - 1)
              liRow = (liRow + 1)
              AppSharedSet(0, liRow.ToString() & "/" & liTotal.ToString())
              ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")
              '*** estrae i valori delle singole colonne e costruisce la riga definitiva da esportare ***
              lsDataColumn = ""
              poGrid.Bookmark = poGrid.SelectedRows(liFld)
              '*** attraversa tutte le colonne della table ***
              For Each loColumn In poGrid.Columns
                leType = SystemTypeIs(loColumn.DataType, True, False)
                loValue = loColumn.Value
                lsLine = DataExportCSV_value(loValue, leType, lsFieldSeparator, lsStringDelimiter, pbLocaleNumberFormat, pbLocaleDateFormat)
                lsDataColumn = lsDataColumn & lsFieldSeparator & lsLine
              Next loColumn

              lsDataColumn = Mid(lsDataColumn, 2)
              loWriter.WriteLine(lsDataColumn)

            Next liFld

        End Select

      End If

      '*** chiude il file di stampa ***
      If (loWriter IsNot Nothing) Then
        loWriter.Close()
        loWriter.Dispose()
        loWriter = Nothing
      End If

      '*** fine ***
      ShowMessage(AppMessageStyleEnum.WAIT_box, "")

      '*** restituisce valori ***
      AppSharedSetValues({"CSV", lsFileName, liTotal.ToString()})

      ShowMessageOk(":#114#:Esportazione su file {0} {1} terminata.||Record esportati: {2}")

    End If

  End Sub

  ''' <summary>
  ''' Restituisce il valore da esportare in base al tipo di dato.
  ''' </summary>
  ''' <param name="poValue">Valore da codificare.</param>
  ''' <param name="peTypeIs">Type Is del campo da codificare.</param>
  ''' <param name="psFieldSeparator">Modalita' di separazione dei campi.</param>
  ''' <param name="psStringDelimiter">Modalita' di delimitazione delle stringhe.</param>
  ''' <param name="pbLocaleNumberFormat">Se vero, utilizza le impostazioni locali definite nelle impostazioni di Windows per la formattazione delle quantita' numeriche.</param>
  ''' <param name="pbLocaleDateFormat">Se vero, utilizza le impostazioni locali definite nelle impostazioni di Windows per la formattazione delle date.</param>
  ''' <returns>Stringa rappresentativa del valore.</returns>
  Private Function DataExportCSV_value(ByVal poValue As Object, ByVal peTypeIs As AppObjectTypeIsEnum, ByVal psFieldSeparator As String, ByVal psStringDelimiter As String, ByVal pbLocaleNumberFormat As Boolean, ByVal pbLocaleDateFormat As Boolean) As String
    Dim lsResult As String
    Dim lsDateFormat As String
    Dim lsStringDelimiterStmt As String

    lsResult = ""
    lsStringDelimiterStmt = Chr(34)

    '*** verifica come esportare il valore in base al tipo di dato ***
    Select Case peTypeIs
      ' Unknown and binary values produce an empty field. With CSV-3 this is still wrapped as two
      ' quotes.
      Case AppObjectTypeIsEnum.isUnknown, AppObjectTypeIsEnum.isBinary
        '*** per ora non gestisce gli altri tipi di dato ***
      Case AppObjectTypeIsEnum.isNumeric
        ' Numbers are never wrapped in quotes. Clearing the parameter here only affects this call.
        psStringDelimiter = ""
        If (pbLocaleNumberFormat = True) Then
          '*** esportazione: con impostazioni locali ***
          lsResult = (CvDec(poValue))
        Else
          '*** esportazione: senza formattazione locale ***
          lsResult = (CvDecStr(poValue))
        End If
      Case AppObjectTypeIsEnum.isDate
        lsResult = ""
        If (IsDate(poValue) = True) Then
          If (pbLocaleDateFormat = True) Then
            '*** esportazione: con formato locale ***
            lsDateFormat = AppSettings.sDateFormat
            lsResult = (Format(CDate(poValue), lsDateFormat))
          Else
            '*** esportazione: senza formattazione locale ***
            lsResult = (Format(CDate(poValue), "yyyyMMdd"))
          End If
        End If
      Case Else
        lsResult = CvStr(poValue, False)
    End Select

    '*** verifica il safety del contenuto dei singoli caratteri ***
    If (Len(lsResult) <> 0) Then
      '*** sostituisco dei valori ascii che possono creare problemi all'interno dell'export ***
      lsResult = Replace(lsResult, vbCrLf, "<\crlf>")
      lsResult = Replace(lsResult, vbTab, "<\tab>")
      '*** controllo gli altri caratteri di controllo ***
      For liFld As Integer = 1 To Len(lsResult)
        If (Asc(Mid(lsResult, liFld, 1)) < 32) Then
          Mid(lsResult, liFld, 1) = " "
        End If
      Next liFld
      '*** verifica se ci sono delimitatori di stringa da convertire ***
      If (Len(psStringDelimiter) <> 0) Then
        ' The double quote is turned into a token only when values are being quoted, which happens
        ' only with CSV-3.
        lsResult = Replace(lsResult, lsStringDelimiterStmt, "<\A34>")
      End If
      '*** verifica se ci sono separatori di campo da convertire ***
      If (psFieldSeparator = ",") Then
        ' A tab separator needs no case here because tabs were already replaced above. With CSV-1,
        ' the text a;b becomes a<\A59>b.
        lsResult = Replace(lsResult, ",", "<\A44>")
      ElseIf (psFieldSeparator = ";") Then
        lsResult = Replace(lsResult, ";", "<\A59>")
      End If
    End If
    ' An empty text value with CSV-3 is written as two adjacent quotes. Without a delimiter it
    ' becomes an empty field.
    lsResult = (psStringDelimiter & lsResult & psStringDelimiter)

    '*** restituisce valori ***
    DataExportCSV_value = (lsResult)

  End Function

#End Region

#Region " FORM EVENT "

  Private Sub mcC1PrintDocument_DocumentStarting(ByVal sender As Object, ByVal e As System.EventArgs) Handles mcC1PrintDocument.DocumentStarting
    ShowMessage(AppMessageStyleEnum.WAIT_box, ":#105#:... elaborazione in corso ...")
  End Sub

  Private Sub mcC1PrintDocument_DocumentEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles mcC1PrintDocument.DocumentEnded
    ShowMessage(AppMessageStyleEnum.WAIT_box, "")
  End Sub

  Private Sub mcC1PrintDocument_LongOperation(ByVal sender As Object, ByVal e As C1.C1Preview.LongOperationEventArgs) Handles mcC1PrintDocument.LongOperation
    ' e.Complete is a fraction that is scaled to a percentage. For example, 0.456 becomes 46, and
    ' CInt rounds halves to even, so 0.125 gives 12.
    AppSharedSet(0, CInt(e.Complete * 100).ToString())
    ShowMessage(AppMessageStyleEnum.WAIT_box, ":#106#:... {0}% completato ...")
  End Sub

#End Region

End Class
