' Stand-in for ComponentOne's C1.Win.C1TrueDBGrid columns, split, styles, enums, event arguments and
' print settings, written for this project: only what its files call, used by the C1TrueDBGrid stand-in.
Namespace C1.Win.C1TrueDBGrid

    Public Enum DataViewEnum
        Normal
        Inverted
        Form
        GroupBy
        MultipleLines
        MultipleLinesFixed
    End Enum

    Public Enum PointAtEnum
        NotInGrid
        pointAtCaption
        AtColumnHeader
        AtDataArea
    End Enum

    ''' <summary>Which rows an export takes.</summary>
    Public Enum RowSelectorEnum
        AllRows = 0
        SelectedRows = 1
        CurrentRow = 2
    End Enum

    Public Enum CellTipEnum
        NoCellTips
        Floating
    End Enum

    ''' <summary>
    ''' Here this enum and the next two keep only the values this project uses, while the library's
    ''' VisualStyle, TabActionEnum and DirectionAfterEnterEnum have further members.
    ''' </summary>
    Public Enum VisualStyle
        Office2007Blue
    End Enum

    Public Enum TabActionEnum
        GridNavigation
    End Enum

    Public Enum DirectionAfterEnterEnum
        MoveNone
    End Enum

    Public Enum GradientModeEnum
        None
    End Enum

    Public Enum AlignHorzEnum
        General
        Near
        Center
        Far
    End Enum

    Public Enum AlignVertEnum
        Center
        Top
        Bottom
    End Enum

    Public Enum OutlineModeEnum
        StartExpanded
        StartCollapsed
    End Enum

    ''' <summary>Colours, font and alignment; empty values leave the grid's own.</summary>
    Public Class Style
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property GradientMode As GradientModeEnum
        Public Property HorizontalAlignment As AlignHorzEnum
        Public Property VerticalAlignment As AlignVertEnum

        Friend Function Copy() As Style
            Return DirectCast(MemberwiseClone(), Style)
        End Function
    End Class

    Public Class GroupInfo
        Public Property OutlineMode As OutlineModeEnum
    End Class

    ''' <summary>One field of the bound table; Text and Value read and write the grid's current row.</summary>
    Public Class C1DataColumn
        Private ReadOnly mGrid As C1TrueDBGrid
        Private mCaption As String
        Private mFilterText As String = ""
        Private mFormat As String = ""
        Friend ReadOnly Display As C1DisplayColumn
        Friend GridColumn As DataGridViewColumn
        Friend FilterBox As Control

        Friend Sub New(grid As C1TrueDBGrid, field As String)
            mGrid = grid
            DataField = field
            mCaption = field
            Display = New C1DisplayColumn(Me)
        End Sub

        Friend ReadOnly Property Grid As C1TrueDBGrid
            Get
                Return mGrid
            End Get
        End Property

        Public Property DataField As String
        Public Property DataType As Type = GetType(String)
        Public Property DataWidth As Integer
        Public Property FilterEscape As String = ""
        Public Property FilterDropdown As Boolean
        Public Property EnableDateTimeEditor As Boolean
        Public Property Tag As Object
        Public ReadOnly Property GroupInfo As New GroupInfo

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                If GridColumn IsNot Nothing Then GridColumn.HeaderText = value
            End Set
        End Property

        Public Property NumberFormat As String
            Get
                Return mFormat
            End Get
            Set(value As String)
                mFormat = If(value, "")
                If GridColumn IsNot Nothing Then GridColumn.DefaultCellStyle.Format = mFormat
            End Set
        End Property

        Public Property FilterText As String
            Get
                Return mFilterText
            End Get
            Set(value As String)
                value = If(value, "")
                If value = mFilterText Then Return
                mFilterText = value
                If FilterBox IsNot Nothing AndAlso FilterBox.Text <> value Then FilterBox.Text = value
                mGrid.ApplyFilter()
            End Set
        End Property

        Public Property Value As Object
            Get
                Return CellValue(mGrid.Bookmark)
            End Get
            Set(value As Object)
                mGrid.SetCell(mGrid.Bookmark, Me, value)
            End Set
        End Property

        ''' <summary>The current row's text; while the cell is being committed, the text typed in it.</summary>
        Public Property Text As String
            Get
                If mGrid.EditColumn Is Me Then Return mGrid.EditText
                Return CellText(mGrid.Bookmark)
            End Get
            Set(value As String)
                mGrid.SetCell(mGrid.Bookmark, Me, value)
            End Set
        End Property

        Public Function CellValue(row As Integer) As Object
            Dim drv As DataRowView = mGrid.RowView(row)
            If drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(DataField) Then Return DBNull.Value
            Return drv(DataField)
        End Function

        Public Function CellText(row As Integer) As String
            Return FormatValue(CellValue(row))
        End Function

        Friend Function FormatValue(v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If mFormat <> "" AndAlso TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(mFormat, Nothing)
            Return v.ToString()
        End Function
    End Class

    ''' <summary>How a column shows in the split: visibility, width, style and buttons.</summary>
    Public Class C1DisplayColumn
        Private mVisible As Boolean = True
        Private mWidth As Integer = 100
        Private mFilterButton As Boolean

        Friend Sub New(column As C1DataColumn)
            DataColumn = column
        End Sub

        Public ReadOnly Property DataColumn As C1DataColumn
        Public ReadOnly Property Style As New Style
        Public Property FetchStyle As Boolean
        Public Property Merge As Integer

        Public Property FilterButton As Boolean
            Get
                Return mFilterButton
            End Get
            Set(value As Boolean)
                mFilterButton = value
                DataColumn.Grid.LayoutFilter()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If DataColumn.GridColumn IsNot Nothing Then DataColumn.GridColumn.Visible = value
                DataColumn.Grid.RefreshView()
            End Set
        End Property

        Public Property Width As Integer
            Get
                If DataColumn.GridColumn IsNot Nothing Then Return DataColumn.GridColumn.Width
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                If DataColumn.GridColumn IsNot Nothing AndAlso value > 0 Then DataColumn.GridColumn.Width = value
            End Set
        End Property

        ''' <summary>Widens or narrows the column to its caption and the texts of the rows shown.</summary>
        Public Sub AutoSize()
            Dim c As C1DataColumn = DataColumn
            Dim w As Integer = TextRenderer.MeasureText(c.Caption, c.Grid.Font).Width
            For r As Integer = 0 To c.Grid.RowCount - 1
                w = Math.Max(w, TextRenderer.MeasureText(c.CellText(r), c.Grid.Font).Width)
            Next
            Width = w + 12
        End Sub
    End Class

    ''' <summary>Columns by index or field name. The grid's own list makes a column for a name it does
    ''' not know yet, so settings made before binding are kept by the column of that field.</summary>
    Public Class C1DataColumnCollection
        Inherits ObjectModel.Collection(Of C1DataColumn)
        Private ReadOnly mGrid As C1TrueDBGrid
        Private ReadOnly mCreate, mRegroup As Boolean

        Friend Sub New(grid As C1TrueDBGrid, create As Boolean, regroup As Boolean)
            mGrid = grid
            mCreate = create
            mRegroup = regroup
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As C1DataColumn
            Get
                For Each c As C1DataColumn In Me
                    If String.Equals(c.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                If Not mCreate Then Return Nothing
                Dim n As New C1DataColumn(mGrid, name)
                Items.Add(n)
                Return n
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As C1DataColumn)
            If mRegroup AndAlso Contains(item) Then Return
            MyBase.InsertItem(index, item)
            If mRegroup Then mGrid.Regroup()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If mRegroup Then mGrid.Regroup()
        End Sub
    End Class

    Public Class C1DisplayColumnCollection
        Inherits List(Of C1DisplayColumn)
        Private ReadOnly mGrid As C1TrueDBGrid

        Friend Sub New(grid As C1TrueDBGrid)
            mGrid = grid
            For Each c As C1DataColumn In grid.Columns
                Add(c.Display)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As C1DisplayColumn
            Get
                Return mGrid.Columns(name).Display
            End Get
        End Property

        Default Public Overloads ReadOnly Property Item(column As C1DataColumn) As C1DisplayColumn
            Get
                Return column.Display
            End Get
        End Property
    End Class

    ''' <summary>Bookmarks of the rows picked with the row selector, in ascending order.</summary>
    Public Class SelectedRowCollection
        Inherits ObjectModel.Collection(Of Integer)
        Private ReadOnly mGrid As C1TrueDBGrid

        Friend Sub New(grid As C1TrueDBGrid)
            mGrid = grid
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Integer)
            If Contains(item) OrElse item < 0 OrElse item >= mGrid.RowCount Then Return
            MyBase.InsertItem(index, item)
            mGrid.ShowSelected(item)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mGrid.ShowSelected(-1)
        End Sub

        Friend Sub Reload(rows As IEnumerable(Of Integer))
            Dim sorted As List(Of Integer) = rows.Distinct().OrderBy(Function(x) x).ToList()
            Items.Clear()
            For Each r As Integer In sorted
                Items.Add(r)
            Next
        End Sub
    End Class

    ''' <summary>The grid's one split: row styles, its display columns and cell bounds.</summary>
    Public Class Split
        Private ReadOnly mGrid As C1TrueDBGrid
        Private mAlternating As Boolean

        Friend Sub New(grid As C1TrueDBGrid)
            mGrid = grid
        End Sub

        Public ReadOnly Property OddRowStyle As New Style
        Public ReadOnly Property EvenRowStyle As New Style

        Public Property AlternatingRowStyle As Boolean
            Get
                Return mAlternating
            End Get
            Set(value As Boolean)
                mAlternating = value
                mGrid.Invalidate(True)
            End Set
        End Property

        ''' <summary>
        ''' Here a new list is built from the grid's Columns on every read, so adding, removing or
        ''' reordering its items changes nothing, while in the library DisplayColumns is the split's
        ''' own collection.
        ''' </summary>
        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
            Get
                Return New C1DisplayColumnCollection(mGrid)
            End Get
        End Property

        ''' <summary>The cell's rectangle in the grid control's client coordinates.</summary>
        Public Function GetCellBounds(row As Integer, col As Integer) As Rectangle
            Dim g As DataGridView = mGrid.Grid
            Dim r As Rectangle = g.GetCellDisplayRectangle(col, row, False)
            r.Offset(g.Location)
            Return r
        End Function
    End Class

    Public Class ColEventArgs
        Inherits EventArgs

        Friend Sub New(column As C1DisplayColumn, index As Integer)
            Me.Column = column
            ColIndex = index
        End Sub

        Public ReadOnly Property Column As C1DisplayColumn
        Public ReadOnly Property ColIndex As Integer
    End Class

    Public Class BeforeColUpdateEventArgs
        Inherits ColEventArgs

        Friend Sub New(column As C1DisplayColumn, index As Integer)
            MyBase.New(column, index)
        End Sub

        Public Property Cancel As Boolean
    End Class

    ''' <summary>
    ''' This is empty here, while the library's arguments carry the previous row and column as
    ''' LastRow and LastCol.
    ''' </summary>
    Public Class RowColChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' This is empty here, while the library's arguments let a handler set the tip text, CellTip,
    ''' for the cell under the pointer.
    ''' </summary>
    Public Class FetchCellTipsEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Row is the bookmark of the row being painted; CellStyle is applied to its cells.</summary>
    Public Class FetchRowStyleEventArgs
        Inherits EventArgs

        Friend Sub New(row As Integer, style As Style)
            Me.Row = row
            CellStyle = style
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property CellStyle As Style
    End Class

    Public Class FetchCellStyleEventArgs
        Inherits FetchRowStyleEventArgs

        Friend Sub New(row As Integer, col As Integer, style As Style)
            MyBase.New(row, style)
            Me.Col = col
        End Sub

        Public ReadOnly Property Col As Integer
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    ''' <summary>Page settings, header and footer of the grid's exports; \p and \P in them are the
    ''' page number and the page count.</summary>
    Public Class PrintInfo
        Public Enum PageBreaksEnum
            ClipAtMargin
        End Enum

        Public Enum FillEmptyEnum
            ExtendAll
        End Enum

        Public Enum RowHeightEnum
            StretchToFit
        End Enum

        Public Enum WrapTextEnum
            NoWrap
        End Enum

        Private mPageSettings As Printing.PageSettings

        Public Property PageSettings As Printing.PageSettings
            Get
                If mPageSettings Is Nothing Then mPageSettings = New Printing.PageSettings()
                Return mPageSettings
            End Get
            Set(value As Printing.PageSettings)
                mPageSettings = value
            End Set
        End Property

        ''' <summary>PageSettings.Landscape; with no printer installed Mono refuses to read it, so the value set is read directly.</summary>
        Friend ReadOnly Property Landscape As Boolean
            Get
                Try
                    Return PageSettings.Landscape
                Catch ex As Printing.InvalidPrinterException
                    Dim f As Reflection.FieldInfo = GetType(Printing.PageSettings).GetField("landscape", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Return f IsNot Nothing AndAlso Equals(f.GetValue(PageSettings), True)
                End Try
            End Get
        End Property

        Public Property PageHeader As String = ""
        Public Property PageFooter As String = ""
        Public Property UseGridColors As Boolean
        Public Property PrintEmptyGrid As Boolean
        Public Property PrintHorizontalSplits As Boolean
        Public Property RepeatColumnHeaders As Boolean
        Public Property RepeatColumnFooters As Boolean
        Public Property RepeatGridHeader As Boolean
        Public Property RepeatSplitHeaders As Boolean
        Public Property PageBreak As PageBreaksEnum
        Public Property FillAreaWidth As FillEmptyEnum
        Public Property VarRowHeight As RowHeightEnum
        Public Property WrapText As WrapTextEnum
    End Class

End Namespace
