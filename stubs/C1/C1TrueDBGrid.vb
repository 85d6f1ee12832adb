' Stand-in for ComponentOne's C1.Win.C1TrueDBGrid.C1TrueDBGrid, written for this project: a grid
' control built on DataGridView with the members and behaviour the project's forms use (binding a
' DataTable, current-row Text/Value, bookmarks and selected rows, filter bar, sort, group-by and
' inverted views, row and cell styles, edit/add/delete events, unbound rows, the designer's columns
' from PropBag). The DataGridView runs in virtual mode over the table's DefaultView; its last line
' adds rows (Mono's own add-new line for bound grids fails).
Namespace C1.Win.C1TrueDBGrid
    Public Class C1TrueDBGrid
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private Const CellButtonWidth As Integer = 16
        ' Grid shows the table's rows (Normal view); AltGrid shows the read-only GroupBy, Inverted and Form views.
        Friend WithEvents Grid As New DataGridView
        Private WithEvents AltGrid As New DataGridView
        Private WithEvents mCaption As New Label
        Private ReadOnly mGroupArea As New Label
        Private ReadOnly mFilterPanel As New Panel
        Private mSource As Object
        Private mTable As DataTable
        Private mDataView As DataViewEnum
        Private mGroupByAreaVisible, mFilterBar, mAllowSort, mSync, mKeyDown, mUpdatePending As Boolean
        Private mStyledRow As Integer = -1
        Private mRowStyle As Style
        Private mEditing As DataRowView
        Private mEditRow As Integer = -1
        Private mRow As Integer
        Private mAllowAddNew, mNewRow, mNewDirty, mRowsQueued As Boolean
        Private ReadOnly mExpanded As New Dictionary(Of String, Boolean)
        Private mDragColumn As C1DataColumn
        Private mPropBag As String
        Private ReadOnly mBagColumns As New List(Of C1DataColumn)
        Friend EditColumn As C1DataColumn
        Friend EditText As String

        Public Event OnAddNew(sender As Object, e As EventArgs)
        Public Event BeforeColUpdate(sender As Object, e As BeforeColUpdateEventArgs)
        Public Event AfterColUpdate(sender As Object, e As ColEventArgs)
        Public Event AfterUpdate(sender As Object, e As EventArgs)
        Public Event AfterDelete(sender As Object, e As EventArgs)
        Public Event RowColChange(sender As Object, e As RowColChangeEventArgs)
        Public Event FilterButtonClick(sender As Object, e As ColEventArgs)
        Public Event ButtonClick(sender As Object, e As ColEventArgs)
        Public Event FetchCellTips(sender As Object, e As FetchCellTipsEventArgs)
        Public Event FetchRowStyle(sender As Object, e As FetchRowStyleEventArgs)
        Public Event FetchCellStyle(sender As Object, e As FetchCellStyleEventArgs)

        Public Sub New()
            Columns = New C1DataColumnCollection(Me, True, False)
            GroupedColumns = New C1DataColumnCollection(Me, False, True)
            SelectedCols = New C1DataColumnCollection(Nothing, False, False)
            SelectedRows = New SelectedRowCollection(Me)
            Splits = {New Split(Me)}
            For Each g As DataGridView In {Grid, AltGrid}
                g.Dock = DockStyle.Fill
                g.AllowUserToDeleteRows = False
                g.AllowUserToAddRows = False
                g.BorderStyle = BorderStyle.None
                g.RowHeadersWidth = 24
                g.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            Next
            Grid.VirtualMode = True
            AltGrid.ReadOnly = True
            AltGrid.Visible = False
            mCaption.Dock = DockStyle.Top
            mCaption.TextAlign = ContentAlignment.MiddleCenter
            mCaption.BackColor = Color.FromArgb(213, 228, 242)
            mCaption.Height = 17
            mCaption.Visible = False
            mGroupArea.Dock = DockStyle.Top
            mGroupArea.Height = 24
            mGroupArea.TextAlign = ContentAlignment.MiddleLeft
            mGroupArea.BackColor = Color.FromArgb(180, 200, 230)
            mGroupArea.Visible = False
            mFilterPanel.Dock = DockStyle.Top
            mFilterPanel.Height = 21
            mFilterPanel.Visible = False
            Controls.AddRange({Grid, AltGrid, mFilterPanel, mGroupArea, mCaption})
        End Sub

