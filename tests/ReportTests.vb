''' <summary> Issue 6: the report dialog - print preview and print, export to files, the export rules. </summary>
Public Class ReportTests

    ''' <summary>
    ''' The export target for these tests; each test creates or clears it and deletes it at the end.
    ''' </summary>
    Private ReadOnly msDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "report-tests")
    ''' <summary>
    ''' Holds exceptions caught inside dialogs. Tests assert it is empty, so a failing step fails
    ''' the test rather than being lost in the dialog's loop.
    ''' </summary>
    Private ReadOnly msErrors As New List(Of String)

    ''' <summary> A fresh database (Italian) listing three numbers, and the main form open on them. </summary>
    Private Shared Function MainWithList(ByVal poAnswers As Answers) As VatCheckService.frmMain
        ' The three rows exercise the escaping rules. The German row has a date with a time and a
        ' line feed in the address; the French row has ";", quotes, a comma, "<", "&" and NULLs;
        ' the Italian row has a tab, a date with no time and empty texts.
        FreshStart("ITA")
        Sql("INSERT INTO VatData VALUES ('DE000111222', 'Kunde Berlin', '2026-03-05 09:07:03', 1, 1, 0, 'valid', " &
            "'BEISPIEL HANDEL GMBH', 'MUSTERWEG 7' || char(10) || '10115 BERLIN', 'R1'), " &
            "('FR00000111222', 'Client; ""Paris"", a<b & c', NULL, 1, 0, 1, 'INVALID_INPUT', NULL, NULL, NULL), " &
            "('IT00011122233', 'Cliente' || char(9) || 'Milano', '2026-12-15', 0, 0, 0, '', '', '', '')")
        ' The main form shows these rows in its grid, tgData.
        Return OpenMain(poAnswers)
    End Function

    ''' <summary> Runs the steps on a dialog from its own message loop, so the windows they open are answered in turn. </summary>
    Private Function Script(ByVal pSteps As Action(Of Form)) As Action(Of Form)
        ' Later runs the steps from the dialog's loop, so each window a step opens is served by
        ' the next queued answer before the step returns.
        Return Answers.Later(Sub(oForm)
                                                Try
                                                    pSteps(oForm)
                                                Catch ex As Exception
                                                    ' The exception is kept for the test's assert, and
                                                    ' the dialog is hidden, which ends its modal loop so
                                                    ' the test goes on instead of waiting.
                                                    msErrors.Add(ex.ToString())
                                                    oForm.Hide()
                                                End Try
                                            End Sub)
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal poForm As Form, ByVal psName As String) As T
        ' Searches nested containers too; a missing name throws, which Script records in msErrors.
        Return DirectCast(poForm.Controls.Find(psName, True)(0), T)
    End Function

    ''' <summary> Chooses the format (its radio button's tag) and the file, then clicks "Esporta". </summary>
    Private Shared Sub ExportAs(ByVal poForm As Form, ByVal psFormat As String, ByVal psFile As String)
        ' First throws when no radio button carries that tag.
        Answers.AllControls(poForm).OfType(Of RadioButton)().First(Function(r) CStr(r.Tag) = psFormat).Checked = True
        Ctl(Of TextBox)(poForm, "RptExportFile").Text = psFile
        Ctl(Of Button)(poForm, "Export").PerformClick()
    End Sub

    Private Function Lines(ByVal psFile As String) As String()
        ' Names are taken relative to msDir.
        Return IO.File.ReadAllLines(IO.Path.Combine(msDir, psFile))
    End Function

    ''' <summary>
    ''' Opens the report from the main form's print item, sets copies and page options, then
    ''' previews, prints with no printer and closes, checking what reaches the preview.
    ''' </summary>
    <Fact>
    Public Sub PreviewAndPrintFromTheListStrip()
        Dim oInfo As New List(Of Object)
        Using oAnswers As New Answers(Answers.Click("cmdOk"),
                Script(Sub(f)
                           ' Page 1 of the navigator is the export page, which is expected to be
                           ' hidden when printing.
                           oInfo.Add(Ctl(Of ComponentFactory.Krypton.Navigator.KryptonNavigator)(f, "navBack").Pages(1).Visible)
                           oInfo.Add(Ctl(Of ListBox)(f, "lstPrinters").Items.Count)
                           ' Two copies, collate, landscape and no colour are expected to reach
                           ' the preview's document and printer settings.
                           Ctl(Of NumericUpDown)(f, "RptPrintCopies").Value = 2
                           Ctl(Of CheckBox)(f, "chkPageCollate").Checked = True
                           Ctl(Of CheckBox)(f, "chkPageLandscape").Checked = True
                           Ctl(Of CheckBox)(f, "chkPageNoColor").Checked = True
                           ' The preview window is served by the answer after this Script, which
                           ' reads its document and closes it.
                           Ctl(Of Button)(f, "cmdPreview").PerformClick()
                           ' With no printer installed this shows the error message, answered by
                           ' the last Press(OK).
                           Ctl(Of Button)(f, "cmdPrint").PerformClick()
                           Ctl(Of Button)(f, "cmdUndo1").PerformClick()
                       End Sub),
                Sub(p)
                    Dim oPreview = Ctl(Of C1.Win.C1Preview.C1PrintPreviewControl)(p, "C1Preview")
                    ' The preview's Document is cast to a C1PrintDocument so its layout and body
                    ' can be read.
                    Dim oDoc = DirectCast(oPreview.Document, C1.C1Preview.C1PrintDocument)
                    With oDoc.PageLayouts.Default
                        oInfo.AddRange({oDoc.DocumentInfo.Title, DirectCast(.PageHeader, C1.C1Preview.RenderText).Text,
                                        DirectCast(.PageFooter, C1.C1Preview.RenderText).Text, .PageSettings.Landscape, .PageSettings.Color,
                                        oDoc.Body.Children.Single().GetType().Name,
                                        oPreview.PreviewPane.PrinterSettings.Copies, oPreview.PreviewPane.PrinterSettings.Collate})
                    End With
                    ' Closing the preview returns control to the script.
                    p.Close()
                End Sub,
                Answers.Press(DialogResult.OK))
            Dim oForm As VatCheckService.frmMain = MainWithList(oAnswers)
            ' Triggers the strip item, which opens the report dialog; the answers run from there.
            ClickItem(oForm.cmdPrint)
            Assert.Empty(msErrors)
            ' The document's title and the page header are both expected to be this text, with
            ' today's date.
            Dim sTitle As String = "Verifica partite I.V.A. comunitarie - stampato il " & Format(Now, "dd/MM/yyyy")
            ' print only: the export page is hidden; the printer list is the installed printers (none here)
            Assert.Equal({False, Printing.PrinterSettings.InstalledPrinters.Count, sTitle, sTitle}, oInfo.Take(4).ToArray())
            ' The footer starts with the page fields and today's date and ends with the machine
            ' name.
            Assert.StartsWith("Pagina [PageNo] / [PageCount] - " & Format(Now, "dd/MM/yyyy") & " ", CStr(oInfo(4)))
            Assert.EndsWith(" - " & Environment.MachineName, CStr(oInfo(4)))
            ' Landscape True and Color False follow the two checked boxes; the copies come back as
            ' a Short, 2.
            Assert.Equal({True, False, "RenderC1Printable", 2S, True}, oInfo.Skip(5).ToArray())
            ' printing with no printer installed: the code's error message
            Assert.Equal(4, oAnswers.Texts.Count)
            Assert.Contains("No printers are installed", oAnswers.Texts(3))
            oForm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Drives the export page of the report dialog through each format and the messages those
    ''' exports raise.
    ''' </summary>
    <Fact>
    Public Sub ExportFromTheListStrip()
        ' Leftovers are removed so that lista.csv first appears during this run, which makes the
        ' overwrite question come from the second CSV export.
        If IO.Directory.Exists(msDir) Then IO.Directory.Delete(msDir, True)
        Dim sCsv As String = IO.Path.Combine(msDir, "lista.csv")
        Using oAnswers As New Answers(Answers.Click("cmdOk"),
                Script(Sub(f)
                           ' With no file name, only the missing-name message appears and nothing
                           ' is written.
                           ExportAs(f, "PDF", "")
                           ExportAs(f, "PDF", IO.Path.Combine(msDir, "lista.pdf"))
                           ExportAs(f, "RTF", IO.Path.Combine(msDir, "lista.rtf"))
                           ExportAs(f, "HTML", IO.Path.Combine(msDir, "lista.html"))
                           ' a name whose extension doesn't fit the format; the two selected rows
                           ExportAs(f, "CSV-3H", IO.Path.Combine(msDir, "lista.txt"))
                           ' the file exists: refusing to overwrite leaves it as it is
                           Ctl(Of RadioButton)(f, "optRows_0").Checked = True
                           ' lista.csv already exists from the export before, so the overwrite
                           ' question is asked; the No answer keeps the two-row file that is
                           ' checked at the end.
                           ExportAs(f, "CSV-3H", sCsv)
                           ' "Apri cartella": no file manager opens a folder here, and nothing is shown
                           CallPrivate(f, "linkOpenFileFolder_LinkClicked", Ctl(Of Control)(f, "linkOpenFileFolder"), EventArgs.Empty)
                           ' a file in the program's folder
                           Ctl(Of RadioButton)(f, "optRows_0").Checked = True
                           ' A file in the program's folder; it is checked and deleted after the
                           ' dialog closes.
                           ExportAs(f, "CSV-1H", IO.Path.Combine(Folder, "lista.csv"))
                           ' Closes the dialog, which ends the script.
                           Ctl(Of Button)(f, "cmdUndo2").PerformClick()
                       End Sub),
                Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK),
                Answers.Press(DialogResult.OK), Answers.Press(DialogResult.No), Answers.Press(DialogResult.OK))
            Dim oForm As VatCheckService.frmMain = MainWithList(oAnswers)
            ' Rows 0 and 2 are selected before the dialog opens, so the selected-rows CSV holds
            ' the German and Italian rows.
            oForm.tgData.SelectedRows.Add(0)
            oForm.tgData.SelectedRows.Add(2)
            ClickItem(oForm.cmdExport)
            ShowMessage(AppMessageStyleEnum.WAIT_popup, "")
            Assert.Empty(msErrors)
            ' Nine texts in all; the last is the completion message of the export into the
            ' program's folder.
            Assert.Equal(9, oAnswers.Texts.Count)
            Assert.Contains("terminata.", oAnswers.Texts(8))
            Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "lista.csv")))
            IO.File.Delete(IO.Path.Combine(Folder, "lista.csv"))
            Assert.Contains("Manca il nome del file su cui esportare il report.", oAnswers.Texts(2))
            Assert.Contains("Esportazione sul file " & IO.Path.Combine(msDir, "lista.pdf") & " conclusa.", oAnswers.Texts(3))
            ' The typed name ended in .txt, yet the message names lista.csv: the extension is
            ' replaced to fit the format, and no .txt file is written.
            Assert.Contains("Esportazione su file CSV " & sCsv & " terminata." & vbCrLf & vbCrLf & "Record esportati: 2", oAnswers.Texts(6))
            Assert.Contains("Il file esiste già, lo sovrascrivo?", oAnswers.Texts(7))
            Assert.StartsWith("%PDF-", IO.File.ReadAllText(IO.Path.Combine(msDir, "lista.pdf")))
            Assert.Contains("\intbl FR00000111222\cell", IO.File.ReadAllText(IO.Path.Combine(msDir, "lista.rtf")))
            Assert.Contains("<td>IT00011122233</td>", IO.File.ReadAllText(IO.Path.Combine(msDir, "lista.html")))
            Assert.False(IO.File.Exists(IO.Path.Combine(msDir, "lista.txt")))
            ' Read as Unicode. The header quotes field names, dates take dd/MM/yyyy, the address's
            ' line feed turns into a space, the tab turns into <\tab>, and flags stay unquoted.
            Assert.Equal({"""VatNumber"",""VatInfo"",""VatDate"",""VatChecked"",""VatOk"",""VatErr"",""VatValue"",""VatName"",""VatAddress"",""VatRequestID""",
                          """DE000111222"",""Kunde Berlin"",""05/03/2026"",1,1,0,""valid"",""BEISPIEL HANDEL GMBH"",""MUSTERWEG 7 10115 BERLIN"",""R1""",
                          """IT00011122233"",""Cliente<\tab>Milano"",""15/12/2026"",0,0,0,"""","""","""","""""},
                         IO.File.ReadAllLines(sCsv, Text.Encoding.Unicode))
            oForm.Close()
        End Using
        IO.Directory.Delete(msDir, True)
    End Sub

    ''' <summary>
    ''' Calls the CSV export directly on a report form that is never shown, writing one file per
    ''' format name.
    ''' </summary>
    <Fact>
    Public Sub CsvHeaderModesSeparatorsAndSelectedRows()
        ' Created here because the test before deletes the folder at its end.
        IO.Directory.CreateDirectory(msDir)
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK),
                                      Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK)),
              oReport As New frmDataReport
            Dim oForm As VatCheckService.frmMain = MainWithList(oAnswers)
            Dim oGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = oForm.tgData
            Dim Export = Sub(psFormat As String, peRows As C1.Win.C1TrueDBGrid.RowSelectorEnum, pbLocale As Boolean)
                             ' The file is named after the format, and the locale flag is passed
                             ' in both of the last two parameters.
                             CallPrivate(oReport, "DataExportCSV", oGrid, peRows, IO.Path.Combine(msDir, psFormat), psFormat, Text.Encoding.UTF8, pbLocale, pbLocale)
                         End Sub
            Export("CSV-1", C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, False)
            Export("CSV-2H", C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, True)
            Export("CSV-3", C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, False)
            ' A format outside the known ones: the file gets a header line and then a table
            ' definition, as asserted below.
            Export("CSV-X", C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, False)
            ' Row 1 is the French row, the only one written by the selected-rows export.
            oGrid.SelectedRows.Add(1)
            Export("CSV-1H", C1.Win.C1TrueDBGrid.RowSelectorEnum.SelectedRows, False)
            ' no header; ";" inside a text becomes <\A59>, a tab <\tab>, a line feed a space; ISO dates, flags as 1/0
            Assert.Equal({"DE000111222;Kunde Berlin;20260305;1;1;0;valid;BEISPIEL HANDEL GMBH;MUSTERWEG 7 10115 BERLIN;R1",
                          "FR00000111222;Client<\A59> ""Paris"", a<b & c;;1;0;1;INVALID_INPUT;;;",
                          "IT00011122233;Cliente<\tab>Milano;20261215;0;0;0;;;;"}, Lines("CSV-1"))
            ' header line, tab separated, the locale's date format
            Assert.Equal({"VatNumber" & vbTab & "VatInfo" & vbTab & "VatDate", "DE000111222" & vbTab & "Kunde Berlin" & vbTab & "05/03/2026"},
                         Lines("CSV-2H").Take(2).Select(Function(s) String.Join(vbTab, s.Split(CChar(vbTab)).Take(3))).ToArray())
            ' texts quoted, numbers not; quotes and commas inside a text become <\A34> and <\A44>
            Assert.Equal("""FR00000111222"",""Client; <\A34>Paris<\A34><\A44> a<b & c"","""",1,0,1,""INVALID_INPUT"","""","""",""""", Lines("CSV-3")(1))
            ' the header line and then the table definition
            Assert.Equal("VatNumber;VatInfo;VatDate;VatChecked;VatOk;VatErr;VatValue;VatName;VatAddress;VatRequestID", Lines("CSV-X")(0))
            ' The table name is left as the placeholder "{TABLE}".
            Assert.StartsWith("CREATE TABLE dbo.[{TABLE}]([VatNumber] [nvarchar](", Lines("CSV-X")(1))
            Assert.Contains("[VatDate] [datetime] NULL,[VatChecked] [bit] NULL,", Lines("CSV-X")(1))
            ' Three data rows follow the header and the definition.
            Assert.Equal(3, Lines("CSV-X").Length - 2)
            ' the selected row only
            Assert.Equal({"VatNumber;VatInfo;VatDate;VatChecked;VatOk;VatErr;VatValue;VatName;VatAddress;VatRequestID",
                          "FR00000111222;Client<\A59> ""Paris"", a<b & c;;1;0;1;INVALID_INPUT;;;"}, Lines("CSV-1H"))
            ' The fifth export's message; the first recorded text is the window answered at start.
            Assert.Contains("Esportazione su file CSV " & IO.Path.Combine(msDir, "CSV-1H") & " terminata." & vbCrLf & vbCrLf & "Record esportati: 1", oAnswers.Texts(5))
            oForm.Close()
        End Using
        IO.Directory.Delete(msDir, True)
    End Sub

    ''' <summary>
    ''' Exports XML and SpreadsheetML through the private methods, covering the selection, filter
    ''' and column-name cases.
    ''' </summary>
    <Fact>
    Public Sub XmlOfSelectedRowsAndSpreadsheetOfAllRows()
        IO.Directory.CreateDirectory(msDir)
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK),
                                      Answers.Press(DialogResult.OK), Answers.Press(DialogResult.OK)),
              oReport As New frmDataReport
            Dim oForm As VatCheckService.frmMain = MainWithList(oAnswers)
            Dim oGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = oForm.tgData
            Dim sXml As String = IO.Path.Combine(msDir, "lista.xml"), sXls As String = IO.Path.Combine(msDir, "lista.xls")
            ' selected rows asked for, none selected: the code's message and no file
            CallPrivate(oReport, "DataExportXML", oGrid, C1.Win.C1TrueDBGrid.RowSelectorEnum.SelectedRows, sXml)
            Assert.Contains("Selezionare una o più righe usando il selettore di riga.", oAnswers.Texts(1))
            Assert.False(IO.File.Exists(sXml))
            oGrid.SelectedRows.Add(0)
            oGrid.SelectedRows.Add(1)
            CallPrivate(oReport, "DataExportXML", oGrid, C1.Win.C1TrueDBGrid.RowSelectorEnum.SelectedRows, sXml)
            ' All rows go to the spreadsheet, whatever is selected.
            CallPrivate(oReport, "DataExportXML_XLS", oGrid, C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, sXls)
            Dim oXml As Xml.Linq.XDocument = Xml.Linq.XDocument.Load(sXml)
            ' The Fields element lists each column's name and type before the rows.
            Assert.Equal({"VatNumber String", "VatInfo String", "VatDate DateTime", "VatChecked Integer"},
                         oXml.Root.Element("Fields").Elements().Take(4).Select(Function(e) e.Attribute("name").Value & " " & e.Attribute("type").Value).ToArray())
            Assert.Equal({"DE000111222", "FR00000111222"}, oXml.Root.Elements("Row").Select(Function(e) e.Element("VatNumber").Value).ToArray())
            ' Dates are ISO with milliseconds, flags are 1, and the line feed in the address is
            ' kept, unlike in CSV.
            Assert.Equal({"2026-03-05T09:07:03.000", "1", "MUSTERWEG 7" & vbLf & "10115 BERLIN"},
                         {oXml.Root.Element("Row").Element("VatDate").Value, oXml.Root.Element("Row").Element("VatOk").Value, oXml.Root.Element("Row").Element("VatAddress").Value})
            ' Quotes, "<" and "&" come back exactly, so the writer escapes them for XML.
            Assert.Equal("Client; ""Paris"", a<b & c", oXml.Root.Elements("Row")(1).Element("VatInfo").Value)
            ' the spreadsheet: a bold caption row, then every row with typed cells
            Dim ss As Xml.Linq.XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            ' Rows are in the SpreadsheetML namespace: a caption row and then the three data rows.
            Dim oRows = Xml.Linq.XDocument.Load(sXls).Descendants(ss + "Row").ToList()
            Assert.Equal(4, oRows.Count)
            ' The caption row uses the grid's column caption, not the field name, with the
            ' BoldColumn style and String type.
            Assert.Equal("BoldColumn String Partita I.V.A.", String.Join(" ", oRows(0).Elements().First().Attribute(ss + "StyleID").Value, oRows(0).Descendants(ss + "Data").First().Attribute(ss + "Type").Value, oRows(0).Descendants(ss + "Data").First().Value))
            Assert.Equal({"String DE000111222", "String Kunde Berlin", "DateTime 2026-03-05T09:07:03.000", "Number 1"},
                         oRows(1).Descendants(ss + "Data").Take(4).Select(Function(d) d.Attribute(ss + "Type").Value & " " & d.Value).ToArray())
            ' The last row is the Italian one, in grid order.
            Assert.Equal("String IT00011122233", oRows(3).Descendants(ss + "Data").Select(Function(d) d.Attribute(ss + "Type").Value & " " & d.Value).First())
            Assert.Contains("Esportazione su file XML.XLS " & sXls & " terminata." & vbCrLf & vbCrLf & "Record esportati: 3", oAnswers.Texts(3))
            ' a filtered grid: the spreadsheet holds the rows it shows
            oGrid.Columns("VatNumber").FilterText = "DE"
            CallPrivate(oReport, "DataExportXML_XLS", oGrid, C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, sXls)
            Assert.Equal({"Partita I.V.A.", "DE000111222"}, Xml.Linq.XDocument.Load(sXls).Descendants(ss + "Row").Select(Function(r) r.Descendants(ss + "Data").First().Value).ToArray())
            ' a column name that is no XML name gets an encoded element name
            Dim oTable As New DataTable
            oTable.Columns.Add("Ragione sociale")
            oTable.Rows.Add("Rossi & C.")
            ' A new data source whose column name contains a space, which an XML element name
            ' can't hold.
            oGrid.DataSource = oTable
            CallPrivate(oReport, "DataExportXML", oGrid, C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, sXml)
            ' The space is encoded as _x0020_ in the element name, and the "&" in the value
            ' survives.
            Assert.Equal("Rossi & C.", Xml.Linq.XDocument.Load(sXml).Root.Element("Row").Element("Ragione_x0020_sociale").Value)
            oForm.Close()
        End Using
        IO.Directory.Delete(msDir, True)
    End Sub

    ''' <summary>
    ''' Checks the private helpers for file extensions and for single values in CSV and XML.
    ''' </summary>
    <Fact>
    Public Sub ExtensionAndValueRules()
        ' The locale date format the CSV export uses when asked for it.
        AppSettings.sDateFormat = "dd/MM/yyyy"
        Using oReport As New frmDataReport
            Dim Ext = Function(psFormat As String) CStr(CallPrivate(oReport, "ExportFileExtension", psFormat))
            Dim Replaced = Function(psFile As String, psFormat As String) CStr(CallPrivate(oReport, "ExportFileExtensionReplace", psFile, psFormat))
            ' The extension comes from the format name, not the whole text: CSV-2H gives csv and
            ' XLS-XML gives xls.
            Assert.Equal({"csv", "xls", "pdf"}, {Ext("CSV-2H"), Ext("XLS-XML"), Ext("PDF")})
            ' Only the last extension is replaced, so data.v1.pdf becomes data.v1.csv; a name with
            ' no extension and an empty name come back as they are.
            Assert.Equal({"C:\out\data.v1.csv", "report", ""}, {Replaced("C:\out\data.v1.pdf", "CSV-1H"), Replaced("report", "PDF"), Replaced("", "XML")})
            Dim Csv = Function(poValue As Object, peType As AppObjectTypeIsEnum, psSep As String, psQuote As String, pbLocale As Boolean) _
                          CStr(CallPrivate(oReport, "DataExportCSV_value", poValue, peType, psSep, psQuote, pbLocale, pbLocale))
            Dim dDate As New Date(2026, 3, 5, 9, 7, 3)
            ' Without locale a decimal uses "."; with locale it follows the current culture. True
            ' gives "1", and dates are yyyyMMdd or the locale format. A quoted text turns ChrW(1)
            ' into a space, "," into <\A44>, CrLf into <\crlf> and a quote into <\A34>; unquoted,
            ' ";" becomes <\A59>. Binary gives an empty quoted value, and DBNull gives an empty
            ' one.
            Assert.Equal({"1234.5", CStr(1234.5D), "1", "20260305", "05/03/2026", """a b<\A44>c<\crlf>d<\A34>""", "a<\A59>b", """""", ""},
                         {Csv(1234.5D, AppObjectTypeIsEnum.isNumeric, ",", """", False), Csv(1234.5D, AppObjectTypeIsEnum.isNumeric, ";", "", True),
                          Csv(True, AppObjectTypeIsEnum.isNumeric, ";", "", False), Csv(dDate, AppObjectTypeIsEnum.isDate, ";", "", False),
                          Csv(dDate, AppObjectTypeIsEnum.isDate, ";", "", True), Csv("a" & ChrW(1) & "b,c" & vbCrLf & "d""", AppObjectTypeIsEnum.isString, ",", """", False),
                          Csv("a;b", AppObjectTypeIsEnum.isString, ";", "", False), Csv(New Byte() {1}, AppObjectTypeIsEnum.isBinary, ",", """", False),
                          Csv(DBNull.Value, AppObjectTypeIsEnum.isDate, ";", "", True)})
            Dim Xml = Function(poValue As Object, peType As AppObjectTypeIsEnum) CStr(CallPrivate(oReport, "DataExportXML_value", poValue, peType))
            ' Dates are ISO with milliseconds and decimals are invariant. DBNull as a decimal is
            ' "0.0", Nothing as a number is "0", binary is empty, and text is trimmed with all
            ' five XML characters escaped.
            Assert.Equal({"2026-03-05T09:07:03.000", "1234.5", "0.0", "0", "", "&amp;&lt;a&gt; &apos;b&quot;"},
                         {Xml(dDate, AppObjectTypeIsEnum.isDate), Xml(1234.5D, AppObjectTypeIsEnum.isDecimal), Xml(DBNull.Value, AppObjectTypeIsEnum.isDecimal),
                          Xml(Nothing, AppObjectTypeIsEnum.isNumeric), Xml(New Byte() {1}, AppObjectTypeIsEnum.isBinary), Xml(" &<a> 'b"" ", AppObjectTypeIsEnum.isString)})
            ' A decimal gets the Decimal style and Number type; a boolean is written as a string
            ' with the StringLiteral style.
            Assert.Equal({"<Cell ss:StyleID=""Decimal""><Data ss:Type=""Number"">", "<Cell ss:StyleID=""StringLiteral""><Data ss:Type=""String"">"},
                         {CStr(CallPrivate(oReport, "DataExportXML_CellTag", AppObjectTypeIsEnum.isDecimal)), CStr(CallPrivate(oReport, "DataExportXML_CellTag", AppObjectTypeIsEnum.isBoolean))})
        End Using
    End Sub

End Class
