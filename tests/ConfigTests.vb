''' <summary> The configuration dialog (frmConfig), the connection string editor and the text editor. </summary>
Public Class ConfigTests

    ''' <summary> The main form, with frmConfig shown beside it. </summary>
    Private Shared Function OpenConfig(ByRef poMain As frmMain) As frmConfig
        ' The main form is started first and handed back through poMain, so each test can close it
        ' once it is done with frmConfig.
        poMain = StartMain()
        Dim oConfig As New frmConfig
        ' Show is modeless, so the call returns at once. Pump is then given the dialog's
        ' visibility as its condition, so the caller only touches controls after the form has
        ' loaded.
        oConfig.Show()
        Pump(Function() oConfig.Visible)
        Return oConfig
    End Function

    ''' <summary> Clicks the button at the right edge of the current cell. </summary>
    Private Shared Sub CellButton(ByVal poGrid As DataGridView)
        ' CurrentCellAddress is a Point whose X is the column index and whose Y is the row index,
        ' so these two values name the cell for the event arguments.
        Dim oCell As Point = poGrid.CurrentCellAddress
        ' The click lands four pixels in from the cell's right edge, where the cell's button sits:
        ' a column 120 pixels wide is clicked at x 116. The y of 4 is near the top of the cell.
        Dim iX As Integer = poGrid.Columns(oCell.X).Width - 4
        ' OnCellMouseClick is protected in DataGridView, so it is invoked through CallPrivate. The
        ' point in the arguments is relative to the cell, not to the grid.
        CallPrivate(poGrid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(oCell.X, oCell.Y, iX, 4, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    Private Shared Function Editor(ByVal psText As String, ByVal psButton As String) As Action(Of Form)
        ' The text goes into the first control named EditText, searched through nested containers,
        ' before the button is clicked. So cmdOk brings it back to the grid and cmdUndo drops it,
        ' as the query grid test shows.
        Return Answers.Click(psButton, Sub(f) f.Controls.Find("EditText", True)(0).Text = psText)
    End Function

    <Fact>
    Public Sub DataSourceIsSavedAndFollowedByTheMainWindow()
        FreshStart("ITA")
        Dim oMain As frmMain = StartMain()
        Dim aSeen As New List(Of String)
        ' cmdConfig_Click opens the dialog, and the queued answer runs inside it: the database
        ' option is checked, then cmdClose saves and closes the dialog.
        Using oAnswers As New Answers(Answers.Click("cmdClose", Sub(f) CType(f, frmConfig).optDataFromDatabase.Checked = True))
            CallPrivate(oMain, "cmdConfig_Click", oMain, EventArgs.Empty)
        End Using
        ' With DATABASE saved, the main window switches to query mode: the label reads QUERY and
        ' the combo lists the queries as id and description. Here that is the single query of the
        ' fresh ITA data.
        Assert.Equal("QUERY", oMain.lblImport.Text)
        Assert.Equal({"1: Clienti"}, oMain.cmbImport.Items.Cast(Of String)())
        Assert.True(oMain.cmbImport.Enabled)
        Assert.Equal("DATABASE", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'DataFrom'"))
        ' FILE: the file name is the combo's only entry; the clear button empties the name
        Using oAnswers As New Answers(Answers.Click("cmdClose", Sub(f)
                                                                   Dim oConfig As frmConfig = f
                                                                   aSeen.Add(oConfig.optDataFromDatabase.Checked.ToString())
                                                                   oConfig.optDataFromFile.Checked = True
                                                                   oConfig.txtDataFile.Text = " /data/numbers.txt "
                                                               End Sub),
                                      Answers.Click("cmdClose", Sub(f)
                                                                   aSeen.Add(CType(f, frmConfig).txtDataFile.Text)
                                                                   CType(f, frmConfig).cmdFileClear.PerformClick()
                                                               End Sub))
            CallPrivate(oMain, "cmdConfig_Click", oMain, EventArgs.Empty)
            Assert.Equal("FILE", oMain.lblImport.Text)
            ' The padding is trimmed before saving, so both the combo's entry and the text the
            ' next dialog shows are the bare path.
            Assert.Equal({"/data/numbers.txt"}, oMain.cmbImport.Items.Cast(Of String)())
            ' In file mode the combo only shows the name and stays disabled.
            Assert.False(oMain.cmbImport.Enabled)
            ' This call takes the second answer, whose clear button empties the name, leaving the
            ' combo without entries.
            CallPrivate(oMain, "cmdConfig_Click", oMain, EventArgs.Empty)
            Assert.Equal(0, oMain.cmbImport.Items.Count)
        End Using
        ' This is checked after the Using, once both answers have run: True comes from the first
        ' dialog, the trimmed path from the second.
        Assert.Equal({"True", "/data/numbers.txt"}, aSeen)
        ' The stored file name follows the clear button, so it is empty rather than the earlier
        ' path.
        Assert.Equal("", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'DataFile'"))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub SqlServerBuilderGivesTheConnectionString()
        FreshStart("ITA")
        Dim oMain As frmMain = Nothing
        Dim oConfig As frmConfig = OpenConfig(oMain)
        oConfig.optDataFromDatabase.Checked = True
        oConfig.txtSqlServer.Text = "srv\sql"
        oConfig.txtSqlDatabase.Text = "Sales"
        ' With no user name, the built string falls back to Integrated Security=SSPI.
        oConfig.cmdSqlBuild.PerformClick()
        Assert.Equal("Provider=SQLOLEDB;Data Source=srv\sql;Initial Catalog=Sales;Integrated Security=SSPI;", oConfig.txtConnect.Text)
        oConfig.txtSqlUser.Text = "sa"
        oConfig.txtSqlPassword.Text = "pw"
        ' Once a user and a password are given, User Id and Password take the place of the SSPI
        ' part.
        oConfig.cmdSqlBuild.PerformClick()
        Assert.Equal("Provider=SQLOLEDB;Data Source=srv\sql;Initial Catalog=Sales;User Id=sa;Password=pw;", oConfig.txtConnect.Text)
        ' a missing database gives the code's message and leaves the string
        oConfig.txtSqlDatabase.Text = " "
        ' A database name of a single space counts as missing. The message box is answered with
        ' OK, and its text is the first one recorded.
        Using oAnswers As New Answers(Answers.Press(DialogResult.OK))
            oConfig.cmdSqlBuild.PerformClick()
            Assert.Contains("Inserire sia il nome del server che del database.", oAnswers.Texts(0))
        End Using
        Assert.EndsWith("User Id=sa;Password=pw;", oConfig.txtConnect.Text)
        ' The server name has reached AppInfo by the time the dialog has closed.
        oConfig.Close()
        Assert.Equal("srv\sql", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'SqlServer'"))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub ConnectionStringEditorSplitsAndRebuildsPairs()
        FreshStart("ITA")
        Dim aRows As String() = Nothing
        Using oAnswers As New Answers(Sub(f)
                                          Dim oGrid As DataGridView = InnerGrid(f.Controls.Find("tgData", True)(0))
                                          ' These are the headers plus one entry per pair.
                                          ' RowCount - 1 leaves out the grid's trailing empty row,
                                          ' and the input's empty ';;' pair gives no row at all.
                                          aRows = {oGrid.Columns(0).HeaderText & "|" & oGrid.Columns(1).HeaderText}.Concat(Enumerable.Range(0, oGrid.RowCount - 1).Select(Function(r) CStr(oGrid(0, r).Value & "|" & oGrid(1, r).Value))).ToArray()
                                          ' TypeInCell takes the column, then the row. Column 1 of
                                          ' row 1 is the Data Source value, and column 0 of row 2
                                          ' is the Mode name. A blank name drops that pair from
                                          ' the rebuilt string.
                                          TypeInCell(oGrid, 1, 1, "D:\new.mdb")
                                          TypeInCell(oGrid, 0, 2, " ")
                                          CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                      End Sub, Answers.Click("cmdUndo"))
            ' The first answer runs while this call waits on the editor, so aRows is filled by the
            ' time it is checked. In the result, Data Source is replaced, and Mode=Read and the
            ' empty pair are gone.
            Assert.Equal("Provider=Jet;Data Source=D:\new.mdb;", DORVADEX.NetAppOLEDB.OleDbConnectionString("Access", "Provider=Jet;;Data Source=C:\a.mdb;Mode=Read;", "info"))
            Assert.Equal({"Parametro|Valore", "Provider|Jet", "Data Source|C:\a.mdb", "Mode|Read"}, aRows)
            ' Closing the editor with cmdUndo makes the call return {UNDO} instead of a connection
            ' string.
            Assert.Equal("{UNDO}", DORVADEX.NetAppOLEDB.OleDbConnectionString("Access", "A=1;", ""))
        End Using
    End Sub

    <Fact>
    Public Sub PredefinedAndCurrentConnectionsOpenTheEditor()
        FreshStart("ITA")
        Dim oMain As frmMain = StartMain()
        Dim aSeen As New List(Of String)
        ' the dialog's own steps run once its window is up, as the user's clicks would
        Dim oSteps As Action(Of frmConfig) = Sub(oConfig)
                                                 oConfig.optDataFromDatabase.Checked = True
                                                 aSeen.AddRange(oConfig.cmbConnect.Items.Cast(Of String)())
                                                 ' There is no connection string yet, so the message
                                                 ' this raises takes the Press(OK) answer and is the
                                                 ' second text recorded.
                                                 oConfig.cmdConnect.PerformClick()
                                                 ' Choosing a predefined entry opens the editor on
                                                 ' its template. The cmdOk answer records the
                                                 ' editor's hint about the .mdb path and keeps the
                                                 ' template, which then lands in txtConnect.
                                                 oConfig.cmbConnect.SelectedIndex = 1
                                                 aSeen.Add(oConfig.txtConnect.Text)
                                                 ' The ACE entry's editor is answered with cmdUndo,
                                                 ' so txtConnect keeps the Jet string.
                                                 oConfig.cmbConnect.SelectedIndex = 2
                                                 ' With a string present, cmdConnect opens the editor
                                                 ' on that string, which is the fifth text. The last
                                                 ' answer types a new Data Source and confirms, and
                                                 ' the dialog is enabled again afterwards.
                                                 oConfig.cmdConnect.PerformClick()
                                                 aSeen.Add(oConfig.txtConnect.Text & " " & oConfig.Enabled)
                                                 oConfig.Enabled = True ' a dialog left disabled fails the test, not hangs it
                                                 oConfig.cmdClose.PerformClick()
                                             End Sub
        Using oAnswers As New Answers(Answers.Later(Sub(f) oSteps(f)),
                                      Answers.Press(DialogResult.OK),
                                      Answers.Click("cmdOk", Sub(f) aSeen.Add(f.Controls.Find("txtInfo", True)(0).Text)),
                                      Answers.Click("cmdUndo"),
                                      Answers.Click("cmdOk", Sub(f) TypeInCell(InnerGrid(f.Controls.Find("tgData", True)(0)), 1, 1, "/data/a.mdb")))
            CallPrivate(oMain, "cmdConfig_Click", oMain, EventArgs.Empty)
            Assert.Contains("La stringa di connessione è assente", oAnswers.Texts(1))
            Assert.StartsWith("Stringa di connessione in uso", oAnswers.Texts(4))
        End Using
        Assert.Equal({"SQL Server (OLE DB)", "Access (Jet OLE DB)", "Access 2007 (ACE OLE DB)",
                      "Data Source: percorso del file .mdb.", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Dati\Archivio.mdb;",
                      "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=/data/a.mdb; True"}, aSeen)
        ' Closing the dialog stored the edited string.
        Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=/data/a.mdb;", Sql("SELECT ItemValue FROM AppInfo WHERE ItemID = 'DataConnect'"))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub QueryGridTakesTheNextIdAndTheEditorText()
        FreshStart("ITA")
        ' An existing query with id 7 sits after the fresh data's id 1, leaving a gap between
        ' them.
        Sql("INSERT INTO AppQuery VALUES (7, 'Old', 'Select 1', '')")
        Dim oMain As frmMain = Nothing
        Dim oConfig As frmConfig = OpenConfig(oMain)
        Dim oGrid As DataGridView = InnerGrid(oConfig.tgData_0)
        Assert.Equal({"ID", "Descrizione", "Query SQL", "Note"}, oGrid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        TypeInCell(oGrid, 1, 2, "Suppliers")
        ' The new row's id is the highest id plus one, 8 here, not the row count of 3.
        Assert.Equal(8, CInt(oConfig.tgData_0.Columns("ItemID").Value))
        Using oAnswers As New Answers(Editor("Select Vat From Suppliers", "cmdOk"), Editor("lost", "cmdUndo"))
            oGrid.CurrentCell = oGrid(2, 2)
            ' The two clicks on the query cell's button open the editor twice. The first answer
            ' writes the text and confirms; the second writes 'lost' and undoes, so the cell keeps
            ' the first text.
            CellButton(oGrid)
            CellButton(oGrid)
            Assert.Equal(2, oAnswers.Texts.Count)
        End Using
        Assert.Equal("Select Vat From Suppliers", oConfig.tgData_0.Columns("ItemValue").Text)
        ' Moving to another row commits the new one, and Pump waits until the table holds three
        ' queries, with ids 1, 7 and 8.
        oGrid.CurrentCell = oGrid(1, 0)
        Pump(Function() CInt(Sql("SELECT COUNT(*) FROM AppQuery")) = 3)
        Assert.Equal("Suppliers|Select Vat From Suppliers", Sql("SELECT ItemDes || '|' || ItemValue FROM AppQuery WHERE ItemID = 8"))
        oConfig.Close()
        oMain.Close()
    End Sub

    <Fact>
    Public Sub StatesGridAddsRowsInTheCurrentLanguage()
        FreshStart("ITA")
        Dim oMain As frmMain = Nothing
        Dim oConfig As frmConfig = OpenConfig(oMain)
        ' Index 1 brings up the navigator's states page, where tgData_1 lives.
        oConfig.navBack.SelectedIndex = 1
        Dim oGrid As DataGridView = InnerGrid(oConfig.tgData_1)
        Assert.Equal({"Codice", "Stato", "Lingua"}, oGrid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        ' Row 8 is an existing state whose text is changed. Row 28 is the grid's empty new row,
        ' where typing a code starts a new state.
        TypeInCell(oGrid, 1, 8, "Grecia (EL)")
        TypeInCell(oGrid, 0, 28, "GB")
        ' The new row's language is filled in with the current language, ITA, before any language
        ' is typed.
        Assert.Equal("ITA", oConfig.tgData_1.Columns("Language").Text)
        TypeInCell(oGrid, 1, 28, "Regno Unito")
        ' Leaving the row commits both the new GB row and the change to the Greek row. Pump waits
        ' for the GB row to be saved.
        oGrid.CurrentCell = oGrid(1, 0)
        Pump(Function() CInt(Sql("SELECT COUNT(*) FROM VatStates WHERE StateID = 'GB'")) = 1)
        Assert.Equal("Regno Unito|ITA", Sql("SELECT StateInfo || '|' || Language FROM VatStates WHERE StateID = 'GB'"))
        Assert.Equal("Grecia (EL)", Sql("SELECT StateInfo FROM VatStates WHERE StateID = 'EL' AND Language = 'ITA'"))
        oConfig.Close()
        ' The main window's lists are read again: the name goes to cmbStates, and the code goes to
        ' the requester's country list.
        CallPrivate(oMain, "StatesRefresh")
        Assert.Contains("Regno Unito", oMain.cmbStates.Items.Cast(Of String)())
        Assert.Contains("GB", oMain.RequesterCountryCode.Items.Cast(Of String)())
        oMain.Close()
    End Sub

    <Fact>
    Public Sub ProxySettingsAreSavedAndReadBack()
        FreshStart("ITA")
        Dim oMain As frmMain = Nothing
        Dim oConfig As frmConfig = OpenConfig(oMain)
        ' No proxy is the default, and the proxy fields stay disabled until the second option is
        ' chosen.
        Assert.True(oConfig.optProxyUse0.Checked)
        Assert.False(oConfig.groupProxy.Enabled)
        oConfig.optProxyUse1.Checked = True
        Assert.True(oConfig.groupProxy.Enabled)
        oConfig.txtProxyURL.Text = "proxy.lan"
        oConfig.txtProxyPort.Text = "3128"
        oConfig.txtProxyUserID.Text = "mario"
        oConfig.txtProxyPassword.Text = "pw"
        oConfig.txtProxyDomain.Text = "OFFICE"
        oConfig.chkProxyNTML.Checked = True
        oConfig.Close()
        ' Closing saves row 1 of AppProxy, and the second option is stored as ProxyUse 2.
        Assert.Equal("2|proxy.lan|3128|mario|pw|OFFICE", Sql("SELECT ProxyUse || '|' || ProxyURL || '|' || ProxyPort || '|' || ProxyUserID || '|' || ProxyPassword || '|' || ProxyDomain FROM AppProxy WHERE ProxyID = 1"))
        oConfig = New frmConfig
        oConfig.Show()
        ' A new dialog reads the row back, including the NTLM check box and the enabled group.
        Assert.True(oConfig.optProxyUse1.Checked AndAlso oConfig.chkProxyNTML.Checked AndAlso oConfig.groupProxy.Enabled)
        Assert.Equal({"proxy.lan", "3128", "mario", "pw", "OFFICE"}, {oConfig.txtProxyURL.Text, oConfig.txtProxyPort.Text, oConfig.txtProxyUserID.Text, oConfig.txtProxyPassword.Text, oConfig.txtProxyDomain.Text})
        ' own credentials need address, port and user: without a user the code's message, and the row stays
        oConfig.chkProxyNTML.Checked = False
        oConfig.txtProxyUserID.Text = ""
        Using oAnswers As New Answers(Answers.Press(DialogResult.OK))
            oConfig.Close()
            Assert.Contains("Inserire i dati necessari per l'accesso al server proxy", oAnswers.Texts(0))
        End Using
        ' The failed close left ProxyUse at 2.
        Assert.Equal(2, CInt(Sql("SELECT ProxyUse FROM AppProxy")))
        oConfig = New frmConfig
        oConfig.Show()
        ' Going back to the first option saves 0 without needing any of the proxy fields.
        oConfig.optProxyUse0.Checked = True
        oConfig.Close()
        Assert.Equal(0, CInt(Sql("SELECT ProxyUse FROM AppProxy")))
        oMain.Close()
    End Sub

End Class