#Region " Plain settings "
        ''' <summary>
        ''' AllowHorizontalSplit and AllowVerticalSplit are only stored and never read here, so this
        ''' grid never makes a second split. In the library they let the user drag out new
        ''' horizontal or vertical splits.
        ''' </summary>
        Public Property AllowHorizontalSplit As Boolean
        ''' <summary>
        ''' AllowColMove is only stored, and Grid.AllowUserToOrderColumns is never set from it. In
        ''' the library, setting it lets the user drag columns to new places.
        ''' </summary>
        Public Property AllowColMove As Boolean
        Public Property AllowDelete As Boolean
        ''' <summary>
        ''' CellTips is only stored: nothing here reads it, and FetchCellTips is raised for every
        ''' tooltip request whatever its value. The library raises FetchCellTips only when CellTips
        ''' is not NoCellTips.
        ''' </summary>
        Public Property CellTips As CellTipEnum
        Public Property AllowVerticalSplit As Boolean
        Public Property AllowArrows As Boolean
        Public Property AllowColSelect As Boolean
        ''' <summary>
        ''' AllowFilter is only stored: the filter bar's text always filters the view through
        ''' ApplyFilter. In the library, False leaves the rows unfiltered and expects the form to
        ''' filter them itself.
        ''' </summary>
        Public Property AllowFilter As Boolean
        Public Property AllowRowSelect As Boolean
        Public Property AllowDrag As Boolean
        Public Property AllowUpdateOnBlur As Boolean
        Public Property TabAction As TabActionEnum
        Public Property WrapCellPointer As Boolean
        Public Property DirectionAfterEnter As DirectionAfterEnterEnum
        ''' <summary>
        ''' EmptyRows and ExtendRightColumn are only stored and change nothing on screen. In the
        ''' library, EmptyRows fills the space under the last row with empty rows, and
        ''' ExtendRightColumn widens the last column to the grid's right edge.
        ''' </summary>
        Public Property EmptyRows As Boolean
        Public Property ExtendRightColumn As Boolean
        Public Property MaintainRowCurrency As Boolean
        Public Property PictureFilterBar As Image
        Public Property VisualStyle As VisualStyle
        Public Property LinesPerRow As Integer
        Public Property ViewCaptionWidth As Integer
        Public Property ViewColumnWidth As Integer
        Public Property FetchRowStyles As Boolean
        Public Property GroupByCaption As String = ""
        Public ReadOnly Property Images As New List(Of Image)
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property PrintInfo As New PrintInfo
        Public ReadOnly Property Style As New Style
        Public ReadOnly Property FooterStyle As New Style
        Public ReadOnly Property SelectedStyle As New Style
        Public ReadOnly Property HighLightRowStyle As New Style
        Public ReadOnly Property FilterBarStyle As New Style
        Public ReadOnly Property Columns As C1DataColumnCollection
        Public ReadOnly Property GroupedColumns As C1DataColumnCollection
        Public ReadOnly Property SelectedCols As C1DataColumnCollection
        Public ReadOnly Property SelectedRows As SelectedRowCollection
        Public ReadOnly Property Splits As Split()

        ''' <summary>
        ''' FocusedSplit always returns Splits(0), the one split built in the constructor. In the
        ''' library the grid can hold several splits, and FocusedSplit gives the split that has the
        ''' focus.
        ''' </summary>
        Public ReadOnly Property FocusedSplit As Split
            Get
                Return Splits(0)
            End Get
        End Property
#End Region

#Region " Settings with behaviour "
        ''' <summary>The designer's columns, read from the plain form of PropBag this stand-in takes:
        ''' &lt;Blob&gt;&lt;DataCols&gt;&lt;C1DataColumn DataField="..." Caption="..." /&gt;...&lt;/DataCols&gt;&lt;/Blob&gt;.
        ''' A bound column of that field gets the caption; AddRow fills these columns in order.</summary>
        Public Property PropBag As String
            Get
                Return mPropBag
            End Get
            Set(value As String)
                mPropBag = value
                mBagColumns.Clear()
                If Len(value) = 0 Then Return
                Dim doc As New Xml.XmlDocument
                doc.LoadXml(value)
                For Each n As Xml.XmlElement In doc.GetElementsByTagName("C1DataColumn")
                    mBagColumns.Add(New C1DataColumn(Me, n.GetAttribute("DataField")) With {.Caption = n.GetAttribute("Caption")})
                Next
            End Set
        End Property

        Public Property Caption As String
            Get
                Return mCaption.Text
            End Get
            Set(value As String)
                mCaption.Text = value
                mCaption.Visible = Len(value) > 0
            End Set
        End Property

        Public Property CaptionHeight As Integer
            Get
                Return mCaption.Height
            End Get
            Set(value As Integer)
                mCaption.Height = value
            End Set
        End Property

        Public Property AllowAddNew As Boolean
            Get
                Return mAllowAddNew
            End Get
            Set(value As Boolean)
                mAllowAddNew = value
                SyncRows()
            End Set
        End Property

        Public Property AllowUpdate As Boolean
            Get
                Return Not Grid.ReadOnly
            End Get
            Set(value As Boolean)
                If Grid.ReadOnly = value Then Grid.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowSort As Boolean
            Get
                Return mAllowSort
            End Get
            Set(value As Boolean)
                mAllowSort = value
                For Each c As DataGridViewColumn In Grid.Columns
                    c.SortMode = If(value, DataGridViewColumnSortMode.Programmatic, DataGridViewColumnSortMode.NotSortable)
                Next
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return Grid.RowTemplate.Height
            End Get
            Set(value As Integer)
                ' Mono's cells draw no text in a row lower than the font's line and 5 pixels.
                value = Math.Max(value, Font.Height + 5)
                Grid.RowTemplate.Height = value
                For Each r As DataGridViewRow In Grid.Rows
                    r.Height = value
                Next
            End Set
        End Property

        Public Property FilterBar As Boolean
            Get
                Return mFilterBar
            End Get
            Set(value As Boolean)
                mFilterBar = value
                LayoutFilter()
            End Set
        End Property

        ''' <summary>True while the filter bar has the focus; setting False hands the focus back to the rows.</summary>
        Public Property FilterActive As Boolean
            Get
                Return mFilterPanel.ContainsFocus
            End Get
            Set(value As Boolean)
                If Not value AndAlso mFilterPanel.ContainsFocus Then Grid.Focus()
            End Set
        End Property

        Public Property DataView As DataViewEnum
            Get
                Return mDataView
            End Get
            Set(value As DataViewEnum)
                Grid.EndEdit()
                mDataView = value
                RefreshView()
            End Set
        End Property

        Public Property GroupByAreaVisible As Boolean
            Get
                Return mGroupByAreaVisible
            End Get
            Set(value As Boolean)
                mGroupByAreaVisible = value
                RefreshView()
            End Set
        End Property
#End Region

#Region " Binding and rows "
        Public Property DataSource As Object
            Get
                Return mSource
            End Get
            Set(value As Object)
                SetDataBinding(value, "", True)
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Unbound mode: an empty table of text columns that AddRow fills.</summary>
        Public Sub SetDataBinding()
            SetDataBinding(New DataTable, "", True)
        End Sub

        ''' <summary>Binds a DataTable, one column per field. Columns already known by field name keep their
        ''' settings; unbinding (Nothing) keeps the columns for the next table.</summary>
        Public Sub SetDataBinding(dataSource As Object, dataMember As String, holdFields As Boolean)
            If mTable IsNot Nothing Then RemoveHandler mTable.DefaultView.ListChanged, AddressOf View_ListChanged
            mSource = dataSource
            ' Only a DataTable gets bound here. Any other source, such as a DataSet with a data
            ' member or a DataView, leaves mTable Nothing and the grid shows no rows, and
            ' dataMember is never read. The library binds those sources and uses the data member
            ' to pick the list.
            mTable = TryCast(dataSource, DataTable)
            mUpdatePending = False
            mEditing = Nothing
            mNewRow = False
            mRow = 0
            ' holdFields is ignored here: a column whose field is already known, or is named in
            ' PropBag, always keeps its settings. In the library, holdFields False rebuilds the
            ' columns from the source's fields.
            Dim known As List(Of C1DataColumn) = Columns.ToList()
            Columns.Clear()
            If mTable IsNot Nothing Then
                For Each dc As DataColumn In mTable.Columns
                    Dim c As C1DataColumn = known.Concat(mBagColumns).FirstOrDefault(Function(x) String.Equals(x.DataField, dc.ColumnName, StringComparison.OrdinalIgnoreCase))
                    If c Is Nothing Then c = New C1DataColumn(Me, dc.ColumnName) With {.Caption = dc.Caption}
                    c.DataField = dc.ColumnName
                    c.DataType = dc.DataType
                    c.DataWidth = Math.Max(dc.MaxLength, 0)
                    Columns.Add(c)
                Next
                AddHandler mTable.DefaultView.ListChanged, AddressOf View_ListChanged
            Else
                known.ForEach(AddressOf Columns.Add)
            End If
            For Each c As C1DataColumn In GroupedColumns.ToList()
                If Not Columns.Contains(c) Then GroupedColumns.Remove(c)
            Next
            BuildGridColumns()
            SelectedRows.Reload({})
            ApplyFilter()
            RefreshView()
        End Sub

        Private Sub BuildGridColumns()
            Grid.Columns.Clear()
            For Each c As C1DataColumn In Columns
                Dim gc As DataGridViewColumn = If(c.DataType Is GetType(Boolean), CType(New DataGridViewCheckBoxColumn, DataGridViewColumn), New DataGridViewTextBoxColumn)
                gc.Name = c.DataField
                gc.ValueType = c.DataType
                gc.HeaderText = c.Caption
                gc.DefaultCellStyle.Format = c.NumberFormat
                gc.SortMode = If(mAllowSort, DataGridViewColumnSortMode.Programmatic, DataGridViewColumnSortMode.NotSortable)
                gc.Width = Math.Max(c.Display.Width, 5)
                gc.Visible = c.Display.Visible
                Grid.Columns.Add(gc)
                c.GridColumn = gc
            Next
            SyncRows()
        End Sub

        ''' <summary>One grid line per row shown, plus the add-new line.</summary>
        Private Sub SyncRows()
            If Grid.Columns.Count = 0 Then Return
            Dim n As Integer = RowCount + If(mAllowAddNew AndAlso mTable IsNot Nothing, 1, 0)
            mSync = True
            Try
                If Grid.RowCount <> n Then Grid.RowCount = n
            Finally
                mSync = False
            End Try
            Grid.Invalidate()
        End Sub

        ''' <summary>Re-reads the source; columns added to the table since binding are taken in.</summary>
        Public Sub Rebind(holdFields As Boolean)
            If mTable IsNot Nothing AndAlso mTable.Columns.Count <> Columns.Count Then
                SetDataBinding(mSource, "", holdFields)
            Else
                Grid.Refresh()
                RefreshView()
            End If
        End Sub

        ''' <summary>Unbound mode: one row from text split at the delimiter, adding text columns as needed.</summary>
        Public Sub AddRow(text As String, delimiter As Char)
            If mTable Is Nothing Then SetDataBinding()
            Dim parts As String() = text.Split(delimiter)
            While mTable.Columns.Count < parts.Length
                Dim n As Integer = mTable.Columns.Count
                mTable.Columns.Add(If(n < mBagColumns.Count, mBagColumns(n).DataField, "Column" & n.ToString()))
            End While
            mTable.Rows.Add(parts)
        End Sub

        Public Function Item(row As Integer, col As Integer) As Object
            Return Columns(col).CellValue(row)
        End Function

        Friend ReadOnly Property View As System.Data.DataView
            Get
                Return If(mTable Is Nothing, Nothing, mTable.DefaultView)
            End Get
        End Property

        Friend Function RowView(row As Integer) As DataRowView
            Dim v As System.Data.DataView = View
            If v Is Nothing OrElse row < 0 OrElse row >= v.Count Then Return Nothing
            Return v(row)
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Dim v As System.Data.DataView = View
                Return If(v Is Nothing, 0, v.Count)
            End Get
        End Property

        Public Function RowBookmark(row As Integer) As Integer
            ' The row number comes back unchanged, so it is the position in the view whatever the
            ' grid's scroll position. The library counts this argument from the first displayed
            ' row, so the two agree only while the first row is on screen.
            Return row
        End Function

        ''' <summary>The current row's position in the bound (filtered, sorted) rows.</summary>
        Public Property Bookmark As Integer
            Get
                If Grid.CurrentCellAddress.Y >= 0 Then Return Grid.CurrentCellAddress.Y
                Return Math.Min(mRow, RowCount - 1)
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= RowCount Then Return
                mRow = value
                mSync = True
                Try
                    If Grid.CurrentCellAddress.Y <> value AndAlso value < Grid.Rows.Count Then
                        Dim col As Integer = Math.Max(Grid.CurrentCellAddress.X, 0)
                        Dim first As DataGridViewColumn = Grid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                        If Not Grid.Columns(col).Visible AndAlso first IsNot Nothing Then col = first.Index
                        If Grid.Columns(col).Visible Then Grid.CurrentCell = Grid(col, value)
                    End If
                Finally
                    mSync = False
                End Try
            End Set
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Bookmark
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return Math.Max(Grid.CurrentCellAddress.X, 0)
            End Get
        End Property

        Public Sub MoveFirst()
            Bookmark = 0
        End Sub

        Public Sub MoveLast()
            Bookmark = RowCount - 1
        End Sub

        ''' <summary>Writes a value into a row's field, converted to the field's type; UpdateData commits it.</summary>
        Friend Sub SetCell(row As Integer, c As C1DataColumn, value As Object)
            Dim drv As DataRowView = RowView(row)
            If drv Is Nothing Then Return
            If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso c.DataType IsNot GetType(String)) Then
                value = DBNull.Value
            Else
                value = CTypeDynamic(value, c.DataType)
            End If
            If mEditing IsNot Nothing AndAlso mEditing IsNot drv Then CommitRow()
            drv.BeginEdit()
            drv(c.DataField) = value
            mEditing = drv
            mEditRow = row
            If row < Grid.Rows.Count Then Grid.InvalidateRow(row)
        End Sub

        ''' <summary>Ends the edit of the row being changed: its values go into the table (AfterUpdate
        ''' follows); an added row nothing was typed in is dropped.</summary>
        Private Sub CommitRow()
            Dim drv As DataRowView = mEditing
            mEditing = Nothing
            If drv Is Nothing Then Return
            If mNewRow AndAlso Not mNewDirty Then
                drv.CancelEdit()
            Else
                drv.EndEdit()
                ' Raised once the grid's own event is over, so the handler may save the table.
                If Not mUpdatePending AndAlso IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf RaiseAfterUpdate))
                mUpdatePending = True
            End If
            mNewRow = False
            SyncRows()
        End Sub

        ''' <summary>Commits the edited cells of the current row into the table and raises AfterUpdate.</summary>
        Public Sub UpdateData()
            Grid.EndEdit()
            CommitRow()
            RaiseAfterUpdate()
        End Sub

        ''' <summary>Deletes the current row from the bound table.</summary>
        Public Sub Delete()
            Dim b As Integer = Bookmark
            Dim drv As DataRowView = RowView(b)
            If drv Is Nothing Then Return
            If drv Is mEditing Then mEditing = Nothing
            If drv.IsNew Then drv.CancelEdit() Else drv.Delete()
            mNewRow = False
            SelectedRows.Reload(From r In SelectedRows Where r <> b Select If(r > b, r - 1, r))
            SyncRows()
            ShowSelected(-1)
            For Each r As Integer In SelectedRows
                ShowSelected(r)
            Next
        End Sub

        Private Sub RaiseAfterUpdate()
            If Not mUpdatePending Then Return
            mUpdatePending = False
            RaiseEvent AfterUpdate(Me, EventArgs.Empty)
        End Sub

        Private Sub View_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
            If mRowsQueued OrElse Not IsHandleCreated Then Return
            mRowsQueued = True
            BeginInvoke(New MethodInvoker(Sub()
                                              mRowsQueued = False
                                              SyncRows()
                                              If AltView Then BuildAltView()
                                          End Sub))
        End Sub

        Private Sub Grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles Grid.CellValueNeeded
            If e.ColumnIndex < Columns.Count Then e.Value = Columns(e.ColumnIndex).CellValue(e.RowIndex)
        End Sub

        Private Sub Grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles Grid.CellValuePushed
            If e.ColumnIndex >= Columns.Count OrElse e.RowIndex >= RowCount Then Return
            Dim c As C1DataColumn = Columns(e.ColumnIndex)
            Dim old As Object = c.CellValue(e.RowIndex)
            If old.Equals(e.Value) OrElse (IsDBNull(old) AndAlso Len(If(e.Value Is DBNull.Value, "", e.Value)) = 0) Then Return
            If mNewRow AndAlso e.RowIndex = mEditRow Then mNewDirty = True
            SetCell(e.RowIndex, c, e.Value)
            ' Raised once the cell's value is in the row.
            BeginInvoke(New MethodInvoker(Sub() RaiseEvent AfterColUpdate(Me, New ColEventArgs(c.Display, e.ColumnIndex))))
        End Sub

        ''' <summary>Typing in the add-new line starts a new row of the view; OnAddNew lets the form fill it.</summary>
        Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles Grid.CellBeginEdit
            If e.RowIndex < RowCount OrElse View Is Nothing Then Return
            If Not mAllowAddNew Then
                e.Cancel = True
                Return
            End If
            CommitRow()
            mEditing = View.AddNew()
            mEditRow = View.Count - 1
            mNewRow = True
            mNewDirty = False
            RaiseEvent OnAddNew(Me, EventArgs.Empty)
        End Sub

        Private Sub Grid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Grid.ColumnHeaderMouseClick
            If Not mAllowSort OrElse e.Button <> MouseButtons.Left OrElse mTable Is Nothing OrElse e.ColumnIndex >= Columns.Count Then Return
            Grid.EndEdit()
            CommitRow()
            Dim h As DataGridViewColumnHeaderCell = Grid.Columns(e.ColumnIndex).HeaderCell
            Dim desc As Boolean = h.SortGlyphDirection = SortOrder.Ascending
            For Each gc As DataGridViewColumn In Grid.Columns
                gc.HeaderCell.SortGlyphDirection = SortOrder.None
            Next
            View.Sort = "[" & Columns(e.ColumnIndex).DataField.Replace("]", "\]") & "]" & If(desc, " DESC", "")
            h.SortGlyphDirection = If(desc, SortOrder.Descending, SortOrder.Ascending)
            SelectedRows.Reload({})
            SyncRows()
        End Sub

        Private Sub Grid_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles Grid.RowPostPaint
            If e.RowIndex >= RowCount Then TextRenderer.DrawText(e.Graphics, "*", Font, New Rectangle(e.RowBounds.X, e.RowBounds.Y, Grid.RowHeadersWidth, e.RowBounds.Height), ForeColor)
        End Sub
#End Region

#Region " Filter bar "
        ''' <summary>Rows shown are those whose text contains every column's filter text.</summary>
        Friend Sub ApplyFilter()
            If mTable Is Nothing Then Return
            Dim parts As New List(Of String)
            For Each c As C1DataColumn In Columns
                If c.FilterText = "" OrElse Not mTable.Columns.Contains(c.DataField) Then Continue For
                Dim f As String = "[" & c.DataField.Replace("]", "\]") & "]"
                If c.DataType IsNot GetType(String) Then f = "CONVERT(" & f & ", 'System.String')"
                Dim t As New StringBuilder
                For Each ch As Char In c.FilterText
                    t.Append(If("*%[]".IndexOf(ch) >= 0, "[" & ch & "]", If(ch = "'"c, "''", ch.ToString())))
                Next
                parts.Add(f & " LIKE '%" & t.ToString() & "%'")
            Next
            Dim filter As String = String.Join(" AND ", parts)
            If mTable.DefaultView.RowFilter <> filter Then
                Grid.EndEdit()
                CommitRow()
                mTable.DefaultView.RowFilter = filter
                SelectedRows.Reload({})
                SyncRows()
            End If
        End Sub

        ''' <summary>One filter box over each shown column: a drop-down where the column has a filter button.</summary>
        Friend Sub LayoutFilter()
            If mFilterPanel.Visible <> (mFilterBar AndAlso Not AltGrid.Visible) Then
                mFilterPanel.Visible = Not mFilterPanel.Visible
                ' Docked again once the view's change is over: the rows move below (or up into) the bar.
                If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf PerformLayout))
            End If
            For Each box As Control In mFilterPanel.Controls.Cast(Of Control).ToList()
                If Not Columns.Contains(DirectCast(box.Tag, C1DataColumn)) Then box.Dispose()
            Next
            If Not mFilterPanel.Visible Then Return
            For i As Integer = 0 To Columns.Count - 1
                Dim c As C1DataColumn = Columns(i)
                Dim box As Control = c.FilterBox
                If box Is Nothing OrElse box.IsDisposed OrElse (TypeOf box Is ComboBox) <> c.Display.FilterButton Then
                    If box IsNot Nothing Then box.Dispose()
                    box = If(c.Display.FilterButton, New ComboBox, CType(New TextBox, Control))
                    box.Tag = c
                    box.Text = c.FilterText
                    AddHandler box.TextChanged, Sub(s As Object, e As EventArgs) DirectCast(DirectCast(s, Control).Tag, C1DataColumn).FilterText = DirectCast(s, Control).Text
                    If TypeOf box Is ComboBox Then AddHandler box.Enter, AddressOf Filter_DropDown
                    c.FilterBox = box
                    mFilterPanel.Controls.Add(box)
                End If
                Dim r As Rectangle = If(i < Grid.Columns.Count, Grid.GetColumnDisplayRectangle(i, False), Rectangle.Empty)
                box.Visible = r.Width > 0
                box.SetBounds(r.X, 0, r.Width, mFilterPanel.Height)
                box.BackColor = If(FilterBarStyle.BackColor.IsEmpty, SystemColors.Window, FilterBarStyle.BackColor)
            Next
        End Sub

        Private Sub Filter_DropDown(sender As Object, e As EventArgs)
            Dim box As ComboBox = DirectCast(sender, ComboBox)
            Dim c As C1DataColumn = DirectCast(box.Tag, C1DataColumn)
            RaiseEvent FilterButtonClick(Me, New ColEventArgs(c.Display, Columns.IndexOf(c)))
            box.Items.Clear()
            If Not c.FilterDropdown OrElse mTable Is Nothing Then Return
            Dim values As New SortedSet(Of String)
            For Each r As DataRow In mTable.Rows
                If r.RowState <> DataRowState.Deleted Then values.Add(c.FormatValue(r(c.DataField)))
            Next
            values.Remove("")
            box.Items.AddRange(values.ToArray())
        End Sub

        Private Sub Grid_Layout(sender As Object, e As EventArgs) Handles Grid.Scroll, Grid.ColumnWidthChanged, Grid.ColumnDisplayIndexChanged, Grid.SizeChanged, Grid.RowHeadersWidthChanged
            LayoutFilter()
        End Sub
#End Region

#Region " Views: Normal, GroupBy, Inverted, Form "
        Private ReadOnly Property AltView As Boolean
            Get
                Return mDataView = DataViewEnum.GroupBy OrElse mDataView = DataViewEnum.Inverted OrElse mDataView = DataViewEnum.Form
            End Get
        End Property

        ''' <summary>Shows the grid for the current view; the group-by, inverted and form views are rebuilt from the rows.</summary>
        Friend Sub RefreshView()
            AltGrid.Visible = AltView
            Grid.Visible = Not AltView
            mGroupArea.Visible = mDataView = DataViewEnum.GroupBy AndAlso mGroupByAreaVisible
            mGroupArea.Text = If(GroupedColumns.Count = 0, GroupByCaption, String.Join("  >  ", From c In GroupedColumns Select c.Caption))
            LayoutFilter()
            If AltView Then BuildAltView()
        End Sub

        ''' <summary>Grouping changed: groups open or closed again as the first grouped column's OutlineMode says.</summary>
        Friend Sub Regroup()
            mExpanded.Clear()
            RefreshView()
        End Sub

        Private Sub BuildAltView()
            Dim top As Integer = Math.Max(AltGrid.FirstDisplayedScrollingRowIndex, 0)
            AltGrid.Rows.Clear()
            AltGrid.Columns.Clear()
            Dim v As System.Data.DataView = View
            If v Is Nothing Then Return
            Dim shown As List(Of C1DataColumn) = (From c In Columns Where c.Display.Visible AndAlso c.GridColumn IsNot Nothing).ToList()
            If mDataView = DataViewEnum.GroupBy Then
                For Each c As C1DataColumn In shown
                    Dim i As Integer = AltGrid.Columns.Add(c.DataField, c.Caption)
                    AltGrid.Columns(i).Width = c.Display.Width
                    AltGrid.Columns(i).Tag = c
                    AltGrid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                If AltGrid.Columns.Count = 0 Then Return
                ' Rows keep their order inside each group; groups come in the order of their values.
                Dim keys As String() = (From i In Enumerable.Range(0, v.Count) Select GroupKey(i)).ToArray()
                Dim counts As Dictionary(Of String, Integer) = keys.GroupBy(Function(k) k).ToDictionary(Function(g) g.Key, Function(g) g.Count())
                Dim last As String = Nothing
                For Each i As Integer In Enumerable.Range(0, v.Count).OrderBy(Function(x) keys(x), StringComparer.CurrentCulture)
                    Dim k As String = keys(i)
                    If GroupedColumns.Count > 0 AndAlso k <> last Then
                        last = k
                        If Not mExpanded.ContainsKey(k) Then mExpanded(k) = GroupedColumns(0).GroupInfo.OutlineMode <> OutlineModeEnum.StartCollapsed
                        Dim h As DataGridViewRow = AltGrid.Rows(AltGrid.Rows.Add())
                        h.Tag = k
                        h.Cells(0).Value = If(mExpanded(k), "[-] ", "[+] ") & k & "  (" & counts(k).ToString() & ")"
                    End If
                    If GroupedColumns.Count = 0 OrElse mExpanded(k) Then
                        Dim r As DataGridViewRow = AltGrid.Rows(AltGrid.Rows.Add((From c In shown Select CObj(c.CellText(i))).ToArray()))
                        r.Tag = i
                    End If
                Next
            Else
                ' Inverted: one row per field and one column per record; Form: the current record only.
                Dim records As IEnumerable(Of Integer) = If(mDataView = DataViewEnum.Form, {Bookmark}.Where(Function(b) b >= 0), Enumerable.Range(0, v.Count))
                AltGrid.Columns.Add("Field", "")
                For Each b As Integer In records
                    AltGrid.Columns(AltGrid.Columns.Add("R" & b.ToString(), (b + 1).ToString())).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                For Each c As C1DataColumn In shown
                    Dim cells As New List(Of Object) From {c.Caption}
                    cells.AddRange(From b In records Select CObj(c.CellText(b)))
                    AltGrid.Rows.Add(cells.ToArray())
                Next
            End If
            If top < AltGrid.Rows.Count Then AltGrid.FirstDisplayedScrollingRowIndex = top
        End Sub

        Private Function GroupKey(row As Integer) As String
            Return String.Join(" - ", From c In GroupedColumns Select c.Caption & ": " & c.CellText(row))
        End Function

        Private Sub AltGrid_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles AltGrid.RowPrePaint
            Dim r As DataGridViewRow = AltGrid.Rows(e.RowIndex)
            If Not TypeOf r.Tag Is String Then Return
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, e.RowBounds)
            Using f As New Font(Font, FontStyle.Bold)
                e.Graphics.DrawString(CStr(r.Cells(0).Value), f, SystemBrushes.ControlText, e.RowBounds.X + AltGrid.RowHeadersWidth + 4, e.RowBounds.Y + 3)
            End Using
            e.Handled = True
        End Sub

        Private Sub AltGrid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles AltGrid.CellMouseClick
            If e.RowIndex < 0 OrElse e.RowIndex >= AltGrid.Rows.Count Then Return
            Dim tag As Object = AltGrid.Rows(e.RowIndex).Tag
            If TypeOf tag Is String Then
                mExpanded(CStr(tag)) = Not mExpanded(CStr(tag))
                BuildAltView()
            End If
        End Sub

        ''' <summary>A column header dropped on the group area groups the rows by that column.</summary>
        Private Sub AltGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles AltGrid.MouseUp
            If mDragColumn IsNot Nothing AndAlso mGroupArea.Visible AndAlso mGroupArea.Bounds.Contains(e.X + AltGrid.Left, e.Y + AltGrid.Top) Then GroupedColumns.Add(mDragColumn)
            mDragColumn = Nothing
        End Sub

        Private Sub AltGrid_CurrentCellChanged(sender As Object, e As EventArgs) Handles AltGrid.CurrentCellChanged
            If AltGrid.CurrentRow IsNot Nothing AndAlso TypeOf AltGrid.CurrentRow.Tag Is Integer Then Bookmark = CInt(AltGrid.CurrentRow.Tag)
        End Sub
