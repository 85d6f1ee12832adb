' Stand-in for ComponentOne's C1.C1Preview print document, written for this project: a plain renderer
' that lays out the page header, the body (texts and the grid's shown rows as a table, its caption row
' repeated on each page) and the page footer on pages of the chosen size, and prints them.
Namespace C1.C1Preview

    Public Class C1PageSettings
        Friend ReadOnly Settings As Printing.PageSettings

        Public Sub New(settings As Printing.PageSettings)
            Me.Settings = settings
            Try
                Landscape = settings.Landscape
            Catch ex As Exception
            End Try
            Color = True
        End Sub

        Public Property Landscape As Boolean
        Public Property Color As Boolean

        ''' <summary>Paper size in hundredths of an inch, A4 when no printer tells it.</summary>
        Friend Function PageSize() As Size
            Dim s As New Size(827, 1169)
            Try
                If Settings.PaperSize IsNot Nothing AndAlso Settings.PaperSize.Width > 0 Then s = New Size(Settings.PaperSize.Width, Settings.PaperSize.Height)
            Catch ex As Exception
            End Try
            Return If(Landscape, New Size(s.Height, s.Width), s)
        End Function
    End Class

    Public Class RenderPadding
        ''' <summary>Inches.</summary>
        Public Property Top As Double
        Public Property Bottom As Double
    End Class

    Public Class RenderStyle
        Public Property Font As Font
        ''' <summary>
        ''' The stub's RenderStyle has only Font and top and bottom Padding, and its drawing code
        ''' reads nothing else. ComponentOne's RenderStyle also offers text and back colors, borders
        ''' and alignment.
        ''' </summary>
        Public ReadOnly Property Padding As New RenderPadding
    End Class

    Public MustInherit Class RenderObject
        Public ReadOnly Property Style As New RenderStyle
    End Class

    ''' <summary>A text; in the page header and footer [PageNo] and [PageCount] become the page numbers.</summary>
    Public Class RenderText
        Inherits RenderObject
        Public Property Text As String = ""
    End Class

    ''' <summary>The shown columns and rows of a C1TrueDBGrid, drawn as a table.</summary>
    Public Class RenderC1Printable
        Inherits RenderObject
        Friend ReadOnly Grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        Public Sub New(printable As Object)
            Grid = DirectCast(printable, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        End Sub
    End Class

    Public Class RenderBody
        Public ReadOnly Property Children As New List(Of RenderObject)
    End Class

    Public Class DocumentInfo
        Public Property Title As String = ""
    End Class

    Public Class PageLayout
        Public Sub New(settings As C1PageSettings)
            PageSettings = settings
        End Sub

        Public Property PageSettings As C1PageSettings
        Public Property PageHeader As RenderObject
        Public Property PageFooter As RenderObject
    End Class

    Public Class PageLayouts
        Public Property [Default] As PageLayout
    End Class

    Public Class LongOperationEventArgs
        Inherits EventArgs

        Friend Sub New(complete As Double)
            Me.Complete = complete
        End Sub

        Public ReadOnly Property Complete As Double
    End Class

    ''' <summary>
    ''' C1PrintOptions has an empty body in this stub, so assigning C1PrintManager.PrintOptions
    ''' changes nothing when printing. ComponentOne's print options class carries settings that
    ''' affect how a document prints.
    ''' </summary>
    Public Class C1PrintOptions
    End Class

    Public Class C1PrintDocument
        Inherits System.ComponentModel.Component

        ''' <summary>One line of the body: its height and how it draws in a rectangle of the page.</summary>
        Private Class Band
            Public Height As Single
            Public Draw As Action(Of Graphics, RectangleF)
            Public Header As Band
        End Class

        Private ReadOnly mPages As New List(Of List(Of Band))
        Private ReadOnly mFonts As New Dictionary(Of Font, Font)

        Public Event DocumentStarting(sender As Object, e As EventArgs)
        Public Event DocumentEnded(sender As Object, e As EventArgs)
        Public Event LongOperation(sender As Object, e As LongOperationEventArgs)

        Public Property DoEvents As Boolean
        Public ReadOnly Property DocumentInfo As New DocumentInfo
        Public ReadOnly Property Body As New RenderBody
        Public ReadOnly Property PageLayouts As New PageLayouts

        Private ReadOnly Property Layout As PageLayout
            Get
                If PageLayouts.Default Is Nothing Then PageLayouts.Default = New PageLayout(New C1PageSettings(New Printing.PageSettings()))
                Return PageLayouts.Default
            End Get
        End Property

        ''' <summary>Hundredths of an inch.</summary>
        Friend ReadOnly Property PageSize As Size
            Get
                Return Layout.PageSettings.PageSize()
            End Get
        End Property

        Friend ReadOnly Property Landscape As Boolean
            Get
                Return Layout.PageSettings.Landscape
            End Get
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return mPages.Count
            End Get
        End Property

        Private Const Margin As Single = 50

        ''' <summary>A font sized in world units (hundredths of an inch), so it scales with the page drawing.</summary>
        Private Function WorldFont(f As Font) As Font
            If f Is Nothing Then f = SystemFonts.DefaultFont
            If Not mFonts.ContainsKey(f) Then mFonts(f) = New Font(f.FontFamily, f.SizeInPoints * 100 / 72, f.Style, GraphicsUnit.World)
            Return mFonts(f)
        End Function

        Private Function TextHeight(g As Graphics, o As RenderObject, text As String, width As Single) As Single
            Return g.MeasureString(If(text, "") & " ", WorldFont(o.Style.Font), CInt(width)).Height + CSng((o.Style.Padding.Top + o.Style.Padding.Bottom) * 100)
        End Function

        Private Sub DrawText(g As Graphics, o As RenderObject, text As String, r As RectangleF)
            r.Y += CSng(o.Style.Padding.Top * 100)
            g.DrawString(text, WorldFont(o.Style.Font), Brushes.Black, r)
        End Sub

        ''' <summary>Lays the body out on pages.</summary>
        Friend Sub Generate()
            RaiseEvent DocumentStarting(Me, EventArgs.Empty)
            mPages.Clear()
            Dim size As Size = PageSize
            Dim width As Single = size.Width - 2 * Margin
            Dim bands As New List(Of Band)
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                Dim head As Single = If(Layout.PageHeader Is Nothing, 0, TextHeight(g, Layout.PageHeader, "X", width))
                Dim foot As Single = If(Layout.PageFooter Is Nothing, 0, TextHeight(g, Layout.PageFooter, "X", width))
                Dim room As Single = size.Height - 2 * Margin - head - foot
                For Each o As RenderObject In Body.Children
                    If TypeOf o Is RenderText Then
                        Dim t As String = DirectCast(o, RenderText).Text
                        bands.Add(New Band With {.Height = TextHeight(g, o, t, width), .Draw = Sub(gr, r) DrawText(gr, o, t, r)})
                    ElseIf TypeOf o Is RenderC1Printable Then
                        bands.AddRange(TableBands(g, DirectCast(o, RenderC1Printable), width))
                    End If
                Next
                Dim page As List(Of Band) = Nothing, used As Single = 0
                For i As Integer = 0 To bands.Count - 1
                    Dim b As Band = bands(i)
                    If page Is Nothing OrElse (used + b.Height > room AndAlso page.Count > 0) Then
                        page = New List(Of Band)
                        mPages.Add(page)
                        used = 0
                        If b.Header IsNot Nothing AndAlso b.Header IsNot b Then
                            page.Add(b.Header)
                            used = b.Header.Height
                        End If
                        RaiseEvent LongOperation(Me, New LongOperationEventArgs(i / bands.Count))
                    End If
                    page.Add(b)
                    used += b.Height
                Next
            End Using
            If mPages.Count = 0 Then mPages.Add(New List(Of Band))
            RaiseEvent DocumentEnded(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The caption row and one band per shown row; columns take the grid's widths, narrowed to fit.</summary>
        Private Function TableBands(g As Graphics, o As RenderC1Printable, width As Single) As List(Of Band)
            Dim grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = o.Grid
            Dim cols As List(Of C1.Win.C1TrueDBGrid.C1DataColumn) = grid.PrintColumns()
            Dim font As Font = WorldFont(If(o.Style.Font, grid.Font))
            Dim bold As Font = WorldFont(New Font(grid.Font, FontStyle.Bold))
            Dim total As Single = Math.Max(1, cols.Sum(Function(c) c.Display.Width) * 100.0F / 96)
            Dim k As Single = Math.Min(1, width / total)
            Dim w As Single() = (From c In cols Select c.Display.Width * 100.0F / 96 * k).ToArray()
            Dim h As Single = font.GetHeight(g) + 8
            Dim fmt As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter, .LineAlignment = StringAlignment.Center}
            Dim drawRow As Action(Of Graphics, RectangleF, String(), Font, Color, Color) =
                Sub(gr, r, cells, f, fore, back)
                    Dim x As Single = r.X
                    For i As Integer = 0 To cells.Length - 1
                        Dim cell As New RectangleF(x, r.Y, w(i), h)
                        If Not back.IsEmpty Then Using b As New SolidBrush(back) : gr.FillRectangle(b, cell) : End Using
                        gr.DrawRectangle(Pens.Gray, cell.X, cell.Y, cell.Width, cell.Height)
                        cell.Inflate(-4, 0)
                        Using b As New SolidBrush(If(fore.IsEmpty, Color.Black, fore))
                            gr.DrawString(cells(i).Replace(vbCr, "").Replace(vbLf, " "), f, b, cell, fmt)
                        End Using
                        x += w(i)
                    Next
                End Sub
            Dim captions As String() = (From c In cols Select c.Caption).ToArray()
            Dim header As New Band With {.Height = h, .Draw = Sub(gr, r) drawRow(gr, r, captions, bold, Color.Black, Color.Gainsboro)}
            header.Header = header
            Dim bands As New List(Of Band) From {header}
            Dim rows As List(Of String()) = grid.PrintRows()
            For i As Integer = 0 To rows.Count - 1
                Dim cells As String() = rows(i)
                Dim st As C1.Win.C1TrueDBGrid.Style = grid.PrintStyle(i)
                Dim f As Font = If(st.Font IsNot Nothing AndAlso st.Font.Bold, bold, font)
                bands.Add(New Band With {.Height = h, .Header = header, .Draw = Sub(gr, r) drawRow(gr, r, cells, f, st.ForeColor, st.BackColor)})
            Next
            Return bands
        End Function

        ''' <summary>Draws a page in hundredths of an inch; the caller's transform scales them.</summary>
        Friend Sub DrawPage(g As Graphics, index As Integer)
            If index < 0 OrElse index >= mPages.Count Then Return
            Dim size As Size = PageSize
            Dim width As Single = size.Width - 2 * Margin
            ' In this stub, [PageNo] and [PageCount] are replaced only in the page header and
            ' footer texts, so a body RenderText shows these tags literally. ComponentOne
            ' evaluates these tags in document text wherever they appear.
            Dim number As Func(Of RenderObject, String) = Function(o) DirectCast(o, RenderText).Text.Replace("[PageNo]", (index + 1).ToString()).Replace("[PageCount]", mPages.Count.ToString())
            Dim y As Single = Margin
            If TypeOf Layout.PageHeader Is RenderText Then
                DrawText(g, Layout.PageHeader, number(Layout.PageHeader), New RectangleF(Margin, y, width, size.Height))
                y += TextHeight(g, Layout.PageHeader, "X", width)
            End If
            For Each b As Band In mPages(index)
                b.Draw(g, New RectangleF(Margin, y, width, b.Height))
                y += b.Height
            Next
            If TypeOf Layout.PageFooter Is RenderText Then
                Dim h As Single = TextHeight(g, Layout.PageFooter, "X", width)
                DrawText(g, Layout.PageFooter, number(Layout.PageFooter), New RectangleF(Margin, size.Height - Margin - h, width, h))
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each f As Font In mFonts.Values
                    f.Dispose()
                Next
                mFonts.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Prints a C1PrintDocument's pages through a PrintDocument.</summary>
    Public Class C1PrintManager
        Public Property Document As Object
        Public Property PrintOptions As C1PrintOptions

        Public Function Print(printerSettings As Printing.PrinterSettings, pageSettings As Printing.PageSettings) As Boolean
            Dim doc As C1PrintDocument = DirectCast(Document, C1PrintDocument)
            If doc.PageCount = 0 Then doc.Generate()
            Dim n As Integer = 0
            Using pd As New Printing.PrintDocument
                pd.PrinterSettings = printerSettings
                pd.DefaultPageSettings = pageSettings
                pd.DefaultPageSettings.Landscape = doc.Landscape
                pd.DocumentName = doc.DocumentInfo.Title
                AddHandler pd.PrintPage, Sub(s As Object, e As Printing.PrintPageEventArgs)
                                             e.Graphics.PageUnit = GraphicsUnit.Pixel
                                             e.Graphics.ScaleTransform(e.Graphics.DpiX / 100, e.Graphics.DpiY / 100)
                                             doc.DrawPage(e.Graphics, n)
                                             n += 1
                                             e.HasMorePages = n < doc.PageCount
                                         End Sub
                pd.Print()
            End Using
            Return True
        End Function
    End Class

End Namespace
