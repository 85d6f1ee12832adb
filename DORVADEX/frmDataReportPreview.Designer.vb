<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataReportPreview
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataReportPreview))
        Me.menuForm = New System.Windows.Forms.MenuStrip()
        Me.menuOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuOutLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRules = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Preview = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.menuForm.SuspendLayout()
        CType(Me.C1Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Preview.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Preview.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuForm
        '
        Me.menuForm.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.menuForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOption})
        Me.menuForm.Location = New System.Drawing.Point(0, 0)
        Me.menuForm.Name = "menuForm"
        Me.menuForm.Size = New System.Drawing.Size(774, 24)
        Me.menuForm.TabIndex = 3
        Me.menuForm.Text = "MenuStrip1"
        '
        'menuOption
        '
        Me.menuOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOutLine, Me.menuRules})
        Me.menuOption.Name = "menuOption"
        Me.menuOption.Size = New System.Drawing.Size(60, 20)
        Me.menuOption.Text = "Opzioni"
        '
        'menuOutLine
        '
        Me.menuOutLine.Name = "menuOutLine"
        Me.menuOutLine.Size = New System.Drawing.Size(189, 22)
        Me.menuOutLine.Text = "Struttura documento"
        '
        'menuRules
        '
        Me.menuRules.Name = "menuRules"
        Me.menuRules.Size = New System.Drawing.Size(189, 22)
        Me.menuRules.Text = "Righelli"
        '
        'C1Preview
        '
        Me.C1Preview.AvailablePreviewActions = CType(1937243934, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.C1Preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Preview.Location = New System.Drawing.Point(0, 24)
        Me.C1Preview.Name = "C1Preview"
        '
        'C1Preview.PreviewOutlineView
        '
        Me.C1Preview.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Preview.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.C1Preview.PreviewOutlineView.Name = "OutlineView"
        Me.C1Preview.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.C1Preview.PreviewOutlineView.TabIndex = 0
        '
        'C1Preview.PreviewPane
        '
        Me.C1Preview.PreviewPane.IntegrateExternalTools = True
        Me.C1Preview.PreviewPane.TabIndex = 0
        '
        'C1Preview.PreviewTextSearchPanel
        '
        Me.C1Preview.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.C1Preview.PreviewTextSearchPanel.Location = New System.Drawing.Point(530, 0)
        Me.C1Preview.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(200, 240)
        Me.C1Preview.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.C1Preview.PreviewTextSearchPanel.Size = New System.Drawing.Size(200, 453)
        Me.C1Preview.PreviewTextSearchPanel.TabIndex = 0
        Me.C1Preview.PreviewTextSearchPanel.Visible = False
        '
        'C1Preview.PreviewThumbnailView
        '
        Me.C1Preview.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Preview.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.C1Preview.PreviewThumbnailView.Name = "ThumbnailView"
        Me.C1Preview.PreviewThumbnailView.Size = New System.Drawing.Size(165, 197)
        Me.C1Preview.PreviewThumbnailView.TabIndex = 0
        Me.C1Preview.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.C1Preview.Size = New System.Drawing.Size(774, 270)
        Me.C1Preview.TabIndex = 4
        Me.C1Preview.Text = "C1PrintPreviewControl1"
        '
        'C1Preview.ToolBars.File.Open
        '
        Me.C1Preview.ToolBars.File.Open.Image = CType(resources.GetObject("C1Preview.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.File.Open.Name = "btnFileOpen"
        Me.C1Preview.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.C1Preview.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.C1Preview.ToolBars.File.Open.ToolTipText = "Open File"
        Me.C1Preview.ToolBars.File.Open.Visible = False
        '
        'C1Preview.ToolBars.File.PageSetup
        '
        Me.C1Preview.ToolBars.File.PageSetup.Image = CType(resources.GetObject("C1Preview.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.C1Preview.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.C1Preview.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        '
        'C1Preview.ToolBars.File.Print
        '
        Me.C1Preview.ToolBars.File.Print.Image = CType(resources.GetObject("C1Preview.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.File.Print.Name = "btnPrint"
        Me.C1Preview.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.C1Preview.ToolBars.File.Print.ToolTipText = "Print"
        '
        'C1Preview.ToolBars.File.Reflow
        '
        Me.C1Preview.ToolBars.File.Reflow.Image = CType(resources.GetObject("C1Preview.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.File.Reflow.Name = "btnReflow"
        Me.C1Preview.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.C1Preview.ToolBars.File.Reflow.ToolTipText = "Reflow"
        '
        'C1Preview.ToolBars.File.Save
        '
        Me.C1Preview.ToolBars.File.Save.Image = CType(resources.GetObject("C1Preview.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.File.Save.Name = "btnFileSave"
        Me.C1Preview.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.C1Preview.ToolBars.File.Save.ToolTipText = "Save File"
        '
        'C1Preview.ToolBars.Navigation.GoFirst
        '
        Me.C1Preview.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("C1Preview.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.C1Preview.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.C1Preview.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        '
        'C1Preview.ToolBars.Navigation.GoLast
        '
        Me.C1Preview.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("C1Preview.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.C1Preview.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.C1Preview.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        '
        'C1Preview.ToolBars.Navigation.GoNext
        '
        Me.C1Preview.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("C1Preview.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.C1Preview.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.C1Preview.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        '
        'C1Preview.ToolBars.Navigation.GoPrev
        '
        Me.C1Preview.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("C1Preview.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.C1Preview.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.C1Preview.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        '
        'C1Preview.ToolBars.Navigation.HistoryNext
        '
        Me.C1Preview.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("C1Preview.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.C1Preview.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.C1Preview.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.C1Preview.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        '
        'C1Preview.ToolBars.Navigation.HistoryPrev
        '
        Me.C1Preview.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("C1Preview.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.C1Preview.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.C1Preview.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.C1Preview.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        '
        'C1Preview.ToolBars.Navigation.LblOfPages
        '
        Me.C1Preview.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.C1Preview.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(27, 22)
        Me.C1Preview.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.C1Preview.ToolBars.Navigation.LblOfPages.Text = "of 0"
        '
        'C1Preview.ToolBars.Navigation.LblPage
        '
        Me.C1Preview.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.C1Preview.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(32, 22)
        Me.C1Preview.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.C1Preview.ToolBars.Navigation.LblPage.Text = "Page"
        Me.C1Preview.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        'C1Preview.ToolBars.Page.Continuous
        '
        Me.C1Preview.ToolBars.Page.Continuous.Checked = True
        Me.C1Preview.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1Preview.ToolBars.Page.Continuous.Image = CType(resources.GetObject("C1Preview.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.C1Preview.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.C1Preview.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        '
        'C1Preview.ToolBars.Page.Facing
        '
        Me.C1Preview.ToolBars.Page.Facing.Image = CType(resources.GetObject("C1Preview.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.C1Preview.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.C1Preview.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        '
        'C1Preview.ToolBars.Page.FacingContinuous
        '
        Me.C1Preview.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("C1Preview.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.C1Preview.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.C1Preview.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        '
        'C1Preview.ToolBars.Page.Single
        '
        Me.C1Preview.ToolBars.Page.Single.Image = CType(resources.GetObject("C1Preview.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.C1Preview.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.C1Preview.ToolBars.Page.Single.ToolTipText = "Single Page View"
        '
        'C1Preview.ToolBars.Text.Find
        '
        Me.C1Preview.ToolBars.Text.Find.Image = CType(resources.GetObject("C1Preview.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Text.Find.Name = "btnFind"
        Me.C1Preview.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.C1Preview.ToolBars.Text.Find.ToolTipText = "Find Text"
        '
        'C1Preview.ToolBars.Text.Hand
        '
        Me.C1Preview.ToolBars.Text.Hand.Checked = True
        Me.C1Preview.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1Preview.ToolBars.Text.Hand.Image = CType(resources.GetObject("C1Preview.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.C1Preview.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.C1Preview.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        '
        'C1Preview.ToolBars.Text.SelectText
        '
        Me.C1Preview.ToolBars.Text.SelectText.Image = CType(resources.GetObject("C1Preview.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.C1Preview.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.C1Preview.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        '
        'C1Preview.ToolBars.Zoom.DropZoomFactor
        '
        Me.C1Preview.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.C1Preview.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 22)
        Me.C1Preview.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.C1Preview.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        '
        'C1Preview.ToolBars.Zoom.ZoomIn
        '
        Me.C1Preview.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("C1Preview.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.C1Preview.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.C1Preview.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        '
        'C1Preview.ToolBars.Zoom.ZoomInTool
        '
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("C1Preview.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(158, 22)
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
        Me.C1Preview.ToolBars.Zoom.ZoomInTool.ToolTipText = "Zoom In Tool"
        '
        'C1Preview.ToolBars.Zoom.ZoomOut
        '
        Me.C1Preview.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("C1Preview.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.C1Preview.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.C1Preview.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.C1Preview.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        '
        'C1Preview.ToolBars.Zoom.ZoomOutTool
        '
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("C1Preview.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(158, 22)
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
        Me.C1Preview.ToolBars.Zoom.ZoomOutTool.ToolTipText = "Zoom Out Tool"
        '
        'C1Preview.ToolBars.Zoom.ZoomTool
        '
        Me.C1Preview.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1Preview.ToolBars.Zoom.ZoomInTool, Me.C1Preview.ToolBars.Zoom.ZoomOutTool})
        Me.C1Preview.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("C1Preview.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.C1Preview.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1Preview.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.C1Preview.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
        Me.C1Preview.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.C1Preview.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        '
        'frmDataReportPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(774, 294)
        Me.Controls.Add(Me.C1Preview)
        Me.Controls.Add(Me.menuForm)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuForm
        Me.MinimizeBox = False
        Me.Name = "frmDataReportPreview"
        Me.ShowInTaskbar = False
        Me.Text = "Anteprima report"
        Me.menuForm.ResumeLayout(False)
        Me.menuForm.PerformLayout()
        CType(Me.C1Preview.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Preview.ResumeLayout(False)
        Me.C1Preview.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents menuForm As MenuStrip
    Friend WithEvents menuOption As ToolStripMenuItem
    Friend WithEvents menuOutLine As ToolStripMenuItem
    Friend WithEvents menuRules As ToolStripMenuItem
    Friend WithEvents C1Preview As C1.Win.C1Preview.C1PrintPreviewControl
End Class
