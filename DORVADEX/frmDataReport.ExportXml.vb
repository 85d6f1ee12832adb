' Exports the rows of a C1TrueDBGrid to a file in one of two XML layouts: a plain document with a
' Fields list of column types followed by Row elements, or a SpreadsheetML workbook with typed,
' styled cells. Both export routines run the same chain of checks under one success flag: read the
' grid's DataSource as a DataTable, stop on empty data, ask for a file name when none was passed,
' require a selection in SelectedRows mode, then open a StreamWriter. After the header, the row
' selector picks which rows are written, the stream is closed and the exported count is reported.
' Each cell's text comes from DataExportXML_value; the workbook variant also takes each cell's
' opening tags from DataExportXML_CellTag. AppSharedSet and AppSharedSetValues are called just
' before the dialogs and messages whose texts hold {0}, {1} and {2} placeholders.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Windows.Forms

Imports ComponentFactory.Krypton.Toolkit

Imports C1.Win.C1TrueDBGrid
Imports C1.C1Report


#End Region ' Imports

Partial Public Class frmDataReport
    Inherits KryptonForm


#Region " DataExportXML "

    ''' <summary>
    ''' Esportazione della griglia in formato XML.
    ''' </summary>
    ''' <param name="poGrid"></param>
    ''' <param name="psFileName"></param>
    ''' <remarks></remarks>
    Private Sub DataExportXML(ByRef poGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal peRowSelector As C1.Win.C1TrueDBGrid.RowSelectorEnum, ByVal psFileName As String)

        ' Every later stage runs only while this flag is still True. Once a check fails, only the
        ' stream close and the clearing of the wait box still run.
        Dim lbSuccess As Boolean = True
        Dim lnRow As Integer
        Dim lnTotalRows As Integer
        Dim loTable As DataTable
        Dim loStream As IO.StreamWriter
        ' Working copy of the file name, so that an empty psFileName can be replaced by the save
        ' dialog's result.
        Dim lsFileName As String = psFileName
        ' Stays 0 unless the selector is SelectedRows. In that mode it sets both the loop bound
        ' and the reported count.
        Dim lnRowSelecteds As Integer = 0

        loStream = Nothing
        loTable = Nothing

#Region " controlli iniziali "

        'estraggo la dattable dalla datasource
        Try
            ' CType throws when DataSource holds something other than a DataTable. The error text
            ' is shown and the export stops. A DataSource of Nothing does not throw here and is
            ' handled by the next check.
            loTable = CType(poGrid.DataSource, DataTable)
        Catch ex As Exception
            lbSuccess = False
            ShowError(ex.Message)
        End Try

        If lbSuccess Then
            ' A missing table stops the export without any message.
            lbSuccess = (loTable IsNot Nothing)
            If lbSuccess Then
                ' The check counts the DataTable's rows, not the rows the grid currently shows.
                lbSuccess = (loTable.Rows.Count > 0)
                If Not lbSuccess Then
                    ShowMessageOk(":#112#:Non sono presenti dati da esportare.")
                End If
            End If
        End If

        'richiesta nome file
        If lbSuccess AndAlso Len(lsFileName) = 0 Then

            ' These two values are set right before the dialog whose title and filter texts
            ' contain the {0} and {1} placeholders.
            AppSharedSetValues("XML", "xml")
            lsFileName = DialogFileSave(Me, ":#134#:File {0}", "", ":#135#:File {0} (*.{1})|*.{1}|Tutti i file (*.*)|*.*", "{1}", "")
            ' Cancelling the dialog returns an empty name, so the export ends silently.
            If Len(lsFileName) = 0 Then
                lbSuccess = False
            End If

        End If

        'verifia righe selezionate
        If lbSuccess AndAlso peRowSelector = C1.Win.C1TrueDBGrid.RowSelectorEnum.SelectedRows Then

            ' Only SelectedRows mode needs a selection. AllRows and CurrentRow skip this check.
            lnRowSelecteds = poGrid.SelectedRows.Count
            lbSuccess = (lnRowSelecteds > 0)
            If Not lbSuccess Then
                ShowMessageOk(":#113#:Selezionare una o più righe usando il selettore di riga.")
            End If

        End If

