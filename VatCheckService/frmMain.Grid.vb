' Keeps the grid of the main form and its data table in step, and styles and controls the grid
' from its events. Row updates, deletions and some key presses all save the whole table through
' the same DataUpdate routine. New rows start with the three VAT flag columns at zero, and
' FetchRowStyle reads those same three flags to choose each row's colour. A clicked column header
' opens a context menu, whose item tags are turned into grid commands.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports VistaDB.Provider
Imports VistaDB
Imports C1.Win.C1TrueDBGrid
Imports DORVADEX.NetAppCore
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator

Partial Public Class frmMain
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region "   Dichiarazione Variabili private"

#End Region

#Region "   DataTables e ComboBoxes"

    ''' <summary>
    ''' Writes the table's pending changes back through the data adapter, with a wait cursor shown
    ''' while it runs. A failed save does not propagate; the message is shown and the grid keeps its
    ''' edited values.
    ''' </summary>
    Private Sub DataUpdate()

        Me.Cursor = Cursors.WaitCursor
        Try : moDataAdapter.Update(moDataTable)
        Catch ex As Exception
            ' The cursor is reset before the error box opens, so the box does not appear under the
            ' wait cursor.
            Me.Cursor = Cursors.Default
            ShowError(ex.Message)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True for every column, so grid_BeforeColUpdate never cancels an edit.
    ''' </summary>
    Private Function DataBeforeUpdate(ByRef oCol As C1.Win.C1TrueDBGrid.C1DataColumn) As Boolean

        DataBeforeUpdate = True

    End Function

#End Region

