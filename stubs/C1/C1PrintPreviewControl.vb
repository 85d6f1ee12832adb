' Stand-in for ComponentOne's C1.Win.C1Preview preview control, written for this project: a toolbar
' (print, page and zoom buttons), a pane that paints the C1PrintDocument's pages one under the other,
' and a page list shown as the navigation panel. Designer-set parts keep their values.
Namespace C1.Win.C1Preview

    ''' <summary>
    ''' Only Custom is defined here, and the pane shown never reads ZoomMode; the library's enum
    ''' also has modes that fit pages to the window.
    ''' </summary>
    Public Enum ZoomModeEnum
        Custom
    End Enum

    <Flags>
    Public Enum C1PreviewActionFlags
        None = 0
    End Enum

    Public Class FileToolBar
        ''' <summary>
        ''' Open, PageSetup and Save get no click handler here and do nothing, while in the library
        ''' they open a document, the page setup dialog and a save dialog.
        ''' </summary>
        Public ReadOnly Open As New ToolStripButton, PageSetup As New ToolStripButton, Print As New ToolStripButton, Reflow As New ToolStripButton, Save As New ToolStripButton
    End Class

    Public Class NavigationToolBar
        Public ReadOnly GoFirst As New ToolStripButton, GoPrev As New ToolStripButton, GoNext As New ToolStripButton, GoLast As New ToolStripButton
        ''' <summary>
        ''' The history buttons get no handler here and do nothing, while in the library they step
        ''' back and forth through the pages visited.
        ''' </summary>
        Public ReadOnly HistoryPrev As New ToolStripButton, HistoryNext As New ToolStripButton
        Public ReadOnly LblPage As New ToolStripLabel, LblOfPages As New ToolStripLabel
        Public ToolTipPageNo As Object
    End Class

    Public Class PageToolBar
        ''' <summary>
        ''' These get no handler here. The pane always shows one continuous column of pages, while
        ''' the library switches between single, continuous and facing layouts.
        ''' </summary>
        Public ReadOnly [Single] As New ToolStripButton, Continuous As New ToolStripButton, Facing As New ToolStripButton, FacingContinuous As New ToolStripButton
    End Class

    Public Class TextToolBar
        ''' <summary>
        ''' Hand, SelectText and Find do nothing here, while in the library they pan the page,
        ''' select text and search it.
        ''' </summary>
        Public ReadOnly Hand As New ToolStripButton, SelectText As New ToolStripButton, Find As New ToolStripButton
    End Class

    Public Class ZoomToolBar
        Public ReadOnly ZoomIn As New ToolStripButton, ZoomOut As New ToolStripButton, DropZoomFactor As New ToolStripDropDownButton
        Public ReadOnly ZoomTool As New ToolStripDropDownButton, ZoomInTool As New ToolStripMenuItem, ZoomOutTool As New ToolStripMenuItem
        Public ToolTipZoomFactor As Object
    End Class

    Public Class PreviewToolBars
        Public ReadOnly File As New FileToolBar, Navigation As New NavigationToolBar, Page As New PageToolBar, Text As New TextToolBar, Zoom As New ZoomToolBar
    End Class

    ''' <summary>
    ''' Here this is an empty panel that is never added to the control, so no thumbnails appear,
    ''' unlike the library's thumbnail view.
    ''' </summary>
    Public Class C1PreviewThumbnailView
        Inherits Panel
        Public Property UseImageAsThumbnail As Boolean
    End Class

    ''' <summary>Paints the document's pages one under the other at ZoomFactor.</summary>
    Public Class C1PreviewPane
        Inherits ScrollableControl
        Implements System.ComponentModel.ISupportInitialize

        Private mDocument As C1.C1Preview.C1PrintDocument
        Private mZoom As Double = 1
        Private Const Gap As Integer = 12

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = Color.DimGray
        End Sub

        Public Property IntegrateExternalTools As Boolean
        Public Property ShowRulers As Integer
        Public Property ZoomMode As ZoomModeEnum
        Public Property PrinterSettings As Printing.PrinterSettings
        Public Property PrintOptions As New C1.C1Preview.C1PrintOptions

        Public Property ZoomFactor As Double
            Get
                Return mZoom
            End Get
            Set(value As Double)
                mZoom = Math.Max(0.1, Math.Min(8, value))
                LayoutPages()
            End Set
        End Property

        Friend Property Document As C1.C1Preview.C1PrintDocument
            Get
                Return mDocument
            End Get
            Set(value As C1.C1Preview.C1PrintDocument)
                mDocument = value
                If value IsNot Nothing Then value.Generate()
                LayoutPages()
            End Set
        End Property

        ''' <summary>Pixels per hundredth of an inch.</summary>
        Private ReadOnly Property PixelsPerUnit As Single
            Get
                Return CSng(mZoom * 96 / 100)
            End Get
        End Property

        Private Function PageRect(index As Integer) As Rectangle
            Dim s As Size = mDocument.PageSize
            Dim w As Integer = CInt(s.Width * PixelsPerUnit), h As Integer = CInt(s.Height * PixelsPerUnit)
            Return New Rectangle(Math.Max(Gap, (ClientSize.Width - w) \ 2) + AutoScrollPosition.X, Gap + index * (h + Gap) + AutoScrollPosition.Y, w, h)
        End Function

        Private Sub LayoutPages()
            If mDocument IsNot Nothing Then
                Dim r As Rectangle = PageRect(0)
                AutoScrollMinSize = New Size(r.Width + 2 * Gap, mDocument.PageCount * (r.Height + Gap) + Gap)
            End If
            Invalidate()
        End Sub

        Friend Sub GoToPage(index As Integer)
            If mDocument Is Nothing Then Return
            index = Math.Max(0, Math.Min(mDocument.PageCount - 1, index))
            AutoScrollPosition = New Point(-AutoScrollPosition.X, PageRect(index).Y - AutoScrollPosition.Y - Gap)
            Invalidate()
        End Sub

        Friend ReadOnly Property CurrentPage As Integer
            Get
                If mDocument Is Nothing Then Return 0
                Return Math.Min(mDocument.PageCount - 1, -AutoScrollPosition.Y \ Math.Max(1, PageRect(0).Height + Gap))
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDocument Is Nothing Then Return
            For i As Integer = 0 To mDocument.PageCount - 1
                Dim r As Rectangle = PageRect(i)
                If Not r.IntersectsWith(e.ClipRectangle) Then Continue For
                e.Graphics.FillRectangle(Brushes.Black, r.X + 3, r.Y + 3, r.Width, r.Height)
                e.Graphics.FillRectangle(Brushes.White, r)
                Dim state As Drawing2D.GraphicsState = e.Graphics.Save()
                e.Graphics.SetClip(r)
                e.Graphics.TranslateTransform(r.X, r.Y)
                e.Graphics.ScaleTransform(PixelsPerUnit, PixelsPerUnit)
                mDocument.DrawPage(e.Graphics, i)
                e.Graphics.Restore(state)
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1PrintPreviewControl
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly mStrip As New ToolStrip
        Private ReadOnly mNavigation As New Panel
        Private mDocument As Object

        Public ReadOnly Property ToolBars As New PreviewToolBars
        Public ReadOnly Property PreviewPane As New C1PreviewPane
        ''' <summary>
        ''' Here this holds a plain list with one entry per page, not the document's outline as in
        ''' the library.
        ''' </summary>
        Public ReadOnly Property PreviewOutlineView As New ListBox
        Public ReadOnly Property PreviewTextSearchPanel As New Panel
        Public ReadOnly Property PreviewThumbnailView As New C1PreviewThumbnailView
        ''' <summary>
        ''' Only None is defined, and the value set here neither hides nor disables any button,
        ''' while the library uses these flags to choose which preview actions are offered.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags
        ''' <summary>
        ''' Here this is only stored, and the control has no status bar, while the library's preview
        ''' shows one when this is set.
        ''' </summary>
        Public Property StatusBarVisible As Boolean

        Public Sub New()
            With ToolBars
                mStrip.Items.AddRange(New ToolStripItem() {.File.Open, .File.Save, .File.PageSetup, .File.Print, .File.Reflow, New ToolStripSeparator,
                    .Navigation.GoFirst, .Navigation.GoPrev, .Navigation.LblPage, .Navigation.LblOfPages, .Navigation.GoNext, .Navigation.GoLast,
                    .Navigation.HistoryPrev, .Navigation.HistoryNext, New ToolStripSeparator, .Page.Single, .Page.Continuous, .Page.Facing,
                    .Page.FacingContinuous, New ToolStripSeparator, .Text.Hand, .Text.SelectText, .Text.Find, New ToolStripSeparator,
                    .Zoom.ZoomOut, .Zoom.ZoomIn, .Zoom.DropZoomFactor, .Zoom.ZoomTool})
                For Each z As Integer In {50, 75, 100, 150, 200}
                    .Zoom.DropZoomFactor.DropDownItems.Add(z.ToString() & "%", Nothing, Sub(s, e) PreviewPane.ZoomFactor = z / 100)
                Next
                AddHandler .File.Print.Click, Sub(s, e) Print()
                AddHandler .File.Reflow.Click, Sub(s, e) Document = mDocument
                AddHandler .Navigation.GoFirst.Click, Sub(s, e) PreviewPane.GoToPage(0)
                AddHandler .Navigation.GoPrev.Click, Sub(s, e) PreviewPane.GoToPage(PreviewPane.CurrentPage - 1)
                AddHandler .Navigation.GoNext.Click, Sub(s, e) PreviewPane.GoToPage(PreviewPane.CurrentPage + 1)
                AddHandler .Navigation.GoLast.Click, Sub(s, e) PreviewPane.GoToPage(Integer.MaxValue)
                AddHandler .Zoom.ZoomIn.Click, Sub(s, e) PreviewPane.ZoomFactor *= 1.25
                AddHandler .Zoom.ZoomOut.Click, Sub(s, e) PreviewPane.ZoomFactor /= 1.25
                AddHandler .Zoom.ZoomInTool.Click, Sub(s, e) PreviewPane.ZoomFactor *= 1.25
                AddHandler .Zoom.ZoomOutTool.Click, Sub(s, e) PreviewPane.ZoomFactor /= 1.25
            End With
            AddHandler PreviewOutlineView.SelectedIndexChanged, Sub(s, e) PreviewPane.GoToPage(PreviewOutlineView.SelectedIndex)
            PreviewPane.Dock = DockStyle.Fill
            mNavigation.Dock = DockStyle.Left
            mNavigation.Width = 165
            mNavigation.Visible = False
            mNavigation.Controls.Add(PreviewOutlineView)
            PreviewTextSearchPanel.Dock = DockStyle.Right
            PreviewTextSearchPanel.Visible = False
            mStrip.Dock = DockStyle.Top
            Controls.AddRange({PreviewPane, mNavigation, PreviewTextSearchPanel, mStrip})
        End Sub

        Public Property NavigationPanelVisible As Boolean
            Get
                Return mNavigation.Visible
            End Get
            Set(value As Boolean)
                mNavigation.Visible = value
            End Set
        End Property

        Public Property TextSearchPanelVisible As Boolean
            Get
                Return PreviewTextSearchPanel.Visible
            End Get
            Set(value As Boolean)
                PreviewTextSearchPanel.Visible = value
            End Set
        End Property

        ''' <summary>The C1PrintDocument shown; setting it lays the document out on pages.</summary>
        Public Property Document As Object
            Get
                Return mDocument
            End Get
            Set(value As Object)
                mDocument = value
                PreviewPane.Document = TryCast(value, C1.C1Preview.C1PrintDocument)
                Dim count As Integer = If(PreviewPane.Document Is Nothing, 0, PreviewPane.Document.PageCount)
                ToolBars.Navigation.LblOfPages.Text = "/ " & count.ToString()
                PreviewOutlineView.Items.Clear()
                For i As Integer = 1 To count
                    PreviewOutlineView.Items.Add(ToolBars.Navigation.LblPage.Text & " " & i.ToString())
                Next
            End Set
        End Property

        ''' <summary>
        ''' Here this prints at once with PreviewPane.PrinterSettings, or a new default
        ''' PrinterSettings when none is set, without the print dialog that the library's Print
        ''' button shows.
        ''' </summary>
        Private Sub Print()
            If PreviewPane.Document Is Nothing Then Return
            Try
                Dim settings As Printing.PrinterSettings = If(PreviewPane.PrinterSettings, New Printing.PrinterSettings())
                Call New C1.C1Preview.C1PrintManager With {.Document = PreviewPane.Document}.Print(settings, settings.DefaultPageSettings)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

        ''' <summary>Buttons whose image the designer did not give show their tooltip as text.</summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            For Each item As ToolStripItem In mStrip.Items
                If item.Image Is Nothing AndAlso item.Text = "" Then
                    item.Text = item.ToolTipText
                    item.DisplayStyle = ToolStripItemDisplayStyle.Text
                End If
            Next
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
