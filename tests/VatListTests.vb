''' <summary> Issue 3: the VAT list - import from a file, grid editing and commands, the list strip, the options. </summary>
Public Class VatListTests

    ''' <summary>
    ''' Sorts every VatNumber ascending and joins them with single spaces; IfNull turns the null
    ''' that group_concat gives on an empty table into "", which the delete-list test compares
    ''' against.
    ''' </summary>
    Private Shared Function Numbers() As String
        Return CStr(Sql("SELECT IfNull(group_concat(VatNumber, ' '), '') FROM (SELECT VatNumber FROM VatData ORDER BY VatNumber)"))
    End Function

    ''' <summary> A fresh database (Italian) with these numbers listed, and the main form open. </summary>
    Private Shared Function MainWith(ByVal poAnswers As Answers, ParamArray psNumbers As String()) As VatCheckService.frmMain
        ' Each caller gets a new Italian database, so rows left by an earlier test cannot change
        ' the counts and orders asserted here.
        FreshStart("ITA")
        For Each sNumber As String In psNumbers
            ' The number is concatenated straight into the SQL, so callers pass plain numbers
            ' without quotes; each row starts with info "info <number>" and all three flags at 0.
            Sql("INSERT INTO VatData (VatNumber, VatInfo, VatChecked, VatOk, VatErr) VALUES ('" & sNumber & "', 'info " & sNumber & "', 0, 0, 0)")
        Next
        ' The form is opened after the rows are inserted, so its grid loads them on start.
        Return OpenMain(poAnswers)
    End Function

    <Fact>
    Public Sub ImportFromFileReplacesTheList()
        Dim sFile As String = IO.Path.Combine(Folder, "five.txt")
        ' Five numbers in mixed shapes: info after a space, a number in double quotes, an empty
        ' line, info after a tab, and bare numbers.
        IO.File.WriteAllText(sFile, "IT00011122233 Cliente principale" & vbLf & """DE000111222""" & vbLf & vbLf &
                                    "FR00000111222" & vbLf & "IT00099988877" & vbTab & "Fornitore" & vbLf & "ES12345678Z" & vbLf)
        ' One scripted answer for each dialog the test expects, taken in turn: the OK press closes
        ' the code's missing-file message and the Cancel press closes the open dialog.
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Press(DialogResult.OK), Answers.Press(DialogResult.Cancel))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "OLD1")
            ' The DataFile setting is pointed at the temporary file and reloaded into AppInfo, so
            ' the first import reads it without asking for a file.
            Sql("UPDATE AppInfo SET ItemValue = '" & sFile & "' WHERE ItemID = 'DataFile'")
            AppInfoRead()
            oForm.cmdImport.PerformClick()
            ' OLD1 is gone, so the import replaces the list rather than adding to it; the quotes
            ' are stripped and the empty line adds no row.
            Assert.Equal("DE000111222 ES12345678Z FR00000111222 IT00011122233 IT00099988877", Numbers())
            ' Only the two lines with text after the number keep an info value; the other three
            ' rows have empty info.
            Assert.Equal("Cliente principale|Fornitore", Sql("SELECT group_concat(VatInfo, '|') FROM VatData WHERE VatInfo <> ''"))
            ' The grid's first row is DE000111222, the first number in sorted order.
            Assert.Equal("DE000111222", oForm.tgData.Columns("VatNumber").CellText(0))
            ' the configured file is gone: the code's message, then the open dialog; cancelling keeps the list
            IO.File.Delete(sFile)
            oForm.cmdImport.PerformClick()
            ' Texts(1) is the message naming the missing file.
            Assert.Contains("Non trovo il file '" & sFile & "'", oAnswers.Texts(1))
            ' Three texts in all: nothing else is shown after the Cancel.
            Assert.Equal(3, oAnswers.Texts.Count)
            ' After the cancelled import the grid still holds the five imported rows.
            Assert.Equal(5, oForm.tgData.RowCount)
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GridEditsReachTheDatabase()
        ' The Yes press answers the question before two rows are deleted; deleting a single row
        ' asks nothing.
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Press(DialogResult.Yes), Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "IT001", "IT002", "IT003", "IT004")
            Dim oGrid As DataGridView = InnerGrid(oForm.tgData)
            ' a new row typed in the add-new line starts with the three flags at 0
            TypeInCell(oGrid, 0, 4, "DE999")
            ' a changed cell
            TypeInCell(oGrid, 1, 0, "nuova nota")
            ' Moving to another row commits the edit, and Pump waits until the note is in the
            ' database.
            oGrid.CurrentCell = oGrid(0, 1)
            Pump(Function() CLng(Sql("SELECT count(*) FROM VatData WHERE VatInfo = 'nuova nota'")) = 1)
            ' The row typed into the add-new line was stored with all three flags at 0.
            Assert.Equal("0 0 0", Sql("SELECT VatChecked || ' ' || VatOk || ' ' || VatErr FROM VatData WHERE VatNumber = 'DE999'"))
            ' key filtering by column type: a letter is refused in a flag column, a digit goes through
            oGrid.CurrentCell = oGrid(3, 1)
            Dim oLetter As New KeyPressEventArgs("x"c), oDigit As New KeyPressEventArgs("1"c)
            CallPrivate(oGrid, "OnKeyPress", oLetter)
            CallPrivate(oGrid, "OnKeyPress", oDigit)
            ' A KeyChar of ChrW(0) after OnKeyPress shows the letter was swallowed, while the
            ' digit is left as typed.
            Assert.Equal({ChrW(0), "1"c}, {oLetter.KeyChar, oDigit.KeyChar})
            ' one selected row deleted with the Delete key, then two rows after the code's question
            oForm.tgData.SelectedRows.Add(4)
            CallPrivate(oGrid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Equal("IT001 IT002 IT003 IT004", Numbers())
            ' Rows 1 and 2 hold IT002 and IT003, which leaves IT001 and IT004.
            oForm.tgData.SelectedRows.Add(1)
            oForm.tgData.SelectedRows.Add(2)
            CallPrivate(oGrid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Contains("Elimino le 2 righe selezionate?", oAnswers.Texts(1))
            Assert.Equal("IT001 IT004", Numbers())
            oForm.Close()
            ' the changes are there after a restart
            oForm = OpenMain(oAnswers)
            Assert.Equal({"IT001", "IT004"}, {oForm.tgData.Columns("VatNumber").CellText(0), oForm.tgData.Columns("VatNumber").CellText(1)})
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GridLookAndHeaderMenuCommands()
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Press(DialogResult.Cancel))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "DE1", "DE2", "FR1", "IT1")
            Dim oGrid = oForm.tgData
            ' Four result states: DE1 checked and valid, DE2 checked but not valid, FR1 in error,
            ' IT1 untouched; cmdRefresh reloads them into the grid.
            Sql("UPDATE VatData SET VatChecked = 1, VatOk = 1 WHERE VatNumber = 'DE1'")
            Sql("UPDATE VatData SET VatChecked = 1 WHERE VatNumber = 'DE2'")
            Sql("UPDATE VatData SET VatErr = 1 WHERE VatNumber = 'FR1'")
            ClickItem(oForm.cmdRefresh)
            ' row colours from FetchRowStyle, as painted
            Dim oColours As New Dictionary(Of Integer, String)
            AddHandler oGrid.FetchRowStyle, Sub(s, e) oColours(e.Row) = e.CellStyle.ForeColor.Name & If(e.CellStyle.Font.Bold, " bold", "")
            ' Drawing the inner grid to a bitmap makes it paint its rows, which raises
            ' FetchRowStyle once for each visible row.
            InnerGrid(oForm.tgData).DrawToBitmap(New Bitmap(800, 300), New Rectangle(0, 0, 800, 300))
            ' One colour for each state, in row order: valid green, checked but not valid red
            ' bold, error orange bold, unchecked black.
            Assert.Equal({"DarkGreen", "Red bold", "DarkOrange bold", "Black"}, {oColours(0), oColours(1), oColours(2), oColours(3)})
            ' the record label follows the current row
            oGrid.Bookmark = 2
            ' Bookmark is zero-based and the label is one-based, so row 2 shows "3".
            Assert.Equal("3", oForm.lblRecord.Text)
            ' the filter bar shows the rows holding the typed text
            oGrid.Columns("VatNumber").FilterText = "DE"
            ' Only DE1 and DE2 contain "DE".
            Assert.Equal(2, oGrid.RowCount)
            ' a click on a column header opens the menu, whose commands act on the grid
            Dim nY As Integer = Enumerable.Range(0, 120).First(Function(y) oGrid.PointAt(60, y) = C1.Win.C1TrueDBGrid.PointAtEnum.AtColumnHeader)
            CallPrivate(oForm, "grid_MouseClick", oGrid, New MouseEventArgs(MouseButtons.Left, 1, 60, nY, 0))
            Assert.True(oForm.menuTgData.Visible)
            ' The menu is closed before its items are clicked directly through ClickItem.
            oForm.menuTgData.Close()
            ClickItem(oForm.tgmenu_ClearFilterbar)
            Assert.Equal(4, oGrid.RowCount)
            ClickItem(oForm.tgmenu_AllowSortOff)
            Assert.False(oGrid.AllowSort)
            ClickItem(oForm.tgmenu_AllowSortOn)
            Assert.True(oGrid.AllowSort)
            ClickItem(oForm.tgmenu_ViewInverted)
            Assert.Equal(C1.Win.C1TrueDBGrid.DataViewEnum.Inverted, oGrid.DataView)
            ClickItem(oForm.tgmenu_ViewGroupBy)
            Assert.Equal(C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy, oGrid.DataView)
            ClickItem(oForm.tgmenu_GroupCollapse)
            ClickItem(oForm.tgmenu_GroupExpand)
            ClickItem(oForm.tgmenu_ViewNormal)
            Assert.Equal(C1.Win.C1TrueDBGrid.DataViewEnum.Normal, oGrid.DataView)
            ClickItem(oForm.tgmenu_ColsSizeEqual)
            ' Equal sizing gives every column a width of 100.
            Assert.Equal(100, oGrid.FocusedSplit.DisplayColumns(0).Width)
            ClickItem(oForm.tgmenu_ColsSizeAuto)
            ClickItem(oForm.tgmenu_SelRows)
            Assert.Equal(4, oGrid.SelectedRows.Count)
            ClickItem(oForm.tgmenu_SelCols)
            ' All ten grid columns are selected, so hiding the selection also hides column 0.
            Assert.Equal(10, oGrid.SelectedCols.Count)
            ClickItem(oForm.tgmenu_HideSelCols)
            Assert.False(oGrid.FocusedSplit.DisplayColumns(0).Visible)
            ClickItem(oForm.tgmenu_ColsOpenAll)
            Assert.True(oGrid.FocusedSplit.DisplayColumns(0).Visible)
            ' the cell button shows the cell's text in the text window
            Dim oInner As DataGridView = InnerGrid(oForm.tgData)
            ' Clicking 3 pixels inside the right edge of the cell at column 1, row 3 hits the
            ' cell's button, which opens the text window; the Cancel press closes it.
            oInner.CurrentCell = oInner(1, 3)
            CallPrivate(oInner, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, 3, oInner.Columns(1).Width - 3, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            Assert.StartsWith("Testo", oAnswers.Texts(1))
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ListStripCommands()
        ' The answers in turn: the Yes press confirms clearing results, two OK presses close the
        ' shrink question and the shrink report, and the last Yes confirms deleting the list.
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Press(DialogResult.Yes), Answers.Press(DialogResult.OK),
                                      Answers.Press(DialogResult.OK), Answers.Press(DialogResult.Yes))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers, "DE1", "FR1", "IT1")
            ClickItem(oForm.cmdMoveLast)
            ' Three rows with zero-based bookmarks, so the last row is 2.
            Assert.Equal(2, oForm.tgData.Bookmark)
            ClickItem(oForm.cmdMoveFirst)
            Assert.Equal(0, oForm.tgData.Bookmark)
            ' A row inserted behind the grid's back shows up only after cmdRefresh reloads.
            Sql("INSERT INTO VatData (VatNumber) VALUES ('AT1')")
            ClickItem(oForm.cmdRefresh)
            Assert.Equal(4, oForm.tgData.RowCount)
            ' group by result hides the three flags; a second click goes back
            ClickItem(oForm.cmdGridGroup)
            Assert.Equal(C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy, oForm.tgData.DataView)
            Assert.False(oForm.tgData.FocusedSplit.DisplayColumns("VatOk").Visible)
            ClickItem(oForm.cmdGridGroup)
            Assert.True(oForm.tgData.FocusedSplit.DisplayColumns("VatOk").Visible)
            ' clear results keeps the numbers
            Sql("UPDATE VatData SET VatChecked = 1, VatOk = 1, VatValue = 'valida', VatRequestID = 'R1'")
            ClickItem(oForm.cmdClear)
            ' The flags go back to 0 and VatValue and VatRequestID join to an empty string, while
            ' the DE1 row itself stays.
            Assert.Equal("0 0 ", Sql("SELECT VatChecked || ' ' || VatOk || ' ' || VatValue || VatRequestID FROM VatData WHERE VatNumber = 'DE1'"))
            ' shrink: asks with the file's size, packs, reports the sizes
            ClickItem(oForm.cmdShrink)
            ' Texts(2) is the shrink question, which names the database file.
            Assert.Contains("Compatto il database " & AppInfo.sAppFileVDB & " (dimensione attuale:", oAnswers.Texts(2))
            Assert.Contains("Il database è stato compattato.", oAnswers.Texts(3))
            ' delete list
            ClickItem(oForm.cmdDelete)
            Assert.Equal("", Numbers())
            Assert.Equal(0, oForm.tgData.RowCount)
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAppliedComeBackAfterARestart()
        Using oAnswers As New Answers(Answers.Click("cmdOk"), Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers)
            oForm.RetryMax.Value = 3
            oForm.RetryAfter.Value = 7
            oForm.AutoExclude.Checked = True
            oForm.RetryOnAllResponse.Checked = True
            oForm.RequesterCountryCode.Text = "IT"
            ' The number is typed with spaces around it and is read back trimmed after the
            ' restart.
            oForm.RequesterVatNumber.Text = " IT00011122233 "
            oForm.cmdApply.PerformClick()
            oForm.Close()
            ' Clearing these in-memory settings before reopening means the reopened form can only
            ' have taken the values from the database.
            AppInfo.iRetryMax = 0
            AppInfo.bAutoExclude = False
            oForm = OpenMain(oAnswers)
            ' NumericUpDown.Value is a Decimal, hence the D literals.
            Assert.Equal({3D, 7D}, {oForm.RetryMax.Value, oForm.RetryAfter.Value})
            Assert.True(oForm.AutoExclude.Checked AndAlso oForm.RetryOnAllResponse.Checked)
            Assert.Equal({"IT", "IT00011122233"}, {oForm.RequesterCountryCode.Text, oForm.RequesterVatNumber.Text})
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ImportLineSplitting()
        Using oAnswers As New Answers(Answers.Click("cmdOk"))
            Dim oForm As VatCheckService.frmMain = MainWith(oAnswers)
            ' A separate connection lets the private VatImport be called one line at a time, with
            ' no file and no dialog.
            Using oConn As New VistaDB.Provider.VistaDBConnection(VistaDbConnect(AppInfo.sAppFileVDB))
                oConn.Open()
                ' The lines are: leading spaces with a tab before the info, an empty line, "IT"
                ' plus 40 nines (42 characters, cut to IT plus 30 nines = 32), and FR1 twice with
                ' different info.
                For Each sLine As String In {"  DE123" & vbTab & "  Rossi  d'Italia ", "", "IT" & New String("9"c, 40), "FR1", "FR1 di nuovo"}
                    ' VatImport returns True for every line, the empty one included.
                    Assert.True(CallPrivate(oForm, "VatImport", oConn, sLine))
                Next
            End Using
            ' cut at the first space or tab, info trimmed with ' made `, numbers cut to 32, a repeated number replaced
            Assert.Equal("DE123=Rossi  d`Italia|FR1=di nuovo|IT" & New String("9"c, 30) & "=",
                         Sql("SELECT group_concat(VatNumber || '=' || VatInfo, '|') FROM (SELECT * FROM VatData ORDER BY VatNumber)"))
            ' The replaced FR1 row starts again with all flags at 0.
            Assert.Equal("0 0 0", Sql("SELECT VatChecked || ' ' || VatOk || ' ' || VatErr FROM VatData WHERE VatNumber = 'FR1'"))
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsRoundTripAndRetryDefaults()
        FreshStart("ITA")
        ' The database path is set before AppInfoRead so that the settings come from the fresh
        ' database.
        AppInfo.sAppFileVDB = DatabaseFile
        AppInfoRead()
        ' The apostrophe in the path checks that AppInfoWrite stores a value containing a quote
        ' and reads it back intact.
        AppInfo.sAppDataFile = "C:\Dati\l'elenco.txt"
        AppInfo.iRetryMax = 2
        AppInfo.bAutoExclude = True
        AppInfo.sRequesterVatNumber = "123"
        AppInfoWrite()
        ' Wiping the in-memory values shows that the next AppInfoRead restores them from the
        ' database.
        AppInfo.sAppDataFile = ""
        AppInfo.iRetryMax = 9
        AppInfo.bAutoExclude = False
        AppInfo.sRequesterVatNumber = ""
        AppInfoRead()
        Assert.Equal("C:\Dati\l'elenco.txt|2|True|123", String.Join("|", AppInfo.sAppDataFile, AppInfo.iRetryMax, AppInfo.bAutoExclude, AppInfo.sRequesterVatNumber))
        ' a missing retry row and a non-positive one both read as 5, an empty source as FILE
        Sql("DELETE FROM AppInfo WHERE ItemID = 'RetryMax'")
        Sql("UPDATE AppInfo SET ItemValue = '-1' WHERE ItemID = 'RetryAfter'")
        Sql("UPDATE AppInfo SET ItemValue = '' WHERE ItemID = 'DataFrom'")
        ' Zeroing RetryMax in memory means the 5 asserted below can only come from AppInfoRead
        ' applying its default.
        AppInfo.iRetryMax = 0
        AppInfoRead()
        Assert.Equal("5|5|FILE", String.Join("|", AppInfo.iRetryMax, AppInfo.iRetryAfter, AppInfo.sAppDataFrom))
        ' the proxy row is replaced as a whole
        AppInfo.iProxyUse = 1
        AppInfo.sProxyURL = "proxy.local"
        ' The proxy settings are written, cleared in memory, then read back; a count of 1 shows
        ' that writing leaves a single AppProxy row.
        AppInfoProxyReadWrite(True)
        AppInfo.sProxyURL = ""
        AppInfoProxyReadWrite(False)
        Assert.Equal("1|proxy.local|1", String.Join("|", AppInfo.iProxyUse, AppInfo.sProxyURL, Sql("SELECT count(*) FROM AppProxy")))
    End Sub

End Class
