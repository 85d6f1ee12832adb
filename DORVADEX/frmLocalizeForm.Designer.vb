<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizeForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocalizeForm))
        Me.panCmd = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.LanguagueDes = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.LanguageID = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
        Me.cmdClose = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.cmdSave = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.tgData = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.menuTgData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tgmenu_ClearFilterbar = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_Separator05 = New System.Windows.Forms.ToolStripSeparator
        Me.tgmenu_AllowSortOff = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_AllowSortOn = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_Separator10 = New System.Windows.Forms.ToolStripSeparator
        Me.tgmenu_ViewNormal = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_ViewInverted = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_Separator30 = New System.Windows.Forms.ToolStripSeparator
        Me.tgmenu_ViewGroupBy = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_GroupExpand = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_GroupCollapse = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_Separator20 = New System.Windows.Forms.ToolStripSeparator
        Me.tgmenu_ColsSizeAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_ColsSizeEqual = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_Separator40 = New System.Windows.Forms.ToolStripSeparator
        Me.tgmenu_SelCols = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_HideSelCols = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_ColsOpenAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tgmenu_Separator50 = New System.Windows.Forms.ToolStripSeparator
        Me.tgmenu_SelRows = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.panCmd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCmd.SuspendLayout()
        CType(Me.LanguageID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuTgData.SuspendLayout()
        Me.SuspendLayout()
        '
        'panCmd
        '
        Me.panCmd.Controls.Add(Me.LanguagueDes)
        Me.panCmd.Controls.Add(Me.LanguageID)
        Me.panCmd.Controls.Add(Me.cmdClose)
        Me.panCmd.Controls.Add(Me.cmdSave)
        Me.panCmd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panCmd.Location = New System.Drawing.Point(0, 477)
        Me.panCmd.Name = "panCmd"
        Me.panCmd.Size = New System.Drawing.Size(869, 37)
        Me.panCmd.TabIndex = 0
        '
        'LanguagueDes
        '
        Me.LanguagueDes.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitleControl
        Me.LanguagueDes.Location = New System.Drawing.Point(97, 9)
        Me.LanguagueDes.Name = "LanguagueDes"
        Me.LanguagueDes.Size = New System.Drawing.Size(69, 25)
        Me.LanguagueDes.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.LanguagueDes.TabIndex = 7
        Me.LanguagueDes.Values.Text = "Italiano"
        '
        'LanguageID
        '
        Me.LanguageID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageID.DropDownWidth = 70
        Me.LanguageID.Location = New System.Drawing.Point(12, 9)
        Me.LanguageID.Name = "LanguageID"
        Me.LanguageID.Size = New System.Drawing.Size(70, 22)
        Me.LanguageID.TabIndex = 2
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(322, 6)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 25)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Values.Text = "Close"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(226, 6)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 25)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Values.Text = "Save"
        '
        'tgData
        '
        Me.tgData.AllowDelete = True
        Me.tgData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tgData.Caption = "Click HERE for grid options"
        Me.tgData.CaptionHeight = 34
        Me.tgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tgData.EmptyRows = True
        Me.tgData.FilterBar = True
        Me.tgData.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgData.Images.Add(CType(resources.GetObject("tgData.Images"), System.Drawing.Image))
        Me.tgData.Location = New System.Drawing.Point(0, 0)
        Me.tgData.Name = "tgData"
        Me.tgData.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgData.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgData.PreviewInfo.ZoomFactor = 75
        Me.tgData.PrintInfo.PageSettings = CType(resources.GetObject("tgData.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgData.Size = New System.Drawing.Size(869, 477)
        Me.tgData.TabIndex = 1
        Me.tgData.Text = "C1TrueDBGrid1"
        Me.tgData.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tgData.PropBag = resources.GetString("tgData.PropBag")
        '
        'menuTgData
        '
        Me.menuTgData.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.menuTgData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tgmenu_ClearFilterbar, Me.tgmenu_Separator05, Me.tgmenu_AllowSortOff, Me.tgmenu_AllowSortOn, Me.tgmenu_Separator10, Me.tgmenu_ViewNormal, Me.tgmenu_ViewInverted, Me.tgmenu_Separator30, Me.tgmenu_ViewGroupBy, Me.tgmenu_GroupExpand, Me.tgmenu_GroupCollapse, Me.tgmenu_Separator20, Me.tgmenu_ColsSizeAuto, Me.tgmenu_ColsSizeEqual, Me.tgmenu_Separator40, Me.tgmenu_SelCols, Me.tgmenu_HideSelCols, Me.tgmenu_ColsOpenAll, Me.tgmenu_Separator50, Me.tgmenu_SelRows})
        Me.menuTgData.Name = "menuGridCaption"
        Me.menuTgData.Size = New System.Drawing.Size(371, 348)
        '
        'tgmenu_ClearFilterbar
        '
        Me.tgmenu_ClearFilterbar.Image = CType(resources.GetObject("tgmenu_ClearFilterbar.Image"), System.Drawing.Image)
        Me.tgmenu_ClearFilterbar.Name = "tgmenu_ClearFilterbar"
        Me.tgmenu_ClearFilterbar.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ClearFilterbar.Tag = "ClearFilterbar"
        Me.tgmenu_ClearFilterbar.Text = "Clear filter"
        '
        'tgmenu_Separator05
        '
        Me.tgmenu_Separator05.Name = "tgmenu_Separator05"
        Me.tgmenu_Separator05.Size = New System.Drawing.Size(367, 6)
        '
        'tgmenu_AllowSortOff
        '
        Me.tgmenu_AllowSortOff.Image = CType(resources.GetObject("tgmenu_AllowSortOff.Image"), System.Drawing.Image)
        Me.tgmenu_AllowSortOff.Name = "tgmenu_AllowSortOff"
        Me.tgmenu_AllowSortOff.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_AllowSortOff.Tag = "AllowSortOff"
        Me.tgmenu_AllowSortOff.Text = "Disable heading sort on click"
        '
        'tgmenu_AllowSortOn
        '
        Me.tgmenu_AllowSortOn.Name = "tgmenu_AllowSortOn"
        Me.tgmenu_AllowSortOn.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_AllowSortOn.Tag = "AllowSortOn"
        Me.tgmenu_AllowSortOn.Text = "Enable heading sort on clicDisable heading sort on click"
        '
        'tgmenu_Separator10
        '
        Me.tgmenu_Separator10.Name = "tgmenu_Separator10"
        Me.tgmenu_Separator10.Size = New System.Drawing.Size(367, 6)
        '
        'tgmenu_ViewNormal
        '
        Me.tgmenu_ViewNormal.Image = CType(resources.GetObject("tgmenu_ViewNormal.Image"), System.Drawing.Image)
        Me.tgmenu_ViewNormal.Name = "tgmenu_ViewNormal"
        Me.tgmenu_ViewNormal.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ViewNormal.Tag = "ViewNormal"
        Me.tgmenu_ViewNormal.Text = "Normal view"
        '
        'tgmenu_ViewInverted
        '
        Me.tgmenu_ViewInverted.Name = "tgmenu_ViewInverted"
        Me.tgmenu_ViewInverted.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ViewInverted.Tag = "ViewInverted"
        Me.tgmenu_ViewInverted.Text = "Inverted view"
        '
        'tgmenu_Separator30
        '
        Me.tgmenu_Separator30.Name = "tgmenu_Separator30"
        Me.tgmenu_Separator30.Size = New System.Drawing.Size(367, 6)
        '
        'tgmenu_ViewGroupBy
        '
        Me.tgmenu_ViewGroupBy.Image = CType(resources.GetObject("tgmenu_ViewGroupBy.Image"), System.Drawing.Image)
        Me.tgmenu_ViewGroupBy.Name = "tgmenu_ViewGroupBy"
        Me.tgmenu_ViewGroupBy.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ViewGroupBy.Tag = "ViewGroupBy"
        Me.tgmenu_ViewGroupBy.Text = "Group view"
        '
        'tgmenu_GroupExpand
        '
        Me.tgmenu_GroupExpand.Name = "tgmenu_GroupExpand"
        Me.tgmenu_GroupExpand.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_GroupExpand.Tag = "GroupExpand"
        Me.tgmenu_GroupExpand.Text = "Expand groups"
        '
        'tgmenu_GroupCollapse
        '
        Me.tgmenu_GroupCollapse.Name = "tgmenu_GroupCollapse"
        Me.tgmenu_GroupCollapse.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_GroupCollapse.Tag = "GroupCollapse"
        Me.tgmenu_GroupCollapse.Text = "Collapse groups"
        '
        'tgmenu_Separator20
        '
        Me.tgmenu_Separator20.Name = "tgmenu_Separator20"
        Me.tgmenu_Separator20.Size = New System.Drawing.Size(367, 6)
        '
        'tgmenu_ColsSizeAuto
        '
        Me.tgmenu_ColsSizeAuto.Image = CType(resources.GetObject("tgmenu_ColsSizeAuto.Image"), System.Drawing.Image)
        Me.tgmenu_ColsSizeAuto.Name = "tgmenu_ColsSizeAuto"
        Me.tgmenu_ColsSizeAuto.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ColsSizeAuto.Tag = "ColsSizeAuto"
        Me.tgmenu_ColsSizeAuto.Text = "Size columns by content"
        '
        'tgmenu_ColsSizeEqual
        '
        Me.tgmenu_ColsSizeEqual.Name = "tgmenu_ColsSizeEqual"
        Me.tgmenu_ColsSizeEqual.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ColsSizeEqual.Tag = "ColsSizeEqual"
        Me.tgmenu_ColsSizeEqual.Text = "Size columns equal"
        '
        'tgmenu_Separator40
        '
        Me.tgmenu_Separator40.Name = "tgmenu_Separator40"
        Me.tgmenu_Separator40.Size = New System.Drawing.Size(367, 6)
        '
        'tgmenu_SelCols
        '
        Me.tgmenu_SelCols.Image = CType(resources.GetObject("tgmenu_SelCols.Image"), System.Drawing.Image)
        Me.tgmenu_SelCols.Name = "tgmenu_SelCols"
        Me.tgmenu_SelCols.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_SelCols.Tag = "SelCols"
        Me.tgmenu_SelCols.Text = "Select all columns"
        '
        'tgmenu_HideSelCols
        '
        Me.tgmenu_HideSelCols.Name = "tgmenu_HideSelCols"
        Me.tgmenu_HideSelCols.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_HideSelCols.Tag = "HideSelCols"
        Me.tgmenu_HideSelCols.Text = "Hide selected columns"
        '
        'tgmenu_ColsOpenAll
        '
        Me.tgmenu_ColsOpenAll.Name = "tgmenu_ColsOpenAll"
        Me.tgmenu_ColsOpenAll.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_ColsOpenAll.Tag = "ColsOpenAll"
        Me.tgmenu_ColsOpenAll.Text = "Open all columns"
        '
        'tgmenu_Separator50
        '
        Me.tgmenu_Separator50.Name = "tgmenu_Separator50"
        Me.tgmenu_Separator50.Size = New System.Drawing.Size(367, 6)
        '
        'tgmenu_SelRows
        '
        Me.tgmenu_SelRows.Name = "tgmenu_SelRows"
        Me.tgmenu_SelRows.Size = New System.Drawing.Size(370, 22)
        Me.tgmenu_SelRows.Tag = "SelRows"
        Me.tgmenu_SelRows.Text = "Select all rows"
        '
        'frmLocalizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(869, 514)
        Me.Controls.Add(Me.tgData)
        Me.Controls.Add(Me.panCmd)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmLocalizeForm"
        Me.ShowInTaskbar = False
        Me.Text = "Localize"
        CType(Me.panCmd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCmd.ResumeLayout(False)
        Me.panCmd.PerformLayout()
        CType(Me.LanguageID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuTgData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panCmd As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents cmdClose As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdSave As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents tgData As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents menuTgData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tgmenu_ClearFilterbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_Separator05 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tgmenu_AllowSortOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_AllowSortOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_Separator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tgmenu_ViewNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_ViewInverted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_Separator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tgmenu_ViewGroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_GroupExpand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_GroupCollapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_Separator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tgmenu_ColsSizeAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_ColsSizeEqual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_Separator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tgmenu_SelCols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_HideSelCols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_ColsOpenAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tgmenu_Separator50 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tgmenu_SelRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageID As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents LanguagueDes As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