#End Region ' controlli iniziali

#Region " esportazione file "

        'apro il File in scrittura
        If lbSuccess Then
            Try
                ' StreamWriter(path) creates the file or overwrites an existing one and writes
                ' UTF-8 by default. That matches the declaration below, which has no encoding
                ' attribute. An invalid path or a denied access ends the export with the error
                ' text.
                loStream = New IO.StreamWriter(lsFileName)
            Catch ex As Exception
                ShowError(ex.Message)
                lbSuccess = False
            End Try
        End If

        If lbSuccess Then

            'log
            AppSharedSet(0, "XML")

            ShowMessage(AppMessageStyleEnum.WAIT_box, ":#117#:Esportazione dati su file {0} in corso ...")

            Dim loColumn As C1.Win.C1TrueDBGrid.C1DataColumn
            Dim loTypeIs As AppObjectTypeIsEnum
            Dim loValue As Object = Nothing
            Dim lsFieldRowTemplate As String = ""
            Dim lsFieldRowDataType As String = ""
            Dim lsFieldRowName As String = ""
            Dim lsFieldRowValue As String = ""

            ' The root Data element holds one Fields block followed by zero or more Row elements.
            loStream.WriteLine("<?xml version=""1.0"" standalone=""yes""?>")
            loStream.WriteLine("<Data>")

            '
            '------------------------------------------------------------------
            ' Fields
            '------------------------------------------------------------------
            '
            loStream.WriteLine("<Fields>")

            ' The Fields list is built from the grid's columns. In AllRows mode the Row elements
            ' are built from the DataTable's columns instead, so the two lists follow different
            ' sources.
            For Each loColumn In poGrid.Columns

                'set template della riga
                lsFieldRowTemplate = "<Field name=""{name}"" type=""{type}"" />"

                'controlli
                loTypeIs = SystemTypeIs(loColumn.DataType, True, True)

                'Colonna Datarow
                lsFieldRowName = loColumn.DataField
                ' Any kind SystemTypeIs returns that is not matched below is written with the type
                ' "Unknown".
                lsFieldRowDataType = "Unknown"

                Select Case loTypeIs
                    Case AppObjectTypeIsEnum.isString
                        lsFieldRowDataType = "String"
                    Case AppObjectTypeIsEnum.isDate
                        lsFieldRowDataType = "DateTime"
                    Case AppObjectTypeIsEnum.isDecimal
                        lsFieldRowDataType = "Decimal"
                    Case AppObjectTypeIsEnum.isNumeric
                        ' isNumeric is labelled "Integer", while isDecimal gets its own "Decimal"
                        ' label.
                        lsFieldRowDataType = "Integer"
                    Case AppObjectTypeIsEnum.isBoolean
                        lsFieldRowDataType = "Boolean"
                    Case AppObjectTypeIsEnum.isBinary
                        lsFieldRowDataType = "Binary"
                End Select

                'imposto il template della riga
                lsFieldRowTemplate = Replace(lsFieldRowTemplate, "{name}", lsFieldRowName)
                ' The DataField text goes into the attribute as it is. It is neither escaped nor
                ' passed through EncodeLocalName.
                lsFieldRowTemplate = Replace(lsFieldRowTemplate, "{type}", lsFieldRowDataType)

                'scrivo la riga
                loStream.WriteLine(vbTab & lsFieldRowTemplate)

            Next
            loStream.WriteLine("</Fields>")

            '
            '------------------------------------------------------------------
            ' Data
            '------------------------------------------------------------------
            '
            Select Case peRowSelector

                ' AllRows reads the DataTable's Rows collection directly. The output therefore
                ' follows the table's row order and columns rather than the grid's display. No
                ' progress message is shown in this branch.
                Case RowSelectorEnum.AllRows

                    lnRow = 0
                    ' The table's row count is the figure reported in the final message.
                    lnTotalRows = loTable.Rows.Count

                    Dim loDRw As DataRow
                    Dim loCol As DataColumn

                    For Each loDRw In loTable.Rows

                        lnRow += 1

                        loStream.WriteLine("<Row>")
                        For Each loCol In loTable.Columns

                            'Colonna Datarow
                            loTypeIs = SystemTypeIs(loCol.DataType, True, True)
                            ' Values are taken from the DataRow by column name, not through the
                            ' grid's columns.
                            loValue = loDRw.Item(loCol.ColumnName)
                            ' Column names can contain characters that are not allowed in XML
                            ' element names. EncodeLocalName replaces them with _xHHHH_ escapes,
                            ' so a column named "Order Date" becomes the element Order_x0020_Date.
                            lsFieldRowName = System.Xml.XmlConvert.EncodeLocalName(loCol.ColumnName)

                            'ritorno il valore adatato per excel
                            lsFieldRowValue = DataExportXML_value(loValue, loTypeIs)

                            'scrivo la tag della cella e il valore
                            loStream.Write(vbTab & "<" & lsFieldRowName & ">")
                            ' DataExportXML_value has already escaped text values, so they can be
                            ' written between the tags as they are.
                            loStream.Write(lsFieldRowValue)
                            loStream.WriteLine("</" & lsFieldRowName & ">")

                        Next
                        loStream.WriteLine("</Row>")

                    Next loDRw

                ' CurrentRow exports only the grid's current row. The count is fixed at 1 and no
                ' progress is shown.
                Case RowSelectorEnum.CurrentRow

                    lnTotalRows = 1
                    loStream.WriteLine("<Row>")
                    For Each loColumn In poGrid.Columns

                        'controlli
                        loTypeIs = SystemTypeIs(loColumn.DataType, True, True)

                        'Colonna Datarow
                        loValue = loColumn.Value
                        ' In this branch, loColumn.Value reads the grid's current row, and the
                        ' element name comes from the column's DataField.
                        lsFieldRowName = System.Xml.XmlConvert.EncodeLocalName(loColumn.DataField)

                        'ritorno il valore adatato per excel
                        lsFieldRowValue = DataExportXML_value(loValue, loTypeIs)

                        'scrivo la tag della cella e il valore
                        loStream.Write(vbTab & "<" & lsFieldRowName & ">")
                        loStream.Write(lsFieldRowValue)
                        loStream.WriteLine("</" & lsFieldRowName & ">")

                    Next
                    loStream.WriteLine("</Row>")

                Case RowSelectorEnum.SelectedRows

                    lnRow = 0
                    ' The reported count is the number of selected rows, which was checked to be
                    ' above zero.
                    lnTotalRows = lnRowSelecteds

                    For RowNr As Integer = 0 To lnRowSelecteds - 1

                        lnRow += 1

                        'faccio vedere il progress
                        AppSharedSet(0, lnRow.ToString & "/" & lnTotalRows.ToString)
                        ' The progress text is set to "n/total" before each row, for example
                        ' "3/10" for the third of ten selected rows.
                        ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")

                        ' Setting Bookmark makes the selected row the grid's current row, so
                        ' loColumn.Value below reads that row. Afterwards the grid stays on the
                        ' last selected row.
                        poGrid.Bookmark = poGrid.SelectedRows(RowNr)

                        loStream.WriteLine("<Row>")
                        For Each loColumn In poGrid.Columns

                            'controlli
                            loTypeIs = SystemTypeIs(loColumn.DataType, True, True)

                            'Colonna Datarow
                            loValue = loColumn.Value
                            lsFieldRowName = System.Xml.XmlConvert.EncodeLocalName(loColumn.DataField)

                            'ritorno il valore adatato per excel
                            lsFieldRowValue = DataExportXML_value(loValue, loTypeIs)

                            'scrivo la tag della cella e il valore
                            loStream.Write(vbTab & "<" & lsFieldRowName & ">")
                            loStream.Write(lsFieldRowValue)
                            loStream.WriteLine("</" & lsFieldRowName & ">")

                        Next
                        loStream.WriteLine("</Row>")

                    Next RowNr

            End Select

            ' The root element is closed only on the success path that wrote the header.
            loStream.WriteLine("</Data>")

        End If 'If lbSuccess 

