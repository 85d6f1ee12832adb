' Configuration form that loads settings from the shared AppInfo object into its controls when it
' opens and writes them back when it closes. The settings cover the data source (a file or an OLE
' DB connection string), the SQL Server fields used to build that string, and the proxy settings.
' Two editable grids are bound to the AppQuery and VatStates tables of the local VistaDB file,
' each through its own adapter and DataTable. Each grid's Tag selects which slot of the parallel
' arrays an event works on. Grid edits are sent back to the file after each row update, delete or
' handled key, and mbLoading stops the connection lookup from running while the form loads.
Imports DORVADEX.NetAppCore
Imports DORVADEX.NetAppOLEDB

Public Class frmConfig
    '
    Private mbLoading As Boolean = False
    '
    Private moDataTable(1) As System.Data.DataTable
    ''' <summary>
    ''' Together with moDataTable and moGrid this array has two slots: slot 0 is the AppQuery grid
    ''' and slot 1 the VatStates grid, and the grid handlers take the same index from each grid's
    ''' Tag.
    ''' </summary>
    Private moDataAdapter(1) As VistaDB.Provider.VistaDBDataAdapter
    Private moGrid(1) As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    '
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        '
        Me.KeyPreview = True
        '
        mbLoading = True
        '
        moGrid(0) = tgData_0
        ' Both grids must be in the array before DataRefresh runs, because DataRefresh reaches
        ' each grid only through moGrid.
        moGrid(1) = tgData_1
        '
        navBack.SelectedIndex = 0
        '
        Call FormAppInfoGet()
        '
        Call DataRefresh(0)
        ' VatStates rows are loaded only for the language in AppSettings at this moment, so a
        ' later language change needs another DataRefresh(1) to show other rows.
        Call DataRefresh(1)
        '
        Call ProxyReadWrite(False)
        '
        groupProxy.Enabled = (AppInfo.iProxyUse > 0)
        '
        '-------------------------------------- applica le stringhe nella lingua scelta o attiva
        '
        If AppSettings.bLanguageIsNotITA Then
            ' The localized strings are applied only when AppSettings.bLanguageIsNotITA is set;
            ' otherwise the strings built into the form stay as they are.
            Call LocalizeApply(AppSettings.sLanguage, Me, ToolTip1, Nothing)
        End If
        '
        mbLoading = False
        '
    End Sub
    '
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        '
        Me.Refresh()
        Me.Cursor = Cursors.Default
        '
    End Sub
    '
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        '
        If e.Control And e.Alt Then
            '
            Select Case e.KeyCode
                ' Ctrl+Alt with the Up or Down arrow calls LocalizeForm on this form; KeyPreview,
                ' set in Me_Load, lets the form see these keys before the focused control does.
                Case Keys.Down, Keys.Up
                    '
                    Me.Cursor = Cursors.WaitCursor
                    '
                    Call LocalizeForm(Me, Nothing, Nothing)
                    '
                    Me.Cursor = Cursors.Default
                    '
            End Select
            '
        End If
        '
    End Sub
    '
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        Call FormAppInfoSet()
        ' Me_FormClosing copies the controls into AppInfo before AppInfoWrite runs, so the values
        ' on screen are the ones passed on; the proxy values follow through ProxyReadWrite, which
        ' can skip its own write when its checks fail.
        Call AppInfoWrite()
        '
        Call ProxyReadWrite(True)
        '
    End Sub
    '
    Private Sub FormAppInfoGet()
        '
        Dim oDReader As VistaDB.Provider.VistaDBDataReader = Nothing
        Dim sSQL As String
        '
        If AppInfo.sAppDataFrom = "FILE" Then
            optDataFromFile.Checked = True
        Else
            ' Any value other than "FILE" selects the database option, so an empty or unknown
            ' sAppDataFrom ends up on the database side.
            optDataFromDatabase.Checked = True
        End If
        '
        txtDataFile.Text = AppInfo.sAppDataFile
        txtConnect.Text = AppInfo.sAppDataConnect
        txtSqlServer.Text = AppInfo.sAppSqlServer
        txtSqlDatabase.Text = AppInfo.sAppSqlDatabase
        txtSqlUser.Text = AppInfo.sAppSqlUser
        txtSqlPassword.Text = AppInfo.sAppSqlPassword
        '
        groupFile.Enabled = optDataFromFile.Checked
        ' Only the group that matches the chosen option is enabled; both option handlers repeat
        ' this pair of assignments so the two groups stay in step.
        groupDatabase.Enabled = optDataFromDatabase.Checked
        '
        cmbConnect.Items.Clear()
        ' Items are listed in ItemID order, and the combo keeps only their descriptions; the value
        ' and info for an entry are looked up again by description when the selection changes.
        sSQL = "Select ItemDes From [AppConnect] Order By ItemID"
        '
        If VistaDbReaderOpen(oDReader, sSQL, AppInfo.sAppFileVDB, False) Then
            '
            While oDReader.Read()
                cmbConnect.Items.Add(CvStr(oDReader.Item(0), False))
            End While
            '
        End If
        '
        Call VistaDbReaderClose(oDReader)
        '
        If cmbConnect.Items.Count Then
            ' Selecting the first item fires SelectedIndexChanged, but mbLoading is still True
            ' during Me_Load, so that handler skips its lookup and txtConnect keeps the saved
            ' string. The nonzero item count is treated as True.
            cmbConnect.SelectedIndex = 0
        End If
        '
    End Sub
    '
    Private Sub FormAppInfoSet()
        '
        If optDataFromFile.Checked Then
            AppInfo.sAppDataFrom = "FILE"
        Else
            ' Only two values are ever written back: "FILE" when the file option is checked, and
            ' "DATABASE" in every other case.
            AppInfo.sAppDataFrom = "DATABASE"
        End If
        '
        AppInfo.sAppDataFile = txtDataFile.Text.Trim()
        ' Each text is trimmed before it is stored, so leading or trailing spaces typed into a box
        ' are not kept.
        AppInfo.sAppDataConnect = txtConnect.Text.Trim()
        AppInfo.sAppSqlServer = txtSqlServer.Text.Trim()
        AppInfo.sAppSqlDatabase = txtSqlDatabase.Text.Trim()
        AppInfo.sAppSqlUser = txtSqlUser.Text.Trim()
        AppInfo.sAppSqlPassword = txtSqlPassword.Text.Trim()
        '
    End Sub
    '
    Private Sub optDataFromFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDataFromFile.CheckedChanged
        '
        groupFile.Enabled = optDataFromFile.Checked
        ' Each handler sets both groups, because unchecking one option and checking the other
        ' raise separate events and either may arrive first.
        groupDatabase.Enabled = optDataFromDatabase.Checked
        '
    End Sub
    '
    Private Sub optDataFromDatabase_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDataFromDatabase.CheckedChanged
        '
        groupFile.Enabled = optDataFromFile.Checked
        groupDatabase.Enabled = optDataFromDatabase.Checked
        '
    End Sub
    '
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    '
    Private Sub cmdFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFile.Click
        '
        Dim oDlgFile As OpenFileDialog = New OpenFileDialog()
        '
        With oDlgFile
            '
            .FileName = txtDataFile.Text
            .Filter = "Tutti i file (*.*)|*.*"
            ' Every "\bin" in sPathBin is removed regardless of case; for example, a folder path
            ' ending in "\Bin" starts the dialog in its parent folder.
            .InitialDirectory = Replace(AppInfo.sPathBin, "\bin", "", 1, -1, CompareMethod.Text)
            '
        End With
        '
        If oDlgFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The chosen path is taken only when the dialog returns OK; cancelling leaves
            ' txtDataFile unchanged.
            txtDataFile.Text = oDlgFile.FileName
        End If
        '
    End Sub
    '
    Private Sub cmdFileClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFileClear.Click
        '
        txtDataFile.Text = ""
        '
    End Sub
    '
    Private Sub cmdSqlBuild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSqlBuild.Click
        '
        Dim sText As String
        '
        AppInfo.sAppSqlServer = txtSqlServer.Text.Trim()
        AppInfo.sAppSqlDatabase = txtSqlDatabase.Text.Trim()
        AppInfo.sAppSqlUser = txtSqlUser.Text.Trim()
        ' The SQL fields are copied into AppInfo here, before the check below, so they are stored
        ' even when the message is shown.
        AppInfo.sAppSqlPassword = txtSqlPassword.Text.Trim()
        '
        If (Len(AppInfo.sAppSqlServer) > 0) And (Len(AppInfo.sAppSqlDatabase) > 0) Then
            '
            If Len(AppInfo.sAppSqlUser) Then
                ' A non-empty user name (Len is treated as True when nonzero) selects a SQL login
                ' that carries the user and the password; the password may be empty.
                sText = "Provider=SQLOLEDB;" & _
                        "Data Source=" & AppInfo.sAppSqlServer & ";" & _
                        "Initial Catalog=" & AppInfo.sAppSqlDatabase & ";" & _
                        "User Id=" & AppInfo.sAppSqlUser & ";" & _
                        "Password=" & AppInfo.sAppSqlPassword & ";"
            Else
                ' Without a user name the string uses Windows authentication; server S and
                ' database D give "Provider=SQLOLEDB;Data Source=S;Initial Catalog=D;Integrated
                ' Security=SSPI;".
                sText = "Provider=SQLOLEDB;" & _
                        "Data Source=" & AppInfo.sAppSqlServer & ";" & _
                        "Initial Catalog=" & AppInfo.sAppSqlDatabase & ";" & _
                        "Integrated Security=SSPI;"
            End If
            '
            txtConnect.Text = sText
            '
        Else
            ShowMessageOk(":#306#:Inserire sia il nome del server che del database.")
            ' If either name is missing, txtConnect keeps its current text and the focus moves to
            ' the server box.
            txtSqlServer.Focus()
        End If
        '
    End Sub
    '
    Private Sub cmbConnect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConnect.SelectedIndexChanged
        '
        Dim sDes As String
        Dim sInfo As String
        Dim sValue As String
        Dim sSQL As String
        '
        If Not mbLoading Then
            ' The lookup runs only for selections the user makes, not while Me_Load fills the
            ' combo.
            Me.Cursor = Cursors.WaitCursor
            '
            sDes = cmbConnect.Text
            ' Quotes in the description are doubled, so a description that contains an apostrophe
            ' still forms a valid string literal.
            sSQL = "Select ItemValue From [AppConnect] Where ItemDes = '" & Replace(sDes, "'", "''") & "'"
            sValue = CStr(VistaDbRead(sSQL, AppInfo.sAppFileVDB, AppConvertAsEnum.AsString))
            sSQL = "Select ItemInfo From [AppConnect] Where ItemDes = '" & Replace(sDes, "'", "''") & "'"
            ' The value and the info come from two separate queries, and both find the row by the
            ' same description.
            sInfo = CStr(VistaDbRead(sSQL, AppInfo.sAppFileVDB, AppConvertAsEnum.AsString))
            '
            sValue = OleDbConnectionString(sDes, sValue, sInfo)
            ' OleDbConnectionString returns "{UNDO}" when the text box should keep its current
            ' string; any other result replaces it.
            If sValue <> "{UNDO}" Then
                txtConnect.Text = sValue
            End If
            '
            Me.Cursor = Cursors.Default
        End If
    End Sub
    '
    Private Sub cmdConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdConnect.Click
        '
        Dim sValue As String = ""
        Dim sConnect As String
        Dim sInfo As String
        '
        sConnect = txtConnect.Text.Trim()
        ' The current string is passed as both the value and the info, under a fixed caption, so
        ' OleDbConnectionString works on the string in use rather than on a stored entry.
        sInfo = sConnect
        '
        If Len(sConnect) = 0 Then
            ' For an empty string no call is made; the message asks the user to pick one of the
            ' predefined strings.
            ShowMessageOk(":#301#:La stringa di connessione è assente, selezionare una stringa tra quelle predefinite.")
        Else
            Me.Cursor = Cursors.WaitCursor
            '
            sValue = OleDbConnectionString("Stringa di connessione in uso", sConnect, sInfo)
            If sValue <> "{UNDO}" Then
                txtConnect.Text = sValue
            End If
            '
            Me.Cursor = Cursors.Default
        End If
        '
    End Sub
    '
    Private Sub optProxyUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optProxyUse0.CheckedChanged, optProxyUse1.CheckedChanged
        '
        Dim iNum As Integer
        '
        iNum = CvInt(Strings.Right(sender.name, 1))
        ' The last character of the sender's name picks the mode: optProxyUse1 gives 1 and enables
        ' the proxy fields, while optProxyUse0 gives 0 and disables them.
        groupProxy.Enabled = (iNum = 1)
        '
    End Sub
    '
    Private Sub ProxyReadWrite(ByVal pbWrite As Boolean)
        '
        Dim bWriteExec As Boolean = True
        '
        If pbWrite Then
            '
            AppInfo.iProxyUse = 0
            If optProxyUse1.Checked Then
                AppInfo.iProxyUse = 1
                ' iProxyUse is 0 with no proxy, 1 with the proxy option, and 2 when chkProxyNTML
                ' is also checked.
                If chkProxyNTML.Checked Then AppInfo.iProxyUse = 2
            End If
            '
            AppInfo.sProxyURL = txtProxyURL.Text.Trim()
            AppInfo.sProxyPort = txtProxyPort.Text.Trim()
            AppInfo.sProxyUserID = txtProxyUserID.Text.Trim()
            AppInfo.sProxyPassword = txtProxyPassword.Text.Trim()
            AppInfo.sProxyDomain = txtProxyDomain.Text.Trim()
            '
            If AppInfo.iProxyUse = 1 Then
                ' Only mode 1 requires the URL, the port and the user ID. Modes 0 and 2 are
                ' written without this check, and the password and domain are never required.
                bWriteExec = (Len(AppInfo.sProxyURL) > 0) _
                    And (Len(AppInfo.sProxyPort) > 0) _
                    And (Len(AppInfo.sProxyUserID) > 0)
                If Not bWriteExec Then
                    ShowMessageOk(":#302#:Inserire i dati necessari per l'accesso al server proxy, oppure scegliere un'altra modalità di autenticazione per l'accesso ad internet.")
                End If
            End If
            '
            If bWriteExec Then
                ' When the check fails the values stay in AppInfo, but AppInfoProxyReadWrite(True)
                ' is not called, so they are not passed on through it.
                Call AppInfoProxyReadWrite(True)
            End If
            '
        Else
            '
            Call AppInfoProxyReadWrite(False)
            '
            Select Case AppInfo.iProxyUse
                ' Setting these options raises optProxyUse_CheckedChanged, which updates
                ' groupProxy; Me_Load then sets the group again from iProxyUse > 0, so mode 2 also
                ' enables it. Any value other than 0, 1 or 2 leaves the options as they were
                ' designed.
                Case 0
                    optProxyUse0.Checked = True
                Case 1
                    optProxyUse1.Checked = True
                    chkProxyNTML.Checked = False
                Case 2
                    optProxyUse1.Checked = True
                    chkProxyNTML.Checked = True
            End Select
            '
            txtProxyURL.Text = AppInfo.sProxyURL
            txtProxyPort.Text = AppInfo.sProxyPort
            txtProxyUserID.Text = AppInfo.sProxyUserID
            txtProxyPassword.Text = AppInfo.sProxyPassword
            txtProxyDomain.Text = AppInfo.sProxyDomain
            '
        End If
        '
    End Sub
    '
    Private Sub DataRefresh(ByVal piDataIndex As Integer)
        '
        Dim iAffectedRows As Integer
        Dim sConn As String
        Dim sSQL As String = ""
        '
        '-------------------------------------------- data adapter
        '
        If Not moDataAdapter(piDataIndex) Is Nothing Then
            ' The old adapter and table are disposed before new ones are created, so repeated
            ' refreshes of the same slot do not leave old objects behind.
            moDataAdapter(piDataIndex).Dispose()
            moDataAdapter(piDataIndex) = Nothing
        End If
        If Not moDataTable(piDataIndex) Is Nothing Then
            moDataTable(piDataIndex).Dispose()
            ' Once the slot is cleared, the grid's DataSource is also set to Nothing, so the grid
            ' no longer refers to the table that was just disposed.
            moDataTable(piDataIndex) = Nothing
        End If
        '
        moGrid(piDataIndex).DataSource = Nothing
        '
        sConn = VistaDbConnect(AppInfo.sAppFileVDB)
        '
        Select Case piDataIndex
            '
            Case 0
                '
                sSQL = "Select * From [AppQuery]" & _
                       " Order By ItemID"
                '
            Case 1
                '
                sSQL = "Select * From [VatStates]" & _
                       " Where Language = '" & Replace(AppSettings.sLanguage, "'", "''") & "'" & _
                       " Order By StateID"
                '
        End Select
        '
        moDataAdapter(piDataIndex) = New VistaDB.Provider.VistaDBDataAdapter(sSQL, sConn)
        ' Only slots 0 and 1 have a query. VatStates rows are limited to the current
        ' AppSettings.sLanguage, with its quotes doubled, and sorted by StateID; AppQuery rows are
        ' sorted by ItemID.
        moDataTable(piDataIndex) = New System.Data.DataTable
        '
        Try
            '
            Dim oDACBuilder As VistaDB.Provider.VistaDBCommandBuilder = New VistaDB.Provider.VistaDBCommandBuilder(moDataAdapter(piDataIndex))
            '
            moDataTable(piDataIndex).Clear()
            ' The command builder created just above is attached to this adapter, so the Update
            ' call in DataUpdate can generate insert, update and delete commands from the select
            ' query.
            iAffectedRows = moDataAdapter(piDataIndex).Fill(moDataTable(piDataIndex))
            '
            moGrid(piDataIndex).SetDataBinding(moDataTable(piDataIndex), "", True)
            '
            Call TGrid_Style(moGrid(piDataIndex), True)
            '
            With moGrid(piDataIndex)
                ' Only the VatStates grid shows a filter bar; grid_ButtonClick ignores clicks
                ' while a filter is active and acts only for the AppQuery grid.
                .FilterBar = (piDataIndex <> 0)
                .AllowAddNew = True
                .AllowUpdate = True
                .AllowDelete = True
                .AllowUpdateOnBlur = False
            End With
            '
        Catch ex As Exception
            ' On an error the message is shown, and the grid may stay unbound because its
            ' DataSource was cleared earlier.
            ShowError(ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub DataUpdate(ByVal piDataIndex As Integer)
        '
        Me.Cursor = Cursors.WaitCursor
        '
        Try
            ' Update sends all pending inserts, edits and deletes in the slot's table to the
            ' VistaDB file in one call; the cursor is reset on both the success path and the error
            ' path.
            Call moDataAdapter(piDataIndex).Update(moDataTable(piDataIndex))
            '
        Catch ex As Exception
            '
            Me.Cursor = Cursors.Default
            '
            ShowError(ex.Message)
            '
        End Try
        '
        Me.Cursor = Cursors.Default
        '
    End Sub
    '
    Private Function DataBeforeUpdate(ByVal piDataIndex As Integer, ByRef oCol As C1.Win.C1TrueDBGrid.C1DataColumn) As Boolean
        '
        Dim sCol As String
        Dim sNewValue As String
        Dim sRecID As String
        Dim iCont As Integer
        '
        DataBeforeUpdate = True
        '
        sRecID = ""
        sCol = ""
        '
        Me.Cursor = Cursors.WaitCursor
        '
        With oCol
            sCol = .DataField
            sNewValue = CvStr(oCol.Text, False).Trim
        End With
        '
        Select Case piDataIndex
            ' Only slot 0 assigns a key here, and slot 1 does nothing. The function returns True
            ' in every case, so grid_BeforeColUpdate never cancels an edit.
            Case 0
                '
                sRecID = CvStr(moGrid(piDataIndex).Columns("ItemID").Value, False)
                If Len(sRecID) = 0 Then
                    ' A row that has no ItemID yet gets one more than the highest ItemID stored in
                    ' the file; if the highest stored value is 7, the row gets 8. Rows added in
                    ' the grid but not yet saved are not included in the maximum.
                    iCont = VistaDbRead("Select Max(ItemID) From [AppQuery]", AppInfo.sAppFileVDB, AppConvertAsEnum.AsInteger)
                    moGrid(piDataIndex).Columns("ItemID").Value = iCont + 1
                End If
                '
            Case 1
                '
        End Select
        '
        Me.Cursor = Cursors.Default
        '
    End Function
    '
    Private Sub grid_OnAddNew(ByVal sender As Object, ByVal e As EventArgs) Handles tgData_0.OnAddNew, tgData_1.OnAddNew
        '
        Dim iType As Integer = CvInt(sender.tag)
        '
        If iType = 1 Then
            ' A new VatStates row gets the current language, which matches the filter in
            ' DataRefresh, so the row still appears after the next reload.
            tgData_1.Columns("Language").Text = AppSettings.sLanguage
        End If
        '
    End Sub
    '
    Private Sub grid_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles tgData_0.BeforeColUpdate, tgData_1.BeforeColUpdate
        '
        Dim iType As Integer = CvInt(sender.tag)
        '
        e.Cancel = Not _
            DataBeforeUpdate(iType, e.Column.DataColumn)
        '
    End Sub
    '
    Private Sub grid_AfterUpdate(ByVal sender As Object, ByVal e As EventArgs) Handles tgData_0.AfterUpdate, tgData_1.AfterUpdate
        '
        Dim iType As Integer = CvInt(sender.tag)
        '
        Call DataUpdate(iType)
        '
    End Sub
    '
    Private Sub grid_AfterDelete(ByVal sender As Object, ByVal e As EventArgs) Handles tgData_0.AfterDelete, tgData_1.AfterDelete
        '
        Dim iType As Integer = CvInt(sender.tag)
        '
        Call DataUpdate(iType)
        '
    End Sub
    '
    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tgData_0.KeyDown, tgData_1.KeyDown
        '
        Dim iType As Integer
        '
        If GridKeyDown(sender, e) Then
            ' DataUpdate runs only when GridKeyDown returns True for the pressed key.
            iType = CvInt(sender.tag)
            Call DataUpdate(iType)
        End If
        '
    End Sub
    '
    Private Sub grid_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tgData_0.KeyPress, tgData_1.KeyPress
        ' The character returned by GridKeyPress replaces the one that was typed.
        e.KeyChar = GridKeyPress(sender, e, EditTypeSimpleEnum.bySystemType)
    End Sub
    '
    Private Sub grid_FilterButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData_0.FilterButtonClick, tgData_1.FilterButtonClick
        '
        e.Column.DataColumn.FilterDropdown = True
        '
    End Sub
    '
    Private Sub grid_ButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData_0.ButtonClick, tgData_1.ButtonClick
        '
        Dim iType As Integer
        Dim iCol As Integer
        Dim oDisplayCol As Object
        Dim oCol As C1.Win.C1TrueDBGrid.C1DataColumn
        Dim sColData As String
        Dim sColDesc As String
        Dim sNewText As String
        Dim sConnect As String
        Dim bExec As Boolean
        '
        With sender
            ' Button clicks are ignored while the grid's filter is active.
            If Not .FilterActive Then
                '
                iType = CvInt(sender.tag)
                '
                If iType = 0 Then
                    '
                    iCol = e.ColIndex
                    ' The column is taken from the focused split's display columns, using the
                    ' index that the event reports.
                    oDisplayCol = sender.FocusedSplit.DisplayColumns(iCol)
                    oCol = oDisplayCol.DataColumn
                    ' Field names are compared in lower case, so "ItemValue" matches whatever
                    ' casing the grid uses.
                    sColData = oCol.DataField.ToLower
                    sColDesc = oCol.Text
                    '
                    Me.Cursor = Cursors.WaitCursor
                    '
                    If sColData = "ItemValue".ToLower Then
                        '
                        sNewText = EditorShowDialogA(Me, sColDesc, "Query SQL", True)
                        '
                        If sNewText <> "{NULL}" Then
                            ' EditorShowDialogA returns "{NULL}" when the cell should stay
                            ' unchanged; any other text is trimmed and written into the cell.
                            Call TrimAllByRef(sNewText)
                            oCol.Text = sNewText
                        End If
                        '
                    ElseIf sColData = "ItemInfo".ToLower Then
                        '
                        sConnect = txtConnect.Text.Trim()
                        '
                        If Len(sConnect) Then
                            '
                            sColDesc = CvStr(tgData_0.Columns("ItemValue").Text, False)
                            '
                            If Len(sColDesc) Then
                                ' In this branch sConnect holds the connection string taken from
                                ' txtConnect, and sColDesc holds the query text of the current
                                ' row. The query is therefore run against the connection in use,
                                ' not against one stored in the row.
                                bExec = OleDbExecute(sColDesc, sConnect, True)
                                ' A confirmation message is shown only when OleDbExecute returns
                                ' True.
                                If bExec Then
                                    ShowMessageOk(":#303#:OK: esecuzione della query riuscita.")
                                End If
                            Else
                                ShowMessageOk(":#304#:Non è presente alcuna query SQL.")
                            End If
                            '
                        Else
                            ' This message appears when txtConnect is empty; the query text in the
                            ' row is not checked in that case.
                            ShowMessageOk(":#305#:E' assente la stringa di connessione.")
                        End If
                        '
                    End If
                    '
                    Me.Cursor = Cursors.Default
                    '
                End If
                '
            End If
            '
        End With
        '
    End Sub
    '
End Class