#Region "   Routines Grid"

    ''' <summary>
    ''' The three flags start at 0, so a new row is unchecked and error-free and FetchRowStyle draws
    ''' it in regular black.
    ''' </summary>
    Private Sub grid_OnAddNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles tgData.OnAddNew

        With tgData.Columns
            .Item("VatChecked").Value = 0
            .Item("VatOk").Value = 0
            .Item("VatErr").Value = 0
        End With

    End Sub

    Private Sub grid_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles tgData.BeforeColUpdate

        ' The check's result is inverted because the event's Cancel flag means "reject".
        e.Cancel = Not DataBeforeUpdate(e.Column.DataColumn)

    End Sub

    Private Sub grid_AfterUpdate(ByVal sender As Object, ByVal e As EventArgs) Handles tgData.AfterUpdate

        ' Every finished row edit is saved at once, so the database follows the grid row by row.
        DataUpdate()

    End Sub

    Private Sub grid_AfterDelete(ByVal sender As Object, ByVal e As EventArgs) Handles tgData.AfterDelete

        DataUpdate()

    End Sub

    Private Sub grid_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles tgData.RowColChange

        ' The bookmark is zero-based, so the label shows it plus one: bookmark 0 displays "1".
        Dim nRowCrt As Integer = CvInt(tgData.Bookmark)
        lblRecord.Text = (nRowCrt + 1).ToString

    End Sub

    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tgData.KeyDown

        Dim oGrid As C1TrueDBGrid = sender
        ' GridKeyDown reports whether the key changed data; only then is the table saved.
        Dim bUpdate As Boolean = GridKeyDown(oGrid, e)
        If bUpdate Then DataUpdate()

    End Sub

    Private Sub grid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tgData.KeyPress

        Dim oGrid As C1TrueDBGrid = sender
        ' The typed character is replaced by whatever GridKeyPress returns, so the helper can
        ' change what reaches the cell.
        e.KeyChar = GridKeyPress(oGrid, e, EditTypeSimpleEnum.bySystemType)

    End Sub

    Private Sub grid_FilterButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData.FilterButtonClick

        ' Visualizzazione button di Filtraggio Secondo Dropdown
        e.Column.DataColumn.FilterDropdown = True

    End Sub

    Private Sub grid_ButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles tgData.ButtonClick

        ' The text popup is skipped while the filter bar is active.
        If Not tgData.FilterActive Then
            Try
                Dim nCol As Integer = e.ColIndex
                Dim oCol As C1DataColumn = tgData.FocusedSplit.DisplayColumns(nCol).DataColumn
                Dim sTitle As String = CvStr(oCol.Text, False)
                ' The cell bounds are converted to screen coordinates so the popup opens just
                ' below the clicked cell's left edge; a failure here is ignored and nothing is
                ' shown.
                Dim rcCell As Rectangle = tgData.RectangleToScreen(tgData.FocusedSplit.GetCellBounds(tgData.Row, nCol))
                Dim nY As Integer = rcCell.Bottom
                Dim nX As Integer = rcCell.X
                Dim nDx As Integer = -1
                Dim nDy As Integer = 160
                Call ShowText(Me, "Testo", sTitle, False, False, nDx, nDy, nX, nY)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub grid_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles tgData.FetchCellTips

    End Sub

    Private Sub grid_FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles tgData.FetchCellStyle

    End Sub

    Private Sub grid_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles tgData.FetchRowStyle

        ' Visualizzazione Errori in Rosso
        If tgData.DataView <> C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy Then
            Dim nRow As Integer = e.Row
            Dim bVatChecked As Boolean = False
            Dim bVatOk As Boolean = False
            Dim bVatErr As Boolean = False
            Try
                With tgData.Columns
                    bVatChecked = CvBool(.Item("VatChecked").CellValue(nRow))
                    bVatOk = CvBool(.Item("VatOk").CellValue(nRow))
                    bVatErr = CvBool(.Item("VatErr").CellValue(nRow))
                End With
                ' Worked cases: VatChecked=1, VatOk=1 gives regular dark green; VatChecked=1,
                ' VatOk=0 gives bold red; VatChecked=0, VatErr=1 gives bold dark orange; all zero
                ' gives regular black. VatErr is consulted only when VatChecked is false.
                With e.CellStyle
                    If bVatChecked Then
                        If bVatOk Then
                            .Font = New Font(e.CellStyle.Font, FontStyle.Regular)
                            .ForeColor = Color.DarkGreen
                        Else
                            .Font = New Font(e.CellStyle.Font, FontStyle.Bold)
                            .ForeColor = Color.Red
                        End If
                    ElseIf bVatErr Then
                        .Font = New Font(e.CellStyle.Font, FontStyle.Bold)
                        .ForeColor = Color.DarkOrange
                    Else
                        .Font = New Font(e.CellStyle.Font, FontStyle.Regular)
                        .ForeColor = Color.Black
                    End If
                End With
            Catch ex As Exception
            End Try
        End If

    End Sub

    ' Set Cursor on ColumnHeader
    Private Sub grid_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tgData.MouseMove

        ' A hand cursor over column headers signals that clicking there opens the context menu.
        Dim oGrid As C1TrueDBGrid = sender
        If oGrid.PointAt(e.X, e.Y) = C1.Win.C1TrueDBGrid.PointAtEnum.AtColumnHeader Then
            oGrid.Cursor = Cursors.Hand
        Else
            oGrid.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub grid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tgData.MouseClick

        Dim oGrid As C1TrueDBGrid = sender
        ' Clicks outside the header area do not open the menu.
        If oGrid.PointAt(e.X, e.Y) = C1.Win.C1TrueDBGrid.PointAtEnum.AtColumnHeader Then
            menuTgData.Show(oGrid, e.X, e.Y)
        End If

    End Sub

    Private Sub menuTgData_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menuTgData.ItemClicked

        ' The item's Tag, not its caption, picks the command. Both sides are lower-cased, so
        ' "colssizeauto" and "ColsSizeAuto" match alike. A tag matching no case does nothing.
        Dim sAzione As String = CvStr(e.ClickedItem.Tag, False)
        Select Case sAzione.ToLower
            Case "ClearFilterbar".ToLower
                Call TGrid_Command(GridCommandEnum.ClearFilterBar, tgData, Me, "", False)
            Case "ColsSizeAuto".ToLower
                Call TGrid_Command(GridCommandEnum.ColsSizeAuto, tgData, Me, "", False)
            Case "ColsSizeEqual".ToLower
                Call TGrid_Command(GridCommandEnum.ColsSizeEqual, tgData, Me, "", False)
            Case "ColsOpenAll".ToLower
                Call TGrid_Command(GridCommandEnum.ColsOpenAll, tgData, Me, "", False)
            Case "SelRows".ToLower
                Call TGrid_Command(GridCommandEnum.SelRows, tgData, Me, "", False)
            Case "SelCols".ToLower
                Call TGrid_Command(GridCommandEnum.SelCols, tgData, Me, "", False)
            Case "HideSelCols".ToLower
                Call TGrid_Command(GridCommandEnum.HideSelCols, tgData, Me, "", False)
            Case "AllowSortOff".ToLower
                Call TGrid_Command(GridCommandEnum.AllowSortOff, tgData, Me, "", False)
            Case "AllowSortOn".ToLower
                Call TGrid_Command(GridCommandEnum.AllowSortOn, tgData, Me, "", False)
            Case "ViewNormal".ToLower
                Call TGrid_Command(GridCommandEnum.ViewNormal, tgData, Me, "", False)
            Case "ViewInverted".ToLower
                Call TGrid_Command(GridCommandEnum.ViewInverted, tgData, Me, "", False)
            Case "ViewGroupBy".ToLower
                Call TGrid_Command(GridCommandEnum.ViewGroupBy, tgData, Me, "", False)
            Case "GroupExpand".ToLower
                Call TGrid_Command(GridCommandEnum.GroupExpand, tgData, Me, "", False)
            Case "GroupCollapse".ToLower
                Call TGrid_Command(GridCommandEnum.GroupCollapse, tgData, Me, "", False)
        End Select

    End Sub

#End Region

End Class
