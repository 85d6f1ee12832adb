' Builds a translation editor for another form. Go receives that form with its tooltip and context
' menu, reads the visible non-'ITA' languages from System.vdb into the language combo, and shows
' this editor as a modal dialog. DataTableFill walks the form's controls, menus, grid columns and
' navigator pages. Through DataTableRowAdd it emits, for each text item, an 'ITA' row with the
' form's current texts and a row for the selected language, filled from the record returned by
' AppTextFormRead. Only the target-language rows can be edited, and any edit sets mbChanged.
' cmdSave_Click packs those rows into one delimited string for AppTextFormWrite, and changing
' language or closing asks first when mbChanged is set.
Imports System.Windows.Forms
Imports VistaDB.Provider
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Toolkit
Public Class frmLocalizeForm

    ''' <summary>
    ''' Value returned by Go once the dialog is no longer shown; reset to False at the start of each
    ''' Go call and on close.
    ''' </summary>
    Private mbReturnOk As Boolean = False
    ''' <summary>
    ''' Dirty flag: set by DataUpdate after grid edits, cleared by a successful save and by every
    ''' DataTableFill reload; the language change and close handlers read it before discarding
    ''' edits.
    ''' </summary>
    Private mbChanged As Boolean = False
    ''' <summary>
    ''' Taken from the target form's Name in Go; together with msLanguageCurrent it is the key
    ''' passed to AppTextFormRead and AppTextFormWrite.
    ''' </summary>
    Private msFormID As String = ""                            ' Codice della form da tradurre
    ''' <summary>
    ''' Follows the combo text; the save writes under it, so the language change handler must save
    ''' before overwriting it. When empty, DataTableFill and cmdSave_Click do nothing.
    ''' </summary>
    Private msLanguageCurrent As String = ""                   ' Codice della lingua corrente

    ''' <summary>
    ''' Maps language ID to its description; the keys fill the combo in query order and the value is
    ''' shown in LanguagueDes.
    ''' </summary>
    Private mdLanguages As Dictionary(Of String, String)       ' Dictionari delle lingue disponibli
    ''' <summary>
    ''' Built once in Go from the target form and walked on every reload; only entries whose runtime
    ''' type name matches a case in DataTableFill produce rows.
    ''' </summary>
    Private mcFormControls As Collection                       ' Collezzione di tutti i controlli della form
    ''' <summary>
    ''' Working table bound to tgData, holding two rows per translatable item: the 'ITA' original
    ''' with ItemSort 1 and the current target language with ItemSort 2.
    ''' </summary>
    Private moDataTable As System.Data.DataTable

    ''' <summary>
    ''' Target form, plus its tooltip and context menu below; the tooltip and menu may be Nothing,
    ''' in which case tooltip texts stay empty and no context menu rows are emitted.
    ''' </summary>
    Private moForm As Form
    Private moFormToolTip As System.Windows.Forms.ToolTip
    Private moFormContexMenu As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Runs the whole session: loads languages, prepares table and grid, then blocks in ShowDialog
    ''' until the dialog is hidden or closed, and returns mbReturnOk. The ByRef parameters are only
    ''' read and stored in fields.
    ''' </summary>
    Public Function Go(ByRef poForm As Form, ByRef poFormToolTip As System.Windows.Forms.ToolTip,
                       ByRef poFormContexMenu As System.Windows.Forms.ContextMenuStrip) As Boolean

        Dim oDbReader As VistaDBDataReader
        Dim sVdbFilename As String                              ' Path del file contenente il backend dei dati dell'applicazione
        Dim sSqlStmnt As String                                 ' Stringhe di istruzione SQL da eseguire
        Dim sLanguageID As String

        Me.StartPosition = FormStartPosition.CenterScreen

        sVdbFilename = My.Application.Info.DirectoryPath & "\System.vdb"
        ' 'ITA' is left out because it is the original language, always shown as the reference
        ' row; rows with ItemVisible null or 0 are hidden, and ItemSort sets the combo order.
        sSqlStmnt = "Select ItemID, ItemValue From dbo.[AppLanguage] Where ItemID <> 'ITA' And IsNull(ItemVisible, 0) <> 0 Order By ItemSort"
        oDbReader = Nothing

        ' -----------------------------------------------------------------------------
        ' -----------------------------------------------------------------------------

        mbReturnOk = False

        moForm = poForm
        moFormToolTip = poFormToolTip
        moFormContexMenu = poFormContexMenu
        msFormID = poForm.Name
        ' Recreated on each call so a repeated Go does not keep languages from an earlier one.
        mdLanguages = New Dictionary(Of String, String)

        ' Leggo le lingue disponibili nel data base
        If VistaDbReaderOpen(oDbReader, sSqlStmnt, sVdbFilename, False) Then
            ' Dictionary.Add throws if the query returns the same ItemID twice. If the reader
            ' cannot be opened the dictionary stays empty.
            Do While oDbReader.Read
                mdLanguages.Add(CStr(oDbReader("ItemID")), CStr(oDbReader("ItemValue")))
            Loop
        End If
        VistaDbReaderClose(oDbReader)

        ' Armo le combo con la lista delle lingue disponibili
        LanguageID.Items.Clear()
        For Each sLanguageID In mdLanguages.Keys
            LanguageID.Items.Add(sLanguageID)
        Next

        ' Se il dictionary e' stato compilato, mostro la prima lingua
        If LanguageID.Items.Count <> 0 Then
            ' Selecting index 0 fills LanguageID.Text, which becomes msLanguageCurrent below; with
            ' no languages the text stays empty and DataTableFill emits no rows.
            LanguageID.SelectedIndex = 0
        End If

        'DataTable di lavoro
        moDataTable = New System.Data.DataTable
        ' ItemType holds the numeric group code (1 form, 2 plain controls, 10 tool strip, 11 menu
        ' strip, 12 context menu, 20 grid, 21 navigator pages) used for sorting and row colouring.
        With moDataTable.Columns
            .Add("ItemType", GetType(System.Int32))                   ' Tipo Controllo
            .Add("ItemID", GetType(System.String))                    ' Nome Controllo
            .Add("ItemLanguage", GetType(System.String))              ' Tipo Lingua
            .Add("ItemText", GetType(System.String))                  ' Testo Default
            .Add("ItemTooltipText", GetType(System.String))           ' Testo Tooltip
            .Add("ItemExtraText", GetType(System.String))             ' Testo Extra
            .Add("ItemTypeName", GetType(System.String))              ' Nome del tipo di controllo
            .Add("ItemSort", GetType(System.Int32))                   ' Ordne del Tipo di controllo
        End With

        ' Carico nella collect oFormControls la lista di tutti i controlli della form
        mcFormControls = FormControlsCollection(poForm)
        ' Must be set after the combo is filled and before DataTableFill, which reads it together
        ' with mcFormControls and the columns defined above.
        msLanguageCurrent = LanguageID.Text

        DataTableFill()

        ' Configuro la griglia dati
        TGrid_Style(tgData, True)
        With tgData
            ' Enables FetchRowStyle for per-row colouring; FetchStyle on ItemLanguage below
            ' enables FetchCellStyle for that one column.
            .FetchRowStyles = True
            ' Users cannot add or delete rows; the row set always comes from the target form's
            ' controls.
            .AllowAddNew = False
            .AllowDelete = False

            With .Splits(0).DisplayColumns
                .Item("ItemLanguage").FetchStyle = True
                .Item("ItemType").Merge = -1
                .Item("ItemID").Merge = -1
                .Item("ItemTypeName").Merge = -1
                .Item("ItemSort").Merge = -1
            End With

            ' Binding happens after DataTableFill has populated the table and set the DefaultView
            ' sort that orders the rows.
            .SetDataBinding(moDataTable, "", True)
            .Rebind(True)
        End With

        Me.Text = "FORM: " & msFormID

        ' Blocks until cmdClose_Click hides the dialog or the window is closed; the return below
        ' runs only after that.
        Me.ShowDialog()

        ' -----------------------------------------------------------------------------
        ' -----------------------------------------------------------------------------

        Return mbReturnOk

    End Function

    ''' <summary>
    ''' Fires only on a user-committed selection, not on the SelectedIndex set in Go. If data
    ''' changed and the user confirms, the old language is saved first; msLanguageCurrent still
    ''' holds it then, which is why the assignment comes after the save. Declining discards the
    ''' edits, because DataTableFill reloads from storage.
    ''' </summary>
    Private Sub LanguageID_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles LanguageID.SelectionChangeCommitted
        Dim bChanged As Boolean

        bChanged = mbChanged
        If bChanged Then
            bChanged = ShowMessage(AppMessageStyleEnum.OkUndo_ok, "Data has changed, save current language before changing it?")
        End If
        If bChanged Then cmdSave_Click(Nothing, Nothing)

        msLanguageCurrent = LanguageID.Text
        DataTableFill()

    End Sub

    ''' <summary>
    ''' Serialises every non-'ITA' row into one string: ID, text, tooltip and extra joined by
    ''' ChrW(5), each record ended by ChrW(6). For example, item cmdok translated as OK with no
    ''' tooltip or extra text gives cmdok, ChrW(5), OK, ChrW(5), ChrW(5), ChrW(6). DataTableFill and
    ''' DataTableRowAdd split this same layout, so the field order must stay in step.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim bOk As Boolean = True
        Dim sSeparatorR As String
        Dim sSeparatorC As String

        Dim sItemLanguage As String
        Dim sItemID As String

        Dim sText As String
        Dim sTooltipText As String
        Dim sExtraText As String
        Dim sString As String


        Me.Cursor = Cursors.WaitCursor

        ' Len returns an Integer that VB converts to Boolean, so only a non-empty language runs
        ' the block; with no language nothing is written.
        If Len(msLanguageCurrent) Then

            sString = ""
            sSeparatorR = ChrW(5)
            sSeparatorC = ChrW(6)

            For Each oRow As System.Data.DataRow In moDataTable.Rows
                sItemLanguage = CvStr(oRow("ItemLanguage"), False)
                ' Only translation rows are stored; the 'ITA' rows are rebuilt from the live form
                ' on every load.
                If sItemLanguage <> "ITA" Then
                    ' The item id is the first field, the one DataTableFill uses as the lookup key.
                    sItemID = CvStr(oRow("ItemID"), False)

                    sText = CvStr(oRow("ItemText"), False)
                    sTooltipText = CvStr(oRow("ItemTooltipText"), False)
                    sExtraText = CvStr(oRow("ItemExtraText"), False)

                    ' Records follow the table's own row order, not the grid's sorted view; order
                    ' is irrelevant on reading because records are looked up by ID.
                    sString = sString & sItemID & sSeparatorR &
                                        sText & sSeparatorR &
                                        sTooltipText & sSeparatorR &
                                        sExtraText & sSeparatorC
                End If
            Next

            ' When the write fails mbChanged stays True, so a later close or language change still
            ' asks.
            bOk = AppTextFormWrite(msFormID, msLanguageCurrent, sString)
        End If

        If bOk Then
            mbChanged = False
            ShowMessageOk("Translation saved!")
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' With no changes, or when the user confirms quitting, the dialog is hidden, which ends
    ''' ShowDialog in Go; declining leaves the editor open with its edits.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim bOk As Boolean = True

        If mbChanged Then
            bOk = ShowMessage(AppMessageStyleEnum.YesNo_yes, "Data has changed, do you quit without saving?")
        End If
        If bOk Then
            mbReturnOk = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the table for msLanguageCurrent: loads stored records into a collection keyed by
    ''' item ID, emits one row pair per translatable item through DataTableRowAdd, sorts the view
    ''' and rebinds. It resets mbChanged, so unsaved edits are lost unless the caller saved first.
    ''' </summary>
    Private Sub DataTableFill()
        Me.Cursor = Cursors.WaitCursor

        moDataTable.Rows.Clear()

        If Len(msLanguageCurrent) Then
            Dim cControlText As Collection
            Dim sDataRowsText As String
            Dim sSeparatorR As Char
            Dim sSeparatorC As Char

            Dim sItemType As String
            Dim sItemID As String
            Dim sItemText As String
            Dim sItemTooltipText As String
            Dim sItemExtraText As String
            Dim sControlText As String

            Dim oControl As Control
            Dim oMenuStripControl As MenuStrip
            Dim oToolStripControl As ToolStrip
            Dim oToolStripItem As Object
            Dim oToolStripMenuItem As ToolStripMenuItem
            Dim oC1TrueDBGridColumn As C1.Win.C1TrueDBGrid.C1DataColumn
            Dim oC1TrueDBGridControl As C1.Win.C1TrueDBGrid.C1TrueDBGrid
            Dim oKNControl As KryptonNavigator
            Dim oKNPage As KryptonPage

            cControlText = New Collection

            sSeparatorR = ChrW(5)
            sSeparatorC = ChrW(6)

            ' ----------------------------------------------------------------------------
            ' Leggo i testi memorizzati nelle traduzioni
            ' ----------------------------------------------------------------------------

            moDataTable.Rows.Clear()
            ' Returns the string written by cmdSave_Click for this form and language.
            sDataRowsText = AppTextFormRead(msFormID, msLanguageCurrent)

            If Len(sDataRowsText) Then
                ' Each record is keyed by its first field in lower case; Collection keys compare
                ' without regard to case, and adding the same key twice throws.
                For Each sControlText In sDataRowsText.Split(sSeparatorC)
                    sItemID = sControlText.Split(sSeparatorR)(0).ToLower
                    cControlText.Add(sControlText, sItemID)
                Next
            End If

            ' ----------------------------------------------------------------------------
            ' Emetto la riga del form
            ' ----------------------------------------------------------------------------

            sItemType = "Form"
            ' The form itself gets type code 1 and its Name as ID, so its pair sorts first.
            sItemID = moForm.Name
            sItemText = moForm.Text
            sItemTooltipText = ""
            sItemExtraText = ""
            DataTableRowAdd(1, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)

            ' ----------------------------------------------------------------------------
            ' Emetto le righe per tutti i controlli della form
            ' ----------------------------------------------------------------------------

            For Each oControl In mcFormControls
                ' Dispatch is by exact runtime type name, so a control of a derived class with
                ' another name matches no case and gets no rows.
                sItemType = oControl.GetType.Name
                sItemID = oControl.Name.ToLower

                Select Case sItemType
                    Case "KryptonLabel",
                         "KryptonWrapLabel",
                         "KryptonLinkLabel",
                         "KryptonCheckBox",
                         "KryptonRadioButton",
                         "KryptonButton",
                         "KryptonGroupBox",
                         "Label",
                         "WrapLabel",
                         "LinkLabel",
                         "CheckBox",
                         "RadioButton",
                         "Button",
                         "GroupBox"

                        ' Text-bearing controls give their Text plus, when a ToolTip was supplied,
                        ' the tooltip registered for the control.
                        sItemText = oControl.Text
                        sItemTooltipText = ""
                        sItemExtraText = ""
                        If Not (moFormToolTip Is Nothing) Then
                            sItemTooltipText = moFormToolTip.GetToolTip(oControl)
                        End If
                        DataTableRowAdd(2, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)

                    Case "KryptonComboBox",
                         "KryptonListBox",
                         "ComboBox",
                         "ListBox"

                        ' Lists and combos contribute only their tooltip; their item texts are not
                        ' handled here.
                        sItemText = ""
                        sItemTooltipText = ""
                        sItemExtraText = ""
                        If Not (moFormToolTip Is Nothing) Then
                            sItemTooltipText = moFormToolTip.GetToolTip(oControl)
                        End If
                        DataTableRowAdd(2, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)

                    Case "KryptonHeader"
                        Dim oKryptonHeader As KryptonHeader = oControl

                        ' A header stores its heading as the text and its description in the extra
                        ' field, so both can be translated.
                        sItemText = oKryptonHeader.Values.Heading
                        sItemTooltipText = ""
                        sItemExtraText = oKryptonHeader.Values.Description
                        DataTableRowAdd(2, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)

                    Case "ToolStrip"
                        oToolStripControl = oControl
                        For Each oToolStripItem In oToolStripControl.Items
                            ' Separators have no text and are skipped. Items are read late-bound
                            ' through an Object variable, and the ID is the item's own Name, not
                            ' prefixed by the strip's name.
                            If TypeOf (oToolStripItem) IsNot ToolStripSeparator Then
                                sItemText = oToolStripItem.Text
                                sItemTooltipText = oToolStripItem.ToolTipText
                                sItemExtraText = ""
                                sItemID = oToolStripItem.Name.ToString.ToLower
                                DataTableRowAdd(10, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)
                            End If
                        Next

                    Case "MenuStrip"
                        oMenuStripControl = oControl
                        For Each oToolStripMenuItem In oMenuStripControl.Items
                            sItemText = oToolStripMenuItem.Text
                            sItemTooltipText = oToolStripMenuItem.ToolTipText
                            sItemExtraText = ""
                            sItemID = oToolStripMenuItem.Name.ToString.ToLower
                            DataTableRowAdd(11, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)
                            ' Top-level menu items and one level of their drop-down items are
                            ' emitted, all under type 11; deeper submenus are not visited.
                            If oToolStripMenuItem.HasDropDownItems Then
                                For Each oToolStripItem In oToolStripMenuItem.DropDownItems
                                    If TypeOf (oToolStripItem) IsNot ToolStripSeparator Then
                                        sItemText = oToolStripItem.Text
                                        sItemTooltipText = oToolStripItem.ToolTipText
                                        sItemExtraText = ""
                                        sItemID = oToolStripItem.Name.ToString.ToLower
                                        DataTableRowAdd(11, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)
                                    End If
                                Next
                            End If
                        Next

                    Case "C1TrueDBGrid"
                        oC1TrueDBGridControl = oControl

                        sItemText = oC1TrueDBGridControl.Caption
                        sItemTooltipText = ""
                        sItemExtraText = ""
                        ' The caption gets the synthetic ID gridname.[caption], which cannot clash
                        ' with the gridname.datafield IDs of the columns below.
                        sItemID = (oC1TrueDBGridControl.Name & ".[Caption]").ToLower
                        DataTableRowAdd(20, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)

                        For Each oC1TrueDBGridColumn In oC1TrueDBGridControl.Columns
                            sItemText = oC1TrueDBGridColumn.Caption
                            sItemTooltipText = ""
                            sItemExtraText = ""
                            ' Columns are keyed by DataField rather than caption, so translating a
                            ' caption never changes its key.
                            sItemID = (oC1TrueDBGridControl.Name & "." & oC1TrueDBGridColumn.DataField).ToLower
                            DataTableRowAdd(20, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)
                        Next

                    Case "KryptonNavigator"
                        oKNControl = oControl
                        For Each oKNPage In oKNControl.Pages
                            sItemText = oKNPage.Text
                            sItemTooltipText = oKNPage.ToolTipBody
                            sItemExtraText = ""
                            ' Pages are keyed navigatorname.pagename, and the page's ToolTipBody
                            ' serves as the tooltip text.
                            sItemID = (oKNControl.Name & "." & oKNPage.Name).ToLower
                            DataTableRowAdd(21, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)
                        Next

                End Select

            Next

            ' ----------------------------------------------------------------------------
            ' Emetto le righe per tutti elementi del menu' contestuale
            ' ----------------------------------------------------------------------------

            If Not (moFormContexMenu Is Nothing) Then
                ' The context menu passed to Go is listed after the form's controls under type 12;
                ' separators are skipped as in tool strips.
                sItemType = "ContextMenuStrip"
                For Each oToolStripItem In moFormContexMenu.Items
                    If TypeOf (oToolStripItem) IsNot ToolStripSeparator Then
                        sItemText = oToolStripItem.Text
                        sItemTooltipText = oToolStripItem.ToolTipText
                        sItemExtraText = ""
                        sItemID = oToolStripItem.Name.ToString.ToLower
                        DataTableRowAdd(12, sItemType, sItemID, sItemText, sItemTooltipText, sItemExtraText, cControlText)
                    End If
                Next
            End If

            ' ----------------------------------------------------------------------------
            ' Sommario data base
            ' ----------------------------------------------------------------------------

            moDataTable.DefaultView.Sort = "ItemType ASC, ItemID ASC, ItemSort ASC"
            ' The sort set just above puts each 'ITA' row directly above its translation, since
            ' both share ItemType and ItemID and differ only in ItemSort 1 and 2.
            LanguagueDes.Text = mdLanguages(msLanguageCurrent)

        End If

        ' Cleared after a reload so freshly loaded data counts as unchanged.
        mbChanged = False
        tgData.Rebind(True)
        tgData.Focus()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one item's row pair: the 'ITA' row with the texts read from the form, then the target
    ''' row filled from pcFormText when a record with the same ID exists, otherwise empty. Fields 1
    ''' to 3 of a record give text, tooltip and extra. For cmdok, OK, Save changes and an empty
    ''' fourth field joined by ChrW(5), the target row gets text OK and tooltip Save changes.
    ''' </summary>
    Private Sub DataTableRowAdd(piType As Int32, psTypeName As String, psName As String, psText As String, psTooltipText As String, psExtraText As String, ByRef pcFormText As Collection)
        Dim oRow As System.Data.DataRow
        Dim sSeparatorR As Char
        Dim cControlText() As String

        sSeparatorR = ChrW(5)

        ' ---------------------------------------------------------------------------------------
        ' Aggiungo la riga con la lingua originale
        ' ---------------------------------------------------------------------------------------
        oRow = moDataTable.NewRow
        oRow("ItemType") = piType
        oRow("ItemID") = psName
        oRow("ItemLanguage") = "ITA"            ' Lingua di sviluppo (originale) dell'applicazione 
        oRow("ItemText") = psText
        oRow("ItemTooltipText") = psTooltipText
        oRow("ItemExtraText") = psExtraText
        oRow("ItemTypeName") = psTypeName
        oRow("ItemSort") = 1
        moDataTable.Rows.Add(oRow)

        ' ---------------------------------------------------------------------------------------
        ' Cerco se esistono i testi aggiunti e modificaticon la traduzione
        ' ---------------------------------------------------------------------------------------
        psText = ""
        psTooltipText = ""
        psExtraText = ""
        ' A record with fewer than four fields would make the index access below throw.
        If pcFormText.Contains(psName) Then
            cControlText = CStr(pcFormText(psName)).Split(sSeparatorR)
            psText = cControlText(1)
            psTooltipText = cControlText(2)
            psExtraText = cControlText(3)
        End If

        ' ---------------------------------------------------------------------------------------
        ' Aggiungo la riga con la lingua target se disponibile in file
        ' ---------------------------------------------------------------------------------------
        oRow = moDataTable.NewRow
        oRow("ItemType") = piType
        oRow("ItemID") = psName
        oRow("ItemLanguage") = msLanguageCurrent
        oRow("ItemText") = psText
        oRow("ItemTooltipText") = psTooltipText
        oRow("ItemExtraText") = psExtraText
        oRow("ItemTypeName") = psTypeName
        oRow("ItemSort") = 2
        moDataTable.Rows.Add(oRow)

    End Sub

    ''' <summary>
    ''' Marks unsaved edits; reached from the grid's update, delete, key and editor-button paths.
    ''' </summary>
    Private Sub DataUpdate()
        Me.Cursor = Cursors.WaitCursor
        mbChanged = True
        Me.Cursor = Cursors.Default
    End Sub


    Private Function DataBeforeUpdate(ByRef oCol As C1.Win.C1TrueDBGrid.C1DataColumn) As Boolean
        Dim bOk As Boolean = True
        Return bOk
    End Function

    Private Sub grid_BeforeColUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles tgData.BeforeColUpdate
    End Sub

    Private Sub grid_AfterUpdate(sender As Object, e As EventArgs) Handles tgData.AfterUpdate
        DataUpdate()
    End Sub

    Private Sub grid_AfterDelete(sender As Object, e As EventArgs) Handles tgData.AfterDelete
        DataUpdate()
    End Sub

    ''' <summary>
    ''' Only target-language rows are editable: entering an 'ITA' row switches AllowUpdate off,
    ''' which also makes the editor button show that text read-only.
    ''' </summary>
    Private Sub grid_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles tgData.RowColChange
        Dim sLanguage As String

        sLanguage = CvStr(tgData.Columns("ItemLanguage").Text, False)

        tgData.AllowUpdate = Not (sLanguage = "ITA")

    End Sub

    Private Sub grid_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles tgData.KeyDown
        ' A True result from GridKeyDown is taken as a data change.
        If GridKeyDown(sender, e) Then
            DataUpdate()
        End If
    End Sub

    Private Sub grid_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles tgData.KeyPress
        ' The shared helper may replace or suppress the typed character; its result is written
        ' back to the event.
        e.KeyChar = GridKeyPress(sender, e, EditTypeSimpleEnum.bySystemType)
    End Sub

    Private Sub grid_FilterButtonClick(sender As Object, e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData.FilterButtonClick
        ' Opens the column's filter drop-down when its filter button is pressed.
        e.Column.DataColumn.FilterDropdown = True
    End Sub

    ''' <summary>
    ''' Edits a cell in a dialog when the row is editable, otherwise shows its text in a popup;
    ''' nothing happens while the grid's filter is active. Exceptions are caught and ignored.
    ''' </summary>
    Private Sub grid_ButtonClick(sender As Object, e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData.ButtonClick

        If Not (tgData.FilterActive) Then
            Try
                Dim iCol As Integer
                Dim oCol As C1.Win.C1TrueDBGrid.C1DataColumn
                Dim sVal As String
                Dim sTitle As String
                Dim bMultiLine As Boolean
                Dim oRecBnd As Rectangle
                Dim iPosX As Integer
                Dim iPosY As Integer
                Dim iWidth As Integer
                Dim iHeight As Integer

                Me.Cursor = Cursors.WaitCursor

                ' Variabili di lavoro
                iCol = e.ColIndex
                oCol = tgData.FocusedSplit.DisplayColumns(iCol).DataColumn

                ' Recupero il testo attuale del cmpo e creo la sua label
                sVal = CvStr(oCol.Text, False)
                ' The title shows the item ID and the field name, for example cmdok (ItemText).
                sTitle = CvStr(tgData.Columns("ItemID").Text, False) & " (" & oCol.DataField & ")"

                ' Aggiorno i dati
                If tgData.AllowUpdate Then
                    ' Apro l'editor della grid
                    bMultiLine = False
                    If Len(sVal) Then
                        ' Remembers whether the original spanned lines, so a single-line original
                        ' stays single-line: Save edited into the two lines Salva and ora becomes
                        ' Salva ora.
                        bMultiLine = InStr(sVal, vbCrLf) > 0
                    End If
                    sVal = EditorShowDialogA(Me, sVal, sTitle, False)
                    ' A result of {NULL} leaves the cell and mbChanged untouched.
                    If sVal <> "{NULL}" Then
                        If Not bMultiLine Then
                            sVal = Replace(sVal, vbCrLf, " ")
                        End If
                        oCol.Text = sVal
                        DataUpdate()
                    End If
                Else
                    ' Mostro solo il contenuto del campo
                    oRecBnd = tgData.RectangleToScreen(tgData.FocusedSplit.GetCellBounds(tgData.Row, iCol))
                    iPosY = oRecBnd.Bottom
                    iPosX = oRecBnd.X
                    iHeight = -1
                    iWidth = 160
                    ShowText(Me, sTitle, sVal, False, False, iHeight, iWidth, iPosX, iPosY)
                End If

                Me.Cursor = Cursors.Default

            Catch oEx As Exception

            End Try
        End If
    End Sub

    Private Sub grid_FetchCellTips(sender As Object, e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles tgData.FetchCellTips

    End Sub

    ''' <summary>
    ''' Runs only for ItemLanguage, the single column with FetchStyle enabled, so the cell text is
    ''' the language code; translation rows get a bold language cell.
    ''' </summary>
    Private Sub grid_FetchCellStyle(sender As Object, e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles tgData.FetchCellStyle
        Dim iCol As Integer
        Dim iRow As Integer
        Dim sText As String

        iCol = e.Col
        iRow = e.Row

        sText = tgData.Columns(iCol).CellText(iRow)

        If (sText <> "ITA") Then
            e.CellStyle.Font = New Font(tgData.Font, FontStyle.Bold)
        End If

    End Sub


    ''' <summary>
    ''' 'ITA' rows are tinted by group code so each kind of item stands out (1 form, 2 controls, 10
    ''' tool strip, 11 and 12 menus, 20 grid, 21 navigator pages); translation rows and other codes
    ''' stay white. Errors reading the cells are ignored and leave the default style.
    ''' </summary>
    Private Sub grid_FetchRowStyle(sender As Object, e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles tgData.FetchRowStyle
        Dim sLanguage As String
        Dim iType As Integer
        Dim iRow As Integer
        Dim oColor As Color

        iRow = e.Row

        Try
            sLanguage = CvStr(tgData.Columns("ItemLanguage").CellText(iRow), False)
            iType = CvInt(tgData.Columns("ItemType").CellText(iRow))

            oColor = Color.White
            Select Case sLanguage
                Case "ITA"
                    Select Case iType
                        Case 1
                            oColor = Color.WhiteSmoke
                        Case 2
                            oColor = Color.LightYellow
                        Case 10
                            oColor = Color.PaleGreen
                        Case 11, 12
                            oColor = Color.PaleGoldenrod
                        Case 20
                            oColor = Color.Cornsilk
                        Case 21
                            oColor = Color.Honeydew
                    End Select
                Case Else
            End Select

            e.CellStyle.BackColor = oColor

        Catch oEx As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Over the caption area the cursor becomes a hand, since a click there opens the grid menu.
    ''' </summary>
    Private Sub grid_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tgData.MouseMove
        Dim oTDBG As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        oTDBG = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        If oTDBG.PointAt(e.X, e.Y) = C1.Win.C1TrueDBGrid.PointAtEnum.pointAtCaption Then
            oTDBG.Cursor = Cursors.Hand
        Else
            oTDBG.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' A click on the caption opens menuTgData at the mouse position.
    ''' </summary>
    Private Sub grid_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tgData.MouseClick
        Dim oTDBG As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        oTDBG = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        If oTDBG.PointAt(e.X, e.Y) = C1.Win.C1TrueDBGrid.PointAtEnum.pointAtCaption Then
            menuTgData.Show(oTDBG, e.X, e.Y)
        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Tag in lower case, so tags match regardless of case; an
    ''' unknown or empty tag does nothing. Each command is carried out by TGrid_Command on tgData.
    ''' </summary>
    Private Sub menuTgData_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles menuTgData.ItemClicked
        Dim sMenuItemTag As String

        sMenuItemTag = CvStr(e.ClickedItem.Tag, False)

        Select Case sMenuItemTag.ToLower

            Case "ClearFilterbar".ToLower
                TGrid_Command(GridCommandEnum.ClearFilterbar, tgData, Me, "", False)

            Case "ColsSizeAuto".ToLower
                TGrid_Command(GridCommandEnum.ColsSizeAuto, tgData, Me, "", False)

            Case "ColsSizeEqual".ToLower
                TGrid_Command(GridCommandEnum.ColsSizeEqual, tgData, Me, "", False)

            Case "ColsOpenAll".ToLower
                TGrid_Command(GridCommandEnum.ColsOpenAll, tgData, Me, "", False)

            Case "SelRows".ToLower
                TGrid_Command(GridCommandEnum.SelRows, tgData, Me, "", False)

            Case "SelCols".ToLower
                TGrid_Command(GridCommandEnum.SelCols, tgData, Me, "", False)

            Case "HideSelCols".ToLower
                TGrid_Command(GridCommandEnum.HideSelCols, tgData, Me, "", False)

            Case "AllowSortOff".ToLower
                TGrid_Command(GridCommandEnum.AllowSortOff, tgData, Me, "", False)

            Case "AllowSortOn".ToLower
                TGrid_Command(GridCommandEnum.AllowSortOn, tgData, Me, "", False)

            Case "ViewNormal".ToLower
                TGrid_Command(GridCommandEnum.ViewNormal, tgData, Me, "", False)

            Case "ViewInverted".ToLower
                TGrid_Command(GridCommandEnum.ViewInverted, tgData, Me, "", False)

            Case "ViewGroupBy".ToLower
                TGrid_Command(GridCommandEnum.ViewGroupBy, tgData, Me, "", False)

            Case "GroupExpand".ToLower
                TGrid_Command(GridCommandEnum.GroupExpand, tgData, Me, "", False)

            Case "GroupCollapse".ToLower
                TGrid_Command(GridCommandEnum.GroupCollapse, tgData, Me, "", False)

        End Select
    End Sub

End Class