#End Region ' esportazione file

        'chiudo lo stream
        If loStream IsNot Nothing Then
            ' Close flushes the buffered text to disk. This block runs whenever the writer was
            ' opened, whatever the later outcome.
            loStream.Close()
            loStream.Dispose()
            loStream = Nothing
        End If

        ' The empty text clears the wait box, also when the export stopped early.
        ShowMessage(AppMessageStyleEnum.WAIT_box, "")

        'messaggio finale
        If lbSuccess Then
            ' These three values feed the placeholders of message 114: the format, the file name
            ' and the exported row count.
            AppSharedSetValues("XML", lsFileName, lnTotalRows.ToString)
            ShowMessageOk(":#114#:Esportazione su file {0} {1} terminata.||Record esportati: {2}")
        End If

    End Sub

    ''' <summary>
    ''' Writes the grid as a SpreadsheetML workbook using the same checks as DataExportXML. The file
    ''' starts with a style prologue that leaves Workbook open, followed by a bold caption row.
    ''' Typed cells are then written for the chosen rows, and in AllRows mode the output is split
    ''' across worksheets of 64000 rows.
    ''' </summary>
    Private Sub DataExportXML_XLS(ByRef poGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal peRowSelector As C1.Win.C1TrueDBGrid.RowSelectorEnum, ByVal psFileName As String)

        Dim lbSuccess As Boolean = True
        Dim lnRow As Integer
        Dim lnTotalRows As Integer
        Dim loTable As DataTable
        Dim loStream As IO.StreamWriter
        Dim lsFileName As String = psFileName
        Dim lnRowSelecteds As Integer = 0

        loStream = Nothing
        loTable = Nothing