#End Region

#Region " Selection, current row and events "
        Friend Sub ShowSelected(row As Integer)
            mSync = True
            Try
                If row < 0 Then
                    Grid.ClearSelection()
                ElseIf row < RowCount AndAlso row < Grid.Rows.Count Then
                    Grid.Rows(row).Selected = True
                End If
            Finally
                mSync = False
            End Try
        End Sub

        ''' <summary>Only the user's own selecting (mouse or keys) changes SelectedRows; moving rows from code does not.</summary>
        Private Sub Grid_SelectionChanged(sender As Object, e As EventArgs) Handles Grid.SelectionChanged, AltGrid.SelectionChanged
            If mSync OrElse (Control.MouseButtons = MouseButtons.None AndAlso Not mKeyDown) Then Return
            Dim g As DataGridView = DirectCast(sender, DataGridView)
            SelectedRows.Reload(From r In g.SelectedRows.Cast(Of DataGridViewRow)()
                                Where If(g Is Grid, r.Index < RowCount, TypeOf r.Tag Is Integer)
                                Select If(g Is Grid, r.Index, CInt(r.Tag)))
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs) Handles Grid.CurrentCellChanged
            If mEditing IsNot Nothing AndAlso Grid.CurrentCellAddress.Y <> mEditRow Then CommitRow()
            If Grid.CurrentCellAddress.Y >= 0 Then mRow = Grid.CurrentCellAddress.Y
            Grid.Invalidate()
            RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
        End Sub

        Private Sub Grid_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles Grid.CellValidating
            If Not Grid.IsCurrentCellInEditMode OrElse e.ColumnIndex >= Columns.Count Then Return
            Dim c As C1DataColumn = Columns(e.ColumnIndex)
            If CStr(e.FormattedValue) = c.CellText(e.RowIndex) Then Return
            Dim a As New BeforeColUpdateEventArgs(c.Display, e.ColumnIndex)
            EditColumn = c
            EditText = CStr(e.FormattedValue)
            Try
                RaiseEvent BeforeColUpdate(Me, a)
            Finally
                EditColumn = Nothing
            End Try
            If a.Cancel Then Grid.CancelEdit()
        End Sub

        Private Sub Grid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles Grid.DataError
            e.ThrowException = False
        End Sub

        Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid.KeyDown, AltGrid.KeyDown
            mKeyDown = True
            OnKeyDown(e)
            ' The Delete key deletes the one row picked with the row selector.
            If e.Handled OrElse e.KeyCode <> Keys.Delete OrElse sender IsNot Grid OrElse Not AllowDelete OrElse SelectedRows.Count <> 1 Then Return
            Bookmark = SelectedRows(0)
            Delete()
            e.Handled = True
            RaiseEvent AfterDelete(Me, EventArgs.Empty)
        End Sub

        Private Sub Grid_KeyUp(sender As Object, e As KeyEventArgs) Handles Grid.KeyUp, AltGrid.KeyUp
            mKeyDown = False
        End Sub

        Private Sub Grid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Grid.KeyPress, AltGrid.KeyPress
            OnKeyPress(e)
            If e.KeyChar = ChrW(0) Then e.Handled = True
        End Sub

        Private Sub Grid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles Grid.EditingControlShowing
            RemoveHandler e.Control.KeyPress, AddressOf Grid_KeyPress
            AddHandler e.Control.KeyPress, AddressOf Grid_KeyPress
        End Sub

        Private Sub Grid_MouseDown(sender As Object, e As MouseEventArgs) Handles Grid.MouseDown, AltGrid.MouseDown
            Dim g As DataGridView = DirectCast(sender, DataGridView)
            If Not g.ContainsFocus Then g.Focus()
            Dim h As DataGridView.HitTestInfo = g.HitTest(e.X, e.Y)
            mDragColumn = If(h.Type = DataGridViewHitTestType.ColumnHeader, TryCast(g.Columns(h.ColumnIndex).Tag, C1DataColumn), Nothing)
        End Sub

        Private Sub Child_MouseMove(sender As Object, e As MouseEventArgs) Handles Grid.MouseMove, AltGrid.MouseMove, mCaption.MouseMove
            Dim c As Control = DirectCast(sender, Control)
            OnMouseMove(New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta))
        End Sub

        Private Sub Child_MouseClick(sender As Object, e As MouseEventArgs) Handles Grid.MouseClick, AltGrid.MouseClick, mCaption.MouseClick
            Dim c As Control = DirectCast(sender, Control)
            OnMouseClick(New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta))
        End Sub

        Public Function PointAt(x As Integer, y As Integer) As PointAtEnum
            ' Only the caption, column headers, cells and row headers are told apart here. Row
            ' headers count as the data area, and the filter bar, group area and any other spot
            ' give NotInGrid. The library's PointAt returns values of their own for parts such as
            ' the record selectors and the filter bar.
            If mCaption.Visible AndAlso mCaption.Bounds.Contains(x, y) Then Return PointAtEnum.pointAtCaption
            Dim g As DataGridView = If(AltGrid.Visible, AltGrid, Grid)
            If g.Bounds.Contains(x, y) Then
                Select Case g.HitTest(x - g.Left, y - g.Top).Type
                    Case DataGridViewHitTestType.ColumnHeader
                        Return PointAtEnum.AtColumnHeader
                    Case DataGridViewHitTestType.Cell, DataGridViewHitTestType.RowHeader
                        Return PointAtEnum.AtDataArea
                End Select
            End If
            Return PointAtEnum.NotInGrid
        End Function

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If AltGrid.Visible Then AltGrid.Focus() Else Grid.Focus()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            Grid.BackgroundColor = BackColor
            AltGrid.BackgroundColor = BackColor
        End Sub

        Private Sub Grid_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles Grid.CellToolTipTextNeeded
            ' The event is raised with fresh arguments for every tooltip request, and nothing in
            ' this method reads the arguments back or sets e.ToolTipText. So whatever tip a
            ' handler sets is not shown; in the library, the tip text set in FetchCellTips is what
            ' the grid shows.
            RaiseEvent FetchCellTips(Me, New FetchCellTipsEventArgs)
        End Sub
#End Region

#Region " Styles and cell buttons "
        ''' <summary>Text cells of the current cell show a button when ButtonClick has a handler.</summary>
        Private Function HasButton(col As Integer, row As Integer) As Boolean
            ' The button shows on the current text cell of any column as soon as ButtonClick has a
            ' handler. In the library a cell button shows only in display columns whose Button
            ' property is set, whether or not the event is handled.
            Return ButtonClickEvent IsNot Nothing AndAlso col >= 0 AndAlso col < Columns.Count AndAlso
                Grid.CurrentCellAddress = New Point(col, row) AndAlso Columns(col).DataType Is GetType(String) AndAlso
                row < RowCount
        End Function

        ''' <summary>Draws a text with "&" as it is (Mono's cells take "&" as a mnemonic prefix), and the cell button.</summary>
        Private Sub Grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles Grid.CellPainting, AltGrid.CellPainting
            Dim text As String = TryCast(e.FormattedValue, String)
            Dim plain As Boolean = e.RowIndex >= 0 AndAlso text IsNot Nothing AndAlso text.Contains("&")
            Dim button As Boolean = sender Is Grid AndAlso HasButton(e.ColumnIndex, e.RowIndex)
            If Not plain AndAlso Not button Then Return
            e.Paint(e.ClipBounds, If(plain, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground, DataGridViewPaintParts.All))
            If plain Then
                Dim a As Integer = e.CellStyle.Alignment
                Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis Or
                    If((a And &H222) <> 0, TextFormatFlags.HorizontalCenter, If((a And &H444) <> 0, TextFormatFlags.Right, TextFormatFlags.Left)) Or
                    If((a And &H7) <> 0, TextFormatFlags.Top, If((a And &H700) <> 0, TextFormatFlags.Bottom, TextFormatFlags.VerticalCenter))
                Dim selected As Boolean = (e.State And DataGridViewElementStates.Selected) <> 0
                TextRenderer.DrawText(e.Graphics, text, e.CellStyle.Font, New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 2, e.CellBounds.Height - 2), If(selected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor), flags)
            End If
            If button Then
                Dim r As New Rectangle(e.CellBounds.Right - CellButtonWidth - 1, e.CellBounds.Y + 1, CellButtonWidth, e.CellBounds.Height - 3)
                ControlPaint.DrawButton(e.Graphics, r, ButtonState.Normal)
                TextRenderer.DrawText(e.Graphics, "...", Font, r, SystemColors.ControlText)
            End If
            e.Handled = True
        End Sub

        Private Sub Grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Grid.CellMouseClick
            If HasButton(e.ColumnIndex, e.RowIndex) AndAlso e.X >= Grid.Columns(e.ColumnIndex).Width - CellButtonWidth - 1 Then
                ' The click must not leave the cell being edited, or its old text would overwrite what the handler sets.
                If Grid.IsCurrentCellInEditMode Then
                    Grid.CancelEdit()
                    Grid.EndEdit()
                End If
                RaiseEvent ButtonClick(Me, New ColEventArgs(Columns(e.ColumnIndex).Display, e.ColumnIndex))
            End If
        End Sub

        Private Sub Grid_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles Grid.RowPrePaint
            mStyledRow = -1
        End Sub

        ''' <summary>The row's style: alternating colours, then what FetchRowStyle sets; asked once per row paint.</summary>
        Private Function RowStyle(row As Integer) As Style
            If row = mStyledRow Then Return mRowStyle
            Dim st As New Style With {.Font = Font, .ForeColor = ForeColor}
            If FocusedSplit.AlternatingRowStyle Then st.BackColor = If(row Mod 2 = 0, FocusedSplit.EvenRowStyle, FocusedSplit.OddRowStyle).BackColor
            If FetchRowStyles AndAlso row < RowCount Then RaiseEvent FetchRowStyle(Me, New FetchRowStyleEventArgs(row, st))
            mStyledRow = row
            mRowStyle = st
            Return st
        End Function

        Friend Function PrintStyle(row As Integer) As Style
            mStyledRow = -1
            Return RowStyle(row)
        End Function

        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles Grid.CellFormatting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= Columns.Count Then Return
            Dim dc As C1DisplayColumn = Columns(e.ColumnIndex).Display
            Dim st As Style = RowStyle(e.RowIndex)
            If dc.FetchStyle AndAlso e.RowIndex < RowCount Then
                Dim a As New FetchCellStyleEventArgs(e.RowIndex, e.ColumnIndex, st.Copy())
                RaiseEvent FetchCellStyle(Me, a)
                st = a.CellStyle
            End If
            If Not st.BackColor.IsEmpty Then e.CellStyle.BackColor = st.BackColor
            If Not st.ForeColor.IsEmpty Then e.CellStyle.ForeColor = st.ForeColor
            If st.Font IsNot Nothing Then e.CellStyle.Font = st.Font
            If Not SelectedStyle.BackColor.IsEmpty Then
                e.CellStyle.SelectionBackColor = SelectedStyle.BackColor
                e.CellStyle.SelectionForeColor = If(st.ForeColor.IsEmpty, ForeColor, st.ForeColor)
            End If
            Dim h As Integer = Array.IndexOf({AlignHorzEnum.Near, AlignHorzEnum.Center, AlignHorzEnum.Far}, dc.Style.HorizontalAlignment)
            If h >= 0 Then
                Dim v As Integer = Array.IndexOf({AlignVertEnum.Top, AlignVertEnum.Center, AlignVertEnum.Bottom}, dc.Style.VerticalAlignment)
                e.CellStyle.Alignment = CType(CInt(2 ^ (v * 4 + h)), DataGridViewContentAlignment)
            End If
        End Sub
#End Region

    End Class
End Namespace
