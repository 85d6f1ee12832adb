Partial Class frmDataReport
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form. 
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataReport))
        Me.splitTop = New ComponentFactory.Krypton.Toolkit.KryptonSplitContainer()
        Me.splitPrinters = New ComponentFactory.Krypton.Toolkit.KryptonSplitContainer()
        Me.lstPrinters = New ComponentFactory.Krypton.Toolkit.KryptonListBox()
        Me.stripPrinters = New System.Windows.Forms.ToolStrip()
        Me.cmdPrinterSettings = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrinterRefresh = New System.Windows.Forms.ToolStripButton()
        Me.lblPrinterInfo = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.lblRptCopies = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmdUndo1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.chkPageLandscape = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.cmdPrint = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.RptPrintCopies = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.cmdPreview = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.chkPageNoColor = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.groupDuplex = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.optDuplex3 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optDuplex0 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optDuplex2 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optDuplex1 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.cmbPagePaperSource = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.lblPaperSource = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.chkPageCollate = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.navBack = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.Page0 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.panPage0 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.Page1 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.panPage1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.linkSetPathDesktop = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.cmdUndo2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.groupCsvWaf = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.optRows_2 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optRows_0 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optRows_1 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.groupCsv = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.FileEncoding2 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.LocaleNumberFormat = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.FileEncoding1 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.LocaleDateFormat = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.linkSetPathMyDocuments = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.FileFormat5 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.linkOpenFileFolder = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.FileFormat2 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.GridExportTo = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.FileFormat4 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.labelRptExportFile = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.FileFormat1 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.FileFormat6 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.Export = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.FileFormat7 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.RptExportFile = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.butExportFile = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.butExportFileClear = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.FileFormat3 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.FileFormat8 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.FileFormat9 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.Page4 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        CType(Me.splitTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitTop.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitTop.Panel1.SuspendLayout()
        CType(Me.splitTop.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitTop.Panel2.SuspendLayout()
        Me.splitTop.SuspendLayout()
        CType(Me.splitPrinters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitPrinters.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPrinters.Panel1.SuspendLayout()
        CType(Me.splitPrinters.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPrinters.Panel2.SuspendLayout()
        Me.splitPrinters.SuspendLayout()
        Me.stripPrinters.SuspendLayout()
        CType(Me.groupDuplex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupDuplex.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupDuplex.Panel.SuspendLayout()
        Me.groupDuplex.SuspendLayout()
        CType(Me.cmbPagePaperSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.navBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navBack.SuspendLayout()
        CType(Me.Page0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Page0.SuspendLayout()
        CType(Me.panPage0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPage0.SuspendLayout()
        CType(Me.Page1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Page1.SuspendLayout()
        CType(Me.panPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPage1.SuspendLayout()
        CType(Me.groupCsvWaf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupCsvWaf.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupCsvWaf.Panel.SuspendLayout()
        Me.groupCsvWaf.SuspendLayout()
        CType(Me.groupCsv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupCsv.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupCsv.Panel.SuspendLayout()
        Me.groupCsv.SuspendLayout()
        CType(Me.Page4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splitTop
        '
        Me.splitTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.splitTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitTop.Location = New System.Drawing.Point(0, 0)
        Me.splitTop.Name = "splitTop"
        Me.splitTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitTop.Panel1
        '
        Me.splitTop.Panel1.Controls.Add(Me.splitPrinters)
        '
        'splitTop.Panel2
        '
        Me.splitTop.Panel2.Controls.Add(Me.lblRptCopies)
        Me.splitTop.Panel2.Controls.Add(Me.cmdUndo1)
        Me.splitTop.Panel2.Controls.Add(Me.chkPageLandscape)
        Me.splitTop.Panel2.Controls.Add(Me.cmdPrint)
        Me.splitTop.Panel2.Controls.Add(Me.RptPrintCopies)
        Me.splitTop.Panel2.Controls.Add(Me.cmdPreview)
        Me.splitTop.Panel2.Controls.Add(Me.chkPageNoColor)
        Me.splitTop.Panel2.Controls.Add(Me.groupDuplex)
        Me.splitTop.Panel2.Controls.Add(Me.cmbPagePaperSource)
        Me.splitTop.Panel2.Controls.Add(Me.lblPaperSource)
        Me.splitTop.Panel2.Controls.Add(Me.chkPageCollate)
        Me.splitTop.SeparatorStyle = ComponentFactory.Krypton.Toolkit.SeparatorStyle.HighProfile
        Me.splitTop.Size = New System.Drawing.Size(751, 378)
        Me.splitTop.SplitterDistance = 157
        Me.splitTop.TabIndex = 0
        '
        'splitPrinters
        '
        Me.splitPrinters.Cursor = System.Windows.Forms.Cursors.Default
        Me.splitPrinters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitPrinters.Location = New System.Drawing.Point(0, 0)
        Me.splitPrinters.Name = "splitPrinters"
        '
        'splitPrinters.Panel1
        '
        Me.splitPrinters.Panel1.Controls.Add(Me.lstPrinters)
        Me.splitPrinters.Panel1.Controls.Add(Me.stripPrinters)
        '
        'splitPrinters.Panel2
        '
        Me.splitPrinters.Panel2.Controls.Add(Me.lblPrinterInfo)
        Me.splitPrinters.SeparatorStyle = ComponentFactory.Krypton.Toolkit.SeparatorStyle.HighProfile
        Me.splitPrinters.Size = New System.Drawing.Size(751, 157)
        Me.splitPrinters.SplitterDistance = 468
        Me.splitPrinters.TabIndex = 8
        '
        'lstPrinters
        '
        Me.lstPrinters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPrinters.Location = New System.Drawing.Point(0, 0)
        Me.lstPrinters.Name = "lstPrinters"
        Me.lstPrinters.Size = New System.Drawing.Size(444, 157)
        Me.lstPrinters.TabIndex = 0
        '
        'stripPrinters
        '
        Me.stripPrinters.Dock = System.Windows.Forms.DockStyle.Right
        Me.stripPrinters.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.stripPrinters.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.stripPrinters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdPrinterSettings, Me.cmdPrinterRefresh})
        Me.stripPrinters.Location = New System.Drawing.Point(444, 0)
        Me.stripPrinters.Name = "stripPrinters"
        Me.stripPrinters.Size = New System.Drawing.Size(24, 157)
        Me.stripPrinters.TabIndex = 3
        '
        'cmdPrinterSettings
        '
        Me.cmdPrinterSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrinterSettings.Image = CType(resources.GetObject("cmdPrinterSettings.Image"), System.Drawing.Image)
        Me.cmdPrinterSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrinterSettings.Name = "cmdPrinterSettings"
        Me.cmdPrinterSettings.Padding = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.cmdPrinterSettings.Size = New System.Drawing.Size(21, 32)
        Me.cmdPrinterSettings.Tag = "properties"
        Me.cmdPrinterSettings.ToolTipText = "Proprietà stampante"
        '
        'cmdPrinterRefresh
        '
        Me.cmdPrinterRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdPrinterRefresh.Image = CType(resources.GetObject("cmdPrinterRefresh.Image"), System.Drawing.Image)
        Me.cmdPrinterRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrinterRefresh.Name = "cmdPrinterRefresh"
        Me.cmdPrinterRefresh.Padding = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.cmdPrinterRefresh.Size = New System.Drawing.Size(21, 32)
        Me.cmdPrinterRefresh.Tag = "refresh"
        Me.cmdPrinterRefresh.ToolTipText = "Aggiorna elenco stampanti"
        '
        'lblPrinterInfo
        '
        Me.lblPrinterInfo.AutoSize = False
        Me.lblPrinterInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrinterInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblPrinterInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblPrinterInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblPrinterInfo.Name = "lblPrinterInfo"
        Me.lblPrinterInfo.Padding = New System.Windows.Forms.Padding(16)
        Me.lblPrinterInfo.Size = New System.Drawing.Size(278, 157)
        Me.lblPrinterInfo.Text = "..."
        '
        'lblRptCopies
        '
        Me.lblRptCopies.Location = New System.Drawing.Point(13, 17)
        Me.lblRptCopies.Name = "lblRptCopies"
        Me.lblRptCopies.Size = New System.Drawing.Size(96, 18)
        Me.lblRptCopies.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.lblRptCopies.TabIndex = 0
        Me.lblRptCopies.TabStop = False
        Me.lblRptCopies.Values.Text = "Numero di copie"
        '
        'cmdUndo1
        '
        Me.cmdUndo1.Location = New System.Drawing.Point(225, 180)
        Me.cmdUndo1.Name = "cmdUndo1"
        Me.cmdUndo1.Size = New System.Drawing.Size(100, 25)
        Me.cmdUndo1.TabIndex = 3
        Me.cmdUndo1.Tag = ""
        Me.cmdUndo1.Values.Text = "Annulla"
        '
        'chkPageLandscape
        '
        Me.chkPageLandscape.Location = New System.Drawing.Point(13, 82)
        Me.chkPageLandscape.Name = "chkPageLandscape"
        Me.chkPageLandscape.Size = New System.Drawing.Size(233, 20)
        Me.chkPageLandscape.TabIndex = 4
        Me.chkPageLandscape.TabStop = False
        Me.chkPageLandscape.Tag = "5"
        Me.chkPageLandscape.Values.Text = "Orientamento orizzontale della pagina"
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(119, 180)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(100, 25)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Tag = "1"
        Me.cmdPrint.Values.Text = "Stampa"
        '
        'RptPrintCopies
        '
        Me.RptPrintCopies.Location = New System.Drawing.Point(13, 40)
        Me.RptPrintCopies.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.RptPrintCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RptPrintCopies.Name = "RptPrintCopies"
        Me.RptPrintCopies.ReadOnly = True
        Me.RptPrintCopies.Size = New System.Drawing.Size(98, 22)
        Me.RptPrintCopies.StateCommon.Back.Color1 = System.Drawing.SystemColors.Window
        Me.RptPrintCopies.TabIndex = 1
        Me.RptPrintCopies.TabStop = False
        Me.RptPrintCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RptPrintCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdPreview
        '
        Me.cmdPreview.Location = New System.Drawing.Point(13, 180)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(100, 25)
        Me.cmdPreview.TabIndex = 1
        Me.cmdPreview.Tag = "0"
        Me.cmdPreview.Values.Text = "Anteprima"
        '
        'chkPageNoColor
        '
        Me.chkPageNoColor.Location = New System.Drawing.Point(13, 108)
        Me.chkPageNoColor.Name = "chkPageNoColor"
        Me.chkPageNoColor.Size = New System.Drawing.Size(154, 20)
        Me.chkPageNoColor.TabIndex = 5
        Me.chkPageNoColor.TabStop = False
        Me.chkPageNoColor.Tag = "5"
        Me.chkPageNoColor.Values.Text = "Stampa monocromatica"
        '
        'groupDuplex
        '
        Me.groupDuplex.Location = New System.Drawing.Point(435, 68)
        Me.groupDuplex.Name = "groupDuplex"
        '
        'groupDuplex.Panel
        '
        Me.groupDuplex.Panel.Controls.Add(Me.optDuplex3)
        Me.groupDuplex.Panel.Controls.Add(Me.optDuplex0)
        Me.groupDuplex.Panel.Controls.Add(Me.optDuplex2)
        Me.groupDuplex.Panel.Controls.Add(Me.optDuplex1)
        Me.groupDuplex.Size = New System.Drawing.Size(303, 97)
        Me.groupDuplex.TabIndex = 7
        Me.groupDuplex.Values.Heading = "Fronte/retro"
        '
        'optDuplex3
        '
        Me.optDuplex3.Location = New System.Drawing.Point(134, 44)
        Me.optDuplex3.Name = "optDuplex3"
        Me.optDuplex3.Size = New System.Drawing.Size(84, 20)
        Me.optDuplex3.TabIndex = 3
        Me.optDuplex3.Tag = "3"
        Me.optDuplex3.Values.Text = "Orizzontale"
        '
        'optDuplex0
        '
        Me.optDuplex0.Checked = True
        Me.optDuplex0.Location = New System.Drawing.Point(9, 14)
        Me.optDuplex0.Name = "optDuplex0"
        Me.optDuplex0.Size = New System.Drawing.Size(82, 20)
        Me.optDuplex0.TabIndex = 0
        Me.optDuplex0.Tag = "-1"
        Me.optDuplex0.Values.Text = "Predefinito"
        '
        'optDuplex2
        '
        Me.optDuplex2.Location = New System.Drawing.Point(134, 14)
        Me.optDuplex2.Name = "optDuplex2"
        Me.optDuplex2.Size = New System.Drawing.Size(70, 20)
        Me.optDuplex2.TabIndex = 1
        Me.optDuplex2.Tag = "2"
        Me.optDuplex2.Values.Text = "Verticale"
        '
        'optDuplex1
        '
        Me.optDuplex1.Location = New System.Drawing.Point(9, 44)
        Me.optDuplex1.Name = "optDuplex1"
        Me.optDuplex1.Size = New System.Drawing.Size(72, 20)
        Me.optDuplex1.TabIndex = 2
        Me.optDuplex1.Tag = "1"
        Me.optDuplex1.Values.Text = "Semplice"
        '
        'cmbPagePaperSource
        '
        Me.cmbPagePaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPagePaperSource.DropDownWidth = 141
        Me.cmbPagePaperSource.Location = New System.Drawing.Point(435, 39)
        Me.cmbPagePaperSource.Name = "cmbPagePaperSource"
        Me.cmbPagePaperSource.Size = New System.Drawing.Size(303, 21)
        Me.cmbPagePaperSource.TabIndex = 3
        Me.cmbPagePaperSource.TabStop = False
        '
        'lblPaperSource
        '
        Me.lblPaperSource.Location = New System.Drawing.Point(435, 17)
        Me.lblPaperSource.Name = "lblPaperSource"
        Me.lblPaperSource.Size = New System.Drawing.Size(112, 18)
        Me.lblPaperSource.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.lblPaperSource.TabIndex = 2
        Me.lblPaperSource.TabStop = False
        Me.lblPaperSource.Values.Text = "Alimentazione carta"
        '
        'chkPageCollate
        '
        Me.chkPageCollate.Location = New System.Drawing.Point(13, 133)
        Me.chkPageCollate.Name = "chkPageCollate"
        Me.chkPageCollate.Size = New System.Drawing.Size(105, 20)
        Me.chkPageCollate.TabIndex = 6
        Me.chkPageCollate.TabStop = False
        Me.chkPageCollate.Tag = "5"
        Me.chkPageCollate.Values.Text = "Fascicola copie"
        '
        'navBack
        '
        Me.navBack.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        Me.navBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navBack.Location = New System.Drawing.Point(0, 0)
        Me.navBack.Name = "navBack"
        Me.navBack.NavigatorMode = ComponentFactory.Krypton.Navigator.NavigatorMode.BarRibbonTabGroup
        Me.navBack.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.Page0, Me.Page1})
        Me.navBack.SelectedIndex = 1
        Me.navBack.Size = New System.Drawing.Size(753, 407)
        Me.navBack.TabIndex = 0
        '
        'Page0
        '
        Me.Page0.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.Page0.Controls.Add(Me.panPage0)
        Me.Page0.Flags = 65534
        Me.Page0.LastVisibleSet = True
        Me.Page0.MinimumSize = New System.Drawing.Size(50, 50)
        Me.Page0.Name = "Page0"
        Me.Page0.Size = New System.Drawing.Size(751, 378)
        Me.Page0.Text = "Stampa"
        Me.Page0.ToolTipTitle = "Page ToolTip"
        Me.Page0.UniqueName = "FD671CD0592B442BFD671CD0592B442B"
        '
        'panPage0
        '
        Me.panPage0.Controls.Add(Me.splitTop)
        Me.panPage0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPage0.Location = New System.Drawing.Point(0, 0)
        Me.panPage0.Name = "panPage0"
        Me.panPage0.Size = New System.Drawing.Size(751, 378)
        Me.panPage0.TabIndex = 0
        '
        'Page1
        '
        Me.Page1.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.Page1.Controls.Add(Me.panPage1)
        Me.Page1.Flags = 65534
        Me.Page1.LastVisibleSet = True
        Me.Page1.MinimumSize = New System.Drawing.Size(50, 50)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(751, 378)
        Me.Page1.StateNormal.Page.Color1 = System.Drawing.Color.WhiteSmoke
        Me.Page1.Text = "Esporta su file"
        Me.Page1.ToolTipTitle = "Page ToolTip"
        Me.Page1.UniqueName = "50E1AB43DA974D9050E1AB43DA974D90"
        '
        'panPage1
        '
        Me.panPage1.Controls.Add(Me.linkSetPathDesktop)
        Me.panPage1.Controls.Add(Me.cmdUndo2)
        Me.panPage1.Controls.Add(Me.groupCsvWaf)
        Me.panPage1.Controls.Add(Me.groupCsv)
        Me.panPage1.Controls.Add(Me.linkSetPathMyDocuments)
        Me.panPage1.Controls.Add(Me.FileFormat5)
        Me.panPage1.Controls.Add(Me.linkOpenFileFolder)
        Me.panPage1.Controls.Add(Me.FileFormat2)
        Me.panPage1.Controls.Add(Me.GridExportTo)
        Me.panPage1.Controls.Add(Me.FileFormat4)
        Me.panPage1.Controls.Add(Me.labelRptExportFile)
        Me.panPage1.Controls.Add(Me.FileFormat1)
        Me.panPage1.Controls.Add(Me.FileFormat6)
        Me.panPage1.Controls.Add(Me.Export)
        Me.panPage1.Controls.Add(Me.FileFormat7)
        Me.panPage1.Controls.Add(Me.RptExportFile)
        Me.panPage1.Controls.Add(Me.FileFormat3)
        Me.panPage1.Controls.Add(Me.FileFormat8)
        Me.panPage1.Controls.Add(Me.FileFormat9)
        Me.panPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPage1.Location = New System.Drawing.Point(0, 0)
        Me.panPage1.Name = "panPage1"
        Me.panPage1.Size = New System.Drawing.Size(751, 378)
        Me.panPage1.TabIndex = 0
        '
        'linkSetPathDesktop
        '
        Me.linkSetPathDesktop.Location = New System.Drawing.Point(73, 307)
        Me.linkSetPathDesktop.Name = "linkSetPathDesktop"
        Me.linkSetPathDesktop.Size = New System.Drawing.Size(95, 18)
        Me.linkSetPathDesktop.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.linkSetPathDesktop.TabIndex = 15
        Me.linkSetPathDesktop.TabStop = False
        Me.linkSetPathDesktop.Tag = "0"
        Me.linkSetPathDesktop.Values.Text = "Salva su desktop"
        '
        'cmdUndo2
        '
        Me.cmdUndo2.Location = New System.Drawing.Point(224, 343)
        Me.cmdUndo2.Name = "cmdUndo2"
        Me.cmdUndo2.Size = New System.Drawing.Size(100, 25)
        Me.cmdUndo2.TabIndex = 2
        Me.cmdUndo2.Tag = ""
        Me.cmdUndo2.Values.Text = "Annulla"
        '
        'groupCsvWaf
        '
        Me.groupCsvWaf.CaptionEdge = ComponentFactory.Krypton.Toolkit.VisualOrientation.Left
        Me.groupCsvWaf.Location = New System.Drawing.Point(583, 168)
        Me.groupCsvWaf.Name = "groupCsvWaf"
        '
        'groupCsvWaf.Panel
        '
        Me.groupCsvWaf.Panel.Controls.Add(Me.optRows_2)
        Me.groupCsvWaf.Panel.Controls.Add(Me.optRows_0)
        Me.groupCsvWaf.Panel.Controls.Add(Me.optRows_1)
        Me.groupCsvWaf.Size = New System.Drawing.Size(155, 103)
        Me.groupCsvWaf.TabIndex = 11
        Me.groupCsvWaf.Values.Heading = "Esporta"
        '
        'optRows_2
        '
        Me.optRows_2.Location = New System.Drawing.Point(11, 50)
        Me.optRows_2.Name = "optRows_2"
        Me.optRows_2.Size = New System.Drawing.Size(95, 20)
        Me.optRows_2.TabIndex = 2
        Me.optRows_2.TabStop = False
        Me.optRows_2.Values.Text = "Riga corrente"
        '
        'optRows_0
        '
        Me.optRows_0.Checked = True
        Me.optRows_0.Location = New System.Drawing.Point(10, 8)
        Me.optRows_0.Name = "optRows_0"
        Me.optRows_0.Size = New System.Drawing.Size(95, 20)
        Me.optRows_0.TabIndex = 0
        Me.optRows_0.TabStop = False
        Me.optRows_0.Values.Text = "Tutte le righe"
        '
        'optRows_1
        '
        Me.optRows_1.Location = New System.Drawing.Point(11, 29)
        Me.optRows_1.Name = "optRows_1"
        Me.optRows_1.Size = New System.Drawing.Size(118, 20)
        Me.optRows_1.TabIndex = 1
        Me.optRows_1.TabStop = False
        Me.optRows_1.Values.Text = "Righe selezionate"
        '
        'groupCsv
        '
        Me.groupCsv.CaptionEdge = ComponentFactory.Krypton.Toolkit.VisualOrientation.Left
        Me.groupCsv.Location = New System.Drawing.Point(11, 168)
        Me.groupCsv.Name = "groupCsv"
        '
        'groupCsv.Panel
        '
        Me.groupCsv.Panel.Controls.Add(Me.FileEncoding2)
        Me.groupCsv.Panel.Controls.Add(Me.LocaleNumberFormat)
        Me.groupCsv.Panel.Controls.Add(Me.FileEncoding1)
        Me.groupCsv.Panel.Controls.Add(Me.LocaleDateFormat)
        Me.groupCsv.Size = New System.Drawing.Size(566, 103)
        Me.groupCsv.TabIndex = 10
        Me.groupCsv.Values.Heading = "se CSV"
        '
        'FileEncoding2
        '
        Me.FileEncoding2.Location = New System.Drawing.Point(12, 75)
        Me.FileEncoding2.Name = "FileEncoding2"
        Me.FileEncoding2.Size = New System.Drawing.Size(297, 20)
        Me.FileEncoding2.TabIndex = 3
        Me.FileEncoding2.TabStop = False
        Me.FileEncoding2.Tag = "ASCII"
        Me.FileEncoding2.Values.Text = "Codifica caratteri ASCII (set di caratteri ASCII 7-bit)"
        '
        'LocaleNumberFormat
        '
        Me.LocaleNumberFormat.Checked = True
        Me.LocaleNumberFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LocaleNumberFormat.Location = New System.Drawing.Point(12, 3)
        Me.LocaleNumberFormat.Name = "LocaleNumberFormat"
        Me.LocaleNumberFormat.Size = New System.Drawing.Size(512, 20)
        Me.LocaleNumberFormat.TabIndex = 0
        Me.LocaleNumberFormat.TabStop = False
        Me.LocaleNumberFormat.Values.Text = "Numeri nel formato locale (se non selezionato usa il formato internazionale USA: 1" & _
    "234.56)"
        '
        'FileEncoding1
        '
        Me.FileEncoding1.Checked = True
        Me.FileEncoding1.Location = New System.Drawing.Point(12, 51)
        Me.FileEncoding1.Name = "FileEncoding1"
        Me.FileEncoding1.Size = New System.Drawing.Size(340, 20)
        Me.FileEncoding1.TabIndex = 2
        Me.FileEncoding1.TabStop = False
        Me.FileEncoding1.Tag = "UNICODE"
        Me.FileEncoding1.Values.Text = "Codifica caratteri UNICODE (set di caratteri internazionale)"
        '
        'LocaleDateFormat
        '
        Me.LocaleDateFormat.Checked = True
        Me.LocaleDateFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LocaleDateFormat.Location = New System.Drawing.Point(12, 27)
        Me.LocaleDateFormat.Name = "LocaleDateFormat"
        Me.LocaleDateFormat.Size = New System.Drawing.Size(511, 20)
        Me.LocaleDateFormat.TabIndex = 1
        Me.LocaleDateFormat.TabStop = False
        Me.LocaleDateFormat.Values.Text = "Date nel formato locale (se non selezionato usa il formato internazionale ISO: yyy" & _
    "yMMdd)"
        '
        'linkSetPathMyDocuments
        '
        Me.linkSetPathMyDocuments.Location = New System.Drawing.Point(225, 307)
        Me.linkSetPathMyDocuments.Name = "linkSetPathMyDocuments"
        Me.linkSetPathMyDocuments.Size = New System.Drawing.Size(150, 18)
        Me.linkSetPathMyDocuments.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.linkSetPathMyDocuments.TabIndex = 13
        Me.linkSetPathMyDocuments.TabStop = False
        Me.linkSetPathMyDocuments.Tag = "1"
        Me.linkSetPathMyDocuments.Values.Text = "Salva in cartella documenti"
        '
        'FileFormat5
        '
        Me.FileFormat5.Location = New System.Drawing.Point(461, 37)
        Me.FileFormat5.Name = "FileFormat5"
        Me.FileFormat5.Size = New System.Drawing.Size(272, 20)
        Me.FileFormat5.TabIndex = 4
        Me.FileFormat5.TabStop = False
        Me.FileFormat5.Tag = "HTML"
        Me.FileFormat5.Values.Image = CType(resources.GetObject("FileFormat5.Values.Image"), System.Drawing.Image)
        Me.FileFormat5.Values.Text = "HTML: file HTML apribile con ogni browser"
        '
        'linkOpenFileFolder
        '
        Me.linkOpenFileFolder.Location = New System.Drawing.Point(674, 307)
        Me.linkOpenFileFolder.Name = "linkOpenFileFolder"
        Me.linkOpenFileFolder.Size = New System.Drawing.Size(70, 18)
        Me.linkOpenFileFolder.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.linkOpenFileFolder.TabIndex = 14
        Me.linkOpenFileFolder.TabStop = False
        Me.linkOpenFileFolder.Values.Text = "Apri cartella"
        '
        'FileFormat2
        '
        Me.FileFormat2.Location = New System.Drawing.Point(13, 36)
        Me.FileFormat2.Name = "FileFormat2"
        Me.FileFormat2.Size = New System.Drawing.Size(362, 20)
        Me.FileFormat2.TabIndex = 1
        Me.FileFormat2.TabStop = False
        Me.FileFormat2.Tag = "DOCX"
        Me.FileFormat2.Values.Image = CType(resources.GetObject("FileFormat2.Values.Image"), System.Drawing.Image)
        Me.FileFormat2.Values.Text = "DOCX: Open XML Word, Microsoft Word 2007 o successivo"
        '
        'GridExportTo
        '
        Me.GridExportTo.Location = New System.Drawing.Point(118, 344)
        Me.GridExportTo.Name = "GridExportTo"
        Me.GridExportTo.Size = New System.Drawing.Size(100, 25)
        Me.GridExportTo.TabIndex = 1
        Me.GridExportTo.Values.Text = "Altri formati"
        '
        'FileFormat4
        '
        Me.FileFormat4.Location = New System.Drawing.Point(461, 12)
        Me.FileFormat4.Name = "FileFormat4"
        Me.FileFormat4.Size = New System.Drawing.Size(282, 20)
        Me.FileFormat4.TabIndex = 3
        Me.FileFormat4.TabStop = False
        Me.FileFormat4.Tag = "RTF"
        Me.FileFormat4.Values.Image = CType(resources.GetObject("FileFormat4.Values.Image"), System.Drawing.Image)
        Me.FileFormat4.Values.Text = "RTF: apribile con WordPad e Microsoft Word"
        '
        'labelRptExportFile
        '
        Me.labelRptExportFile.Location = New System.Drawing.Point(11, 287)
        Me.labelRptExportFile.Name = "labelRptExportFile"
        Me.labelRptExportFile.Size = New System.Drawing.Size(58, 18)
        Me.labelRptExportFile.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.labelRptExportFile.TabIndex = 3
        Me.labelRptExportFile.Values.Text = "Nome file"
        '
        'FileFormat1
        '
        Me.FileFormat1.Checked = True
        Me.FileFormat1.Location = New System.Drawing.Point(13, 12)
        Me.FileFormat1.Name = "FileFormat1"
        Me.FileFormat1.Size = New System.Drawing.Size(191, 20)
        Me.FileFormat1.TabIndex = 0
        Me.FileFormat1.TabStop = False
        Me.FileFormat1.Tag = "PDF"
        Me.FileFormat1.Values.Image = CType(resources.GetObject("FileFormat1.Values.Image"), System.Drawing.Image)
        Me.FileFormat1.Values.Text = "PDF: Adobe Acrobat Reader"
        '
        'FileFormat6
        '
        Me.FileFormat6.Location = New System.Drawing.Point(461, 61)
        Me.FileFormat6.Name = "FileFormat6"
        Me.FileFormat6.Size = New System.Drawing.Size(220, 20)
        Me.FileFormat6.TabIndex = 5
        Me.FileFormat6.TabStop = False
        Me.FileFormat6.Tag = "XML"
        Me.FileFormat6.Values.Image = CType(resources.GetObject("FileFormat6.Values.Image"), System.Drawing.Image)
        Me.FileFormat6.Values.Text = "XML: eXended Markup Language"
        '
        'Export
        '
        Me.Export.Location = New System.Drawing.Point(11, 344)
        Me.Export.Name = "Export"
        Me.Export.Size = New System.Drawing.Size(100, 25)
        Me.Export.TabIndex = 2
        Me.Export.Values.Text = "Esporta"
        '
        'FileFormat7
        '
        Me.FileFormat7.Location = New System.Drawing.Point(13, 93)
        Me.FileFormat7.Name = "FileFormat7"
        Me.FileFormat7.Size = New System.Drawing.Size(416, 20)
        Me.FileFormat7.TabIndex = 6
        Me.FileFormat7.TabStop = False
        Me.FileFormat7.Tag = "CSV-1H"
        Me.FileFormat7.Values.Image = CType(resources.GetObject("FileFormat7.Values.Image"), System.Drawing.Image)
        Me.FileFormat7.Values.Text = "CSV-1: riga di intestazione campi, campi delimitati da punto e virgola"
        '
        'RptExportFile
        '
        Me.RptExportFile.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.butExportFile, Me.butExportFileClear})
        Me.RptExportFile.Location = New System.Drawing.Point(73, 282)
        Me.RptExportFile.Name = "RptExportFile"
        Me.RptExportFile.ReadOnly = True
        Me.RptExportFile.Size = New System.Drawing.Size(665, 21)
        Me.RptExportFile.StateDisabled.Back.Color1 = System.Drawing.Color.WhiteSmoke
        Me.RptExportFile.TabIndex = 0
        '
        'butExportFile
        '
        Me.butExportFile.Style = ComponentFactory.Krypton.Toolkit.PaletteButtonStyle.Standalone
        Me.butExportFile.Tag = "2"
        Me.butExportFile.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.DropDown
        Me.butExportFile.UniqueName = "15425933A1C841F015425933A1C841F0"
        '
        'butExportFileClear
        '
        Me.butExportFileClear.Style = ComponentFactory.Krypton.Toolkit.PaletteButtonStyle.Standalone
        Me.butExportFileClear.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.butExportFileClear.UniqueName = "2F8FE93789E14D492F8FE93789E14D49"
        '
        'FileFormat3
        '
        Me.FileFormat3.Location = New System.Drawing.Point(13, 61)
        Me.FileFormat3.Name = "FileFormat3"
        Me.FileFormat3.Size = New System.Drawing.Size(441, 20)
        Me.FileFormat3.TabIndex = 2
        Me.FileFormat3.TabStop = False
        Me.FileFormat3.Tag = "XLS-XML"
        Me.FileFormat3.Values.Image = CType(resources.GetObject("FileFormat3.Values.Image"), System.Drawing.Image)
        Me.FileFormat3.Values.Text = "XLS-XML: Xml spreadsheet, apribile con Microsoft Excel 2003 o successivo"
        '
        'FileFormat8
        '
        Me.FileFormat8.Location = New System.Drawing.Point(13, 117)
        Me.FileFormat8.Name = "FileFormat8"
        Me.FileFormat8.Size = New System.Drawing.Size(380, 20)
        Me.FileFormat8.TabIndex = 7
        Me.FileFormat8.TabStop = False
        Me.FileFormat8.Tag = "CSV-2H"
        Me.FileFormat8.Values.Image = CType(resources.GetObject("FileFormat8.Values.Image"), System.Drawing.Image)
        Me.FileFormat8.Values.Text = "CSV-2: riga di intestazione campi, campi delimitati TAB (ASC 9)"
        '
        'FileFormat9
        '
        Me.FileFormat9.Location = New System.Drawing.Point(13, 141)
        Me.FileFormat9.Name = "FileFormat9"
        Me.FileFormat9.Size = New System.Drawing.Size(605, 20)
        Me.FileFormat9.TabIndex = 8
        Me.FileFormat9.TabStop = False
        Me.FileFormat9.Tag = "CSV-3H"
        Me.FileFormat9.Values.Image = CType(resources.GetObject("FileFormat9.Values.Image"), System.Drawing.Image)
        Me.FileFormat9.Values.Text = "CSV-3: riga di intestazione campi, campi delimitati da virgola, racchiusi tra dopp" & _
    "i apici se campo di testo"
        '
        'Page4
        '
        Me.Page4.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.Page4.Flags = 65534
        Me.Page4.LastVisibleSet = True
        Me.Page4.MinimumSize = New System.Drawing.Size(50, 50)
        Me.Page4.Name = "Page4"
        Me.Page4.Size = New System.Drawing.Size(100, 100)
        Me.Page4.ToolTipTitle = "Page ToolTip"
        Me.Page4.UniqueName = "AF9ECFEFF69740495CBA96290FE3AE19"
        '
        'frmDataReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(753, 407)
        Me.Controls.Add(Me.navBack)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataReport"
        Me.ShowInTaskbar = False
        Me.Text = "Report"
        CType(Me.splitTop.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitTop.Panel1.ResumeLayout(False)
        CType(Me.splitTop.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitTop.Panel2.ResumeLayout(False)
        Me.splitTop.Panel2.PerformLayout()
        CType(Me.splitTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitTop.ResumeLayout(False)
        CType(Me.splitPrinters.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrinters.Panel1.ResumeLayout(False)
        Me.splitPrinters.Panel1.PerformLayout()
        CType(Me.splitPrinters.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrinters.Panel2.ResumeLayout(False)
        CType(Me.splitPrinters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrinters.ResumeLayout(False)
        Me.stripPrinters.ResumeLayout(False)
        Me.stripPrinters.PerformLayout()
        CType(Me.groupDuplex.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupDuplex.Panel.ResumeLayout(False)
        Me.groupDuplex.Panel.PerformLayout()
        CType(Me.groupDuplex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupDuplex.ResumeLayout(False)
        CType(Me.cmbPagePaperSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.navBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navBack.ResumeLayout(False)
        CType(Me.Page0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Page0.ResumeLayout(False)
        CType(Me.panPage0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPage0.ResumeLayout(False)
        CType(Me.Page1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Page1.ResumeLayout(False)
        CType(Me.panPage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPage1.ResumeLayout(False)
        Me.panPage1.PerformLayout()
        CType(Me.groupCsvWaf.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupCsvWaf.Panel.ResumeLayout(False)
        Me.groupCsvWaf.Panel.PerformLayout()
        CType(Me.groupCsvWaf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupCsvWaf.ResumeLayout(False)
        CType(Me.groupCsv.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupCsv.Panel.ResumeLayout(False)
        Me.groupCsv.Panel.PerformLayout()
        CType(Me.groupCsv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupCsv.ResumeLayout(False)
        CType(Me.Page4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