#Region " controlli iniziali "

        'estraggo la dattable dalla datasource
        Try
            loTable = CType(poGrid.DataSource, DataTable)
        Catch ex As Exception
            lbSuccess = False
            ShowError(ex.Message)
        End Try

        If lbSuccess Then
            lbSuccess = (loTable IsNot Nothing)
            If lbSuccess Then
                lbSuccess = (loTable.Rows.Count > 0)
                If Not lbSuccess Then
                    ShowMessageOk(":#112#:Non sono presenti dati da esportare.")
                End If
            End If
        End If

        'richiesta nome file
        If lbSuccess AndAlso Len(lsFileName) = 0 Then

            ' The dialog offers the xls extension, although the content written is XML text.
            AppSharedSetValues("XLS", "xls")
            lsFileName = DialogFileSave(Me, ":#134#:File {0}", "", ":#135#:File {0} (*.{1})|*.{1}|Tutti i file (*.*)|*.*", "{1}", "")
            If Len(lsFileName) = 0 Then
                lbSuccess = False
            End If

        End If

        'verifia righe selezionate
        If lbSuccess AndAlso peRowSelector = C1.Win.C1TrueDBGrid.RowSelectorEnum.SelectedRows Then

            lnRowSelecteds = poGrid.SelectedRows.Count
            lbSuccess = (lnRowSelecteds > 0)
            If Not lbSuccess Then
                ShowMessageOk(":#113#:Selezionare una o più righe usando il selettore di riga.")
            End If

        End If

#End Region ' controlli iniziali

#Region " esportazione file "

        'apro il File in scrittura
        If lbSuccess Then
            Try
                loStream = New IO.StreamWriter(lsFileName)
            Catch ex As Exception
                ShowError(ex.Message)
                lbSuccess = False
            End Try
        End If

        If lbSuccess Then

            'log
            AppSharedSet(0, "XML.XLS")

            ShowMessage(AppMessageStyleEnum.WAIT_box, ":#117#:Esportazione dati su file {0} in corso ...")

            Dim loColumn As C1.Win.C1TrueDBGrid.C1DataColumn
            Dim loTypeIs As AppObjectTypeIsEnum
            Dim loValue As Object = Nothing
            Dim lsFieldRowValue As String = ""
            Dim loCellTag As String = ""
            ' Counts the rows written to the current worksheet; the AllRows branch resets it to 0
            ' and uses it to decide when to start a new sheet.
            Dim lnSheetRow As Integer = 1
            ' Used to number the worksheet names Sheet1, Sheet2 and so on.
            Dim lnSheetCount As Integer = 1
            Dim lsStyleSheet As String
            Dim lsStyleSheetAsset As String

            ' Svuoto la stringa con lo Stile di default
            lsStyleSheet = ""

            ' Identificazione del file esterno dello stile di default
            lsStyleSheetAsset = My.Application.Info.DirectoryPath & "\" & "XML-XLS-StyleSheet.xml"

            ' Aggiorno il file con lo Stile Default
            If My.Computer.FileSystem.FileExists(lsStyleSheetAsset) Then
                ' An existing file is written out verbatim as the prologue. It must contain the
                ' XML declaration, the opening Workbook tag with the ss namespace, and the style
                ' IDs used by DataExportXML_CellTag and by the caption row. It must leave Workbook
                ' open, because the closing tag is written at the end.
                lsStyleSheet = FileRead(lsStyleSheetAsset)
            Else
                ' Lo Stile Default; è possibile modificarlo in base al proprio layout.
                lsStyleSheet = "<?xml version=""1.0"" standalone=""yes""?>" & _
                                     vbCrLf & "<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet""" & vbCrLf & _
                                     "xmlns:o=""urn:schemas-microsoft-com:office:office""" & vbCrLf & _
                                     "xmlns:x=""urn:schemas-microsoft-com:office:excel""" & vbCrLf & _
                                     "xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">" & vbCrLf & _
                                     "<Styles>" & vbCrLf & _
                                     "<Style ss:ID=""Default"" ss:Name=""Normal"">" & vbCrLf & _
                                     "<Alignment ss:Vertical=""Bottom""/>" & vbCrLf & _
                                     "  <Borders/>" & vbCrLf & _
                                     "  <Font/>" & vbCrLf & _
                                     "  <Interior/>" & vbCrLf & _
                                     "  <NumberFormat/>" & vbCrLf & _
                                     "  <Protection/>" & vbCrLf & _
                                     "</Style>" & vbCrLf & _
                                     "<Style ss:ID=""BoldColumn"">" & vbCrLf & _
                                     "   <Font x:Family=""Swiss"" ss:Bold=""1""/>" & vbCrLf & _
                                     "</Style>" & vbCrLf & _
                                     "<Style ss:ID=""StringLiteral"">" & vbCrLf & _
                                     "   <NumberFormat ss:Format=""@""/>" & vbCrLf & _
                                     "</Style>" & vbCrLf & _
                                     "<Style ss:ID=""Decimal"">" & vbCrLf & _
                                     "   <NumberFormat ss:Format=""#,##0.00""/>" & vbCrLf & _
                                     "</Style>" & vbCrLf & _
                                     "<Style ss:ID=""Integer"">" & vbCrLf & _
                                     "   <NumberFormat ss:Format=""0""/>" & vbCrLf & _
                                     "</Style>" & vbCrLf & _
                                     "<Style ss:ID=""DateLiteral"">" & vbCrLf & _
                                     "   <NumberFormat ss:Format=""Short Date""/>" & vbCrLf & _
                                     "</Style>" & vbCrLf & _
                                     "</Styles>"
                ' The default text is saved to the style file, so the next export reads it from
                ' disk. Editing that file changes the styling of later exports.
                FileWrite(lsStyleSheetAsset, lsStyleSheet, False)
            End If

            ' WriteLine adds a line break after the prologue, which ends with the closing Styles
            ' tag.
            loStream.WriteLine(lsStyleSheet)

            ' Worksheet Section
            loStream.WriteLine("<Worksheet ss:Name=""Sheet" & lnSheetCount.ToString & """>")
            loStream.WriteLine("<Table>")

            'sintesi in cima
            loStream.WriteLine("<Row>")
            ' The caption row appears only at the top of Sheet1. Worksheets started later by the
            ' 64000-row split get no caption row.
            For Each loColumn In poGrid.Columns
                loStream.Write(vbTab & "<Cell ss:StyleID=""BoldColumn""><Data ss:Type=""String"">")
                ' Captions go through the string path so that characters such as & or < are
                ' escaped.
                loStream.Write(DataExportXML_value(loColumn.Caption, AppObjectTypeIsEnum.isString))
                loStream.WriteLine("</Data>")
                loStream.WriteLine(vbTab & "</Cell>")
            Next
            loStream.WriteLine("</Row>")

            '
            '------------------------------------------------------------------
            ' Data Export
            '------------------------------------------------------------------
            '
            Select Case peRowSelector

                Case RowSelectorEnum.AllRows

                    lnRow = 0
                    ' Starting from 0 while the caption row is already in Sheet1 gives this split:
                    ' Sheet1 holds data rows 1 to 63999 plus the captions. At data row 64000 the
                    ' counter reaches 64000, and that row opens Sheet2 with the counter reset to
                    ' 0. Sheet2 then holds rows 64000 to 127999, so every sheet holds 64000 rows.
                    ' That stays under the 65,536-row limit of the older xls format.
                    lnSheetRow = 0
                    lnTotalRows = poGrid.RowCount

                    ' The row index runs over the rows the grid shows, and values are read
                    ' through the grid at RowBookmark(RowNr), so they follow the grid's filter,
                    ' row order and columns.
                    For RowNr As Integer = 0 To lnTotalRows - 1

                        'faccio vedere il progress
                        lnRow += 1
                        lnSheetRow += 1
                        AppSharedSet(0, lnRow.ToString & "/" & lnTotalRows.ToString)
                        ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")

                        ' create new worksheet after 64k records
                        If lnSheetRow = 64000 Then
                            lnSheetRow = 0
                            lnSheetCount += 1

                            loStream.WriteLine("</Table>")
                            loStream.WriteLine("</Worksheet>")
                            loStream.WriteLine("<Worksheet ss:Name=""Sheet" & lnSheetCount.ToString & """>")
                            loStream.WriteLine("<Table>")
                        End If

                        ' RowBookmark turns the display index into a bookmark. Assigning it moves
                        ' the grid's current row, which is what loColumn.Value reads. The grid
                        ' ends on the last exported row.
                        poGrid.Bookmark = poGrid.RowBookmark(RowNr)

                        loStream.WriteLine("<Row>")
                        For Each loColumn In poGrid.Columns

                            loTypeIs = SystemTypeIs(loColumn.DataType, True, True)
                            loValue = loColumn.Value
                            ' The cell tag and the value come from the same type kind, so the Data
                            ' ss:Type always matches the text format. For example, a date column
                            ' gets a DateTime cell with ISO text.
                            loCellTag = DataExportXML_CellTag(loTypeIs)
                            lsFieldRowValue = DataExportXML_value(loValue, loTypeIs)

                            loStream.Write(vbTab & loCellTag)
                            loStream.Write(lsFieldRowValue)
                            ' DataExportXML_CellTag opens both Cell and Data, so both must be
                            ' closed here in this order.
                            loStream.WriteLine("</Data>")
                            loStream.WriteLine(vbTab & "</Cell>")

                        Next
                        loStream.WriteLine("</Row>")

                    Next RowNr

                ' As in the plain XML export, CurrentRow reads the grid's current row without
                ' moving it and shows no progress.
                Case RowSelectorEnum.CurrentRow

                    lnTotalRows = 1
                    loStream.WriteLine("<Row>")
                    For Each loColumn In poGrid.Columns

                        loTypeIs = SystemTypeIs(loColumn.DataType, True, True)
                        loValue = loColumn.Value
                        loCellTag = DataExportXML_CellTag(loTypeIs)
                        lsFieldRowValue = DataExportXML_value(loValue, loTypeIs)

                        loStream.Write(vbTab & loCellTag)
                        loStream.Write(lsFieldRowValue)
                        loStream.WriteLine("</Data>")
                        loStream.WriteLine(vbTab & "</Cell>")

                    Next loColumn
                    loStream.WriteLine("</Row>")

                ' This branch has no worksheet split, so all selected rows are written to Sheet1.
                Case RowSelectorEnum.SelectedRows
                    lnRow = 0
                    lnTotalRows = lnRowSelecteds
                    For RowNr As Integer = 0 To lnRowSelecteds - 1
                        lnRow += 1
                        AppSharedSet(0, lnRow.ToString & "/" & lnTotalRows.ToString)
                        ShowMessage(AppMessageStyleEnum.WAIT_box, ":#118#:Esportazione record {0}")

                        poGrid.Bookmark = poGrid.SelectedRows(RowNr)
                        loStream.WriteLine("<Row>")
                        For Each loColumn In poGrid.Columns

                            loTypeIs = SystemTypeIs(loColumn.DataType, True, True)
                            loValue = loColumn.Value
                            loCellTag = DataExportXML_CellTag(loTypeIs)
                            lsFieldRowValue = DataExportXML_value(loValue, loTypeIs)

                            loStream.Write(vbTab & loCellTag)
                            loStream.Write(lsFieldRowValue)
                            loStream.WriteLine("</Data>")
                            loStream.WriteLine(vbTab & "</Cell>")

                        Next
                        loStream.WriteLine("</Row>")

                    Next RowNr

            End Select

            ' Worksheet Section closed
            loStream.WriteLine("</Table>")
            loStream.WriteLine("</Worksheet>")

            ' close file
            loStream.WriteLine("</Workbook>")

        End If 'If lbSuccess 

#End Region ' esportazione file

        'chiudo lo stream
        If loStream IsNot Nothing Then
            loStream.Close()
            loStream.Dispose()
            loStream = Nothing
        End If

        ShowMessage(AppMessageStyleEnum.WAIT_box, "")

        'messaggio finale
        If lbSuccess Then
            AppSharedSetValues("XML.XLS", lsFileName, lnTotalRows.ToString)
            ShowMessageOk(":#114#:Esportazione su file {0} {1} terminata.||Record esportati: {2}")
        End If

    End Sub

    ''' <summary>
    ''' Returns the opening Cell and Data tags for a column's type kind. Only date, numeric and
    ''' decimal kinds get their own style and type. All other kinds, including boolean and binary,
    ''' fall back to a String cell with the StringLiteral style, which formats the text as a
    ''' literal. The style IDs must exist in the prologue written by DataExportXML_XLS.
    ''' </summary>
    Private Function DataExportXML_CellTag(ByVal peTypeIs As AppObjectTypeIsEnum) As String

        DataExportXML_CellTag = "<Cell ss:StyleID=""StringLiteral""><Data ss:Type=""String"">"

        Select Case peTypeIs

            Case AppObjectTypeIsEnum.isDate
                DataExportXML_CellTag = "<Cell ss:StyleID=""DateLiteral""><Data ss:Type=""DateTime"">"

            Case AppObjectTypeIsEnum.isNumeric
                DataExportXML_CellTag = "<Cell ss:StyleID=""Integer""><Data ss:Type=""Number"">"

            Case AppObjectTypeIsEnum.isDecimal
                DataExportXML_CellTag = "<Cell ss:StyleID=""Decimal""><Data ss:Type=""Number"">"

        End Select

    End Function

    ''' <summary>
    ''' Turns one cell value into the text placed between the tags for both export formats. Dates
    ''' get a fixed ISO-style pattern and decimals come from CvDecStr. Binary values become empty,
    ''' and everything else is converted with CvStr, trimmed and escaped. Empty results for numeric
    ''' kinds are then replaced by zero.
    ''' </summary>
    Private Function DataExportXML_value(ByVal poValue As Object, ByVal peTypeIs As AppObjectTypeIsEnum) As String

        Dim lsOutput As String = ""
        Dim lsDay As String
        Dim lsMonth As String, lsHour As String, lsMinute As String, lsSecond As String, lsYear As String

        ' Both Nothing and DBNull skip the formatting, so lsOutput stays empty and only the
        ' defaults below can fill it.
        If poValue IsNot DBNull.Value AndAlso poValue IsNot Nothing Then

            Select Case peTypeIs

                Case AppObjectTypeIsEnum.isDate
                    With CDate(poValue)
                        lsYear = .Year.ToString()
                        ' Right("00" & n, 2) pads to two digits. Month 3 gives "003", and its
                        ' right two characters are "03"; month 12 gives "0012", which becomes
                        ' "12". The year is not padded.
                        lsMonth = Strings.Right("00" & .Month.ToString(), 2)
                        lsDay = Strings.Right("00" & .Day.ToString(), 2)
                        lsHour = Strings.Right("00" & .Hour.ToString(), 2)
                        lsMinute = Strings.Right("00" & .Minute.ToString(), 2)
                        lsSecond = Strings.Right("00" & .Second.ToString(), 2)
                    End With
                    ' The pattern is yyyy-MM-ddTHH:mm:ss with a fixed ".000" suffix, so any
                    ' fraction of a second is dropped. Hours come from DateTime.Hour and therefore
                    ' run 0 to 23.
                    lsOutput = lsYear & "-" & lsMonth & "-" & lsDay & "T" & lsHour & ":" & lsMinute & ":" & lsSecond & ".000"

                Case AppObjectTypeIsEnum.isDecimal
                    ' Unlike the Case Else branch, this text is not trimmed or XML-escaped.
                    lsOutput = CvDecStr(poValue)

                Case AppObjectTypeIsEnum.isBinary
                    ' Binary columns are always exported as empty content.
                    lsOutput = ""

                Case Else
                    ' Numeric and boolean values also take this path, so their text is trimmed and
                    ' escaped like any string. Leading and trailing spaces of real text values are
                    ' lost.
                    lsOutput = CvStr(poValue, False)

                    '' eventuali trim necessari
                    lsOutput = lsOutput.Trim()
                    ' The ampersand has to be replaced first. Otherwise the "&" inside the
                    ' entities added below would be escaped a second time, for example "<"
                    ' would become "&amp;lt;".
                    lsOutput = lsOutput.Replace("&", "&amp;")
                    lsOutput = lsOutput.Replace(">", "&gt;")
                    lsOutput = lsOutput.Replace("<", "&lt;")
                    lsOutput = lsOutput.Replace("'", "&apos;")
                    lsOutput = lsOutput.Replace("""", "&quot;")

            End Select
        End If 'If poValue IsNot DBNull.Value AndAlso poValue IsNot Nothing

        'contenuto della cella vuoto, devo inserire un valore di default
        If Len(lsOutput) = 0 Then
            ' A null or empty decimal becomes "0.0" and a numeric one becomes "0", so missing
            ' numbers are exported as zero. Dates and strings stay empty.
            Select Case peTypeIs
                Case AppObjectTypeIsEnum.isDecimal
                    lsOutput = "0.0"
                Case AppObjectTypeIsEnum.isNumeric
                    lsOutput = "0"
            End Select
        End If

        'valore di ritorno
        DataExportXML_value = lsOutput

    End Function

#End Region ' DataExportXML

End Class
