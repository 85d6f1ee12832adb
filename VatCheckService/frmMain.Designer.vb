Imports C1.Win.C1TrueDBGrid
Imports ComponentFactory.Krypton.Toolkit
Partial Class frmMain
    Inherits KryptonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VatCheckService.frmMain))
        Me.panTop = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.groupData = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.cmdImport = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmbImport = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.lblImport = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.picCEE = New System.Windows.Forms.PictureBox()
        Me.cmdStopElab = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.labelHelp2 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.Label1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmdCheck = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.groupOptions = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.groupRequester = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.linkHelpRequester = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.lblRequesterVatNumber = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lblRequesterCountryCode = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.RequesterVatNumber = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.RequesterCountryCode = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.cmdApply = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lblBusy1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lblBusy2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.RetryMax = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.linkHelp = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.RetryAfter = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.RetryOnAllResponse = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.lblBusy3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AutoExclude = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.linkDisclaimer = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.labelHelp1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.cmdAbout = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmbStates = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.cmdConfig = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmdHelp = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.stripData = New System.Windows.Forms.ToolStrip()
        Me.cmdMoveFirst = New System.Windows.Forms.ToolStripButton()
        Me.lblRecord = New System.Windows.Forms.ToolStripLabel()
        Me.cmdMoveLast = New System.Windows.Forms.ToolStripButton()
        Me.stripDataSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdRefresh = New System.Windows.Forms.ToolStripButton()
        Me.stripDataSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdPrint = New System.Windows.Forms.ToolStripButton()
        Me.stripDataSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExport = New System.Windows.Forms.ToolStripButton()
        Me.stripDataSep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdGridGroup = New System.Windows.Forms.ToolStripButton()
        Me.stripDataSep6 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdClear = New System.Windows.Forms.ToolStripButton()
        Me.stripDataSep7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdShrink = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.menuTgData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tgmenu_ClearFilterbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_Separator05 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgmenu_AllowSortOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_AllowSortOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_Separator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgmenu_ViewNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_ViewInverted = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_Separator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgmenu_ViewGroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_GroupExpand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_GroupCollapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_Separator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgmenu_ColsSizeAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_ColsSizeEqual = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_Separator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgmenu_SelCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_HideSelCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_ColsOpenAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tgmenu_Separator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgmenu_SelRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tgData = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuForm1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuForm10 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuForm11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.panDelay = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        CType(Me.panTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTop.SuspendLayout()
        CType(Me.groupData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupData.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupData.Panel.SuspendLayout()
        Me.groupData.SuspendLayout()
        CType(Me.cmbImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCEE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupOptions.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupOptions.Panel.SuspendLayout()
        Me.groupOptions.SuspendLayout()
        CType(Me.groupRequester, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupRequester.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupRequester.Panel.SuspendLayout()
        Me.groupRequester.SuspendLayout()
        CType(Me.RequesterCountryCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stripData.SuspendLayout()
        Me.menuTgData.SuspendLayout()
        CType(Me.tgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.panDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDelay.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panTop.Controls.Add(Me.groupData)
        Me.panTop.Controls.Add(Me.picCEE)
        Me.panTop.Controls.Add(Me.cmdStopElab)
        Me.panTop.Controls.Add(Me.labelHelp2)
        Me.panTop.Controls.Add(Me.Label1)
        Me.panTop.Controls.Add(Me.cmdCheck)
        Me.panTop.Controls.Add(Me.groupOptions)
        Me.panTop.Controls.Add(Me.linkDisclaimer)
        Me.panTop.Controls.Add(Me.labelHelp1)
        Me.panTop.Controls.Add(Me.cmdAbout)
        Me.panTop.Controls.Add(Me.cmbStates)
        Me.panTop.Controls.Add(Me.cmdConfig)
        Me.panTop.Controls.Add(Me.cmdHelp)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 24)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(907, 316)
        Me.panTop.TabIndex = 0
        '
        'groupData
        '
        Me.groupData.CaptionEdge = ComponentFactory.Krypton.Toolkit.VisualOrientation.Left
        Me.groupData.Location = New System.Drawing.Point(12, 108)
        Me.groupData.Name = "groupData"
        '
        'groupData.Panel
        '
        Me.groupData.Panel.Controls.Add(Me.cmdImport)
        Me.groupData.Panel.Controls.Add(Me.cmbImport)
        Me.groupData.Panel.Controls.Add(Me.lblImport)
        Me.groupData.Size = New System.Drawing.Size(692, 53)
        Me.groupData.TabIndex = 6
        Me.groupData.Text = "Dati"
        Me.groupData.Values.Heading = "Dati"
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(553, 11)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(107, 25)
        Me.cmdImport.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdImport.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdImport.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmdImport, "Importa elenco di Partite I.V.A da file o database")
        Me.cmdImport.Values.Image = CType(ResourceManager.GetObject("cmdImport.Values.Image"), System.Drawing.Image)
        Me.cmdImport.Values.Text = "Importa dati"
        '
        'cmbImport
        '
        Me.cmbImport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImport.DropDownWidth = 400
        Me.cmbImport.FormattingEnabled = True
        Me.cmbImport.Location = New System.Drawing.Point(114, 14)
        Me.cmbImport.Name = "cmbImport"
        Me.cmbImport.Size = New System.Drawing.Size(396, 21)
        Me.cmbImport.TabIndex = 1
        '
        'lblImport
        '
        Me.lblImport.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblImport.Location = New System.Drawing.Point(3, 19)
        Me.lblImport.Name = "lblImport"
        Me.lblImport.Size = New System.Drawing.Size(65, 18)
        Me.lblImport.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.lblImport.TabIndex = 0
        Me.lblImport.Values.Text = "Importa da"
        '
        'picCEE
        '
        Me.picCEE.Image = CType(ResourceManager.GetObject("picCEE.Image"), System.Drawing.Image)
        Me.picCEE.Location = New System.Drawing.Point(12, 9)
        Me.picCEE.Name = "picCEE"
        Me.picCEE.Size = New System.Drawing.Size(90, 62)
        Me.picCEE.TabIndex = 12
        Me.picCEE.TabStop = False
        '
        'cmdStopElab
        '
        Me.cmdStopElab.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.cmdStopElab.Location = New System.Drawing.Point(717, 215)
        Me.cmdStopElab.Name = "cmdStopElab"
        Me.cmdStopElab.Size = New System.Drawing.Size(126, 40)
        Me.cmdStopElab.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdStopElab.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdStopElab.StateNormal.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.Show
        Me.cmdStopElab.TabIndex = 9
        Me.cmdStopElab.TabStop = False
        Me.cmdStopElab.Values.Image = CType(ResourceManager.GetObject("cmdStopElab.Values.Image"), System.Drawing.Image)
        Me.cmdStopElab.Values.Text = "Interrompi"
        Me.cmdStopElab.Visible = False
        '
        'labelHelp2
        '
        Me.labelHelp2.AutoSize = False
        Me.labelHelp2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelHelp2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.labelHelp2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.GroupBoxCaption
        Me.labelHelp2.Location = New System.Drawing.Point(717, 9)
        Me.labelHelp2.Name = "labelHelp2"
        Me.labelHelp2.Size = New System.Drawing.Size(126, 187)
        Me.labelHelp2.Text = "Inserire  una o più Partite I.V.A. nell'elenco e fare click su ""Verifica""." &
    Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E' possibile import" &
    "are l'elenco da un file o da un database. Click su Configura per impostare i para" &
    "metri di importazione."
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Location = New System.Drawing.Point(12, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 18)
        Me.Label1.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.Label1.TabIndex = 1
        Me.Label1.Values.Text = "Legenda codici ISO"
        '
        'cmdCheck
        '
        Me.cmdCheck.Location = New System.Drawing.Point(717, 261)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(126, 40)
        Me.cmdCheck.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdCheck.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdCheck.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmdCheck, "Verifica la validità delle Partite I.V.A. elencate")
        Me.cmdCheck.Values.Image = CType(ResourceManager.GetObject("cmdCheck.Values.Image"), System.Drawing.Image)
        Me.cmdCheck.Values.Text = "Verifica"
        '
        'groupOptions
        '
        Me.groupOptions.CaptionEdge = ComponentFactory.Krypton.Toolkit.VisualOrientation.Left
        Me.groupOptions.Location = New System.Drawing.Point(12, 167)
        Me.groupOptions.Name = "groupOptions"
        '
        'groupOptions.Panel
        '
        Me.groupOptions.Panel.Controls.Add(Me.panDelay)
        Me.groupOptions.Panel.Controls.Add(Me.groupRequester)
        Me.groupOptions.Panel.Controls.Add(Me.cmdApply)
        Me.groupOptions.Panel.Controls.Add(Me.linkHelp)
        Me.groupOptions.Panel.Controls.Add(Me.RetryOnAllResponse)
        Me.groupOptions.Panel.Controls.Add(Me.AutoExclude)
        Me.groupOptions.Size = New System.Drawing.Size(692, 143)
        Me.groupOptions.TabIndex = 7
        Me.groupOptions.Text = "Opzioni"
        Me.groupOptions.Values.Heading = "Opzioni"
        '
        'groupRequester
        '
        Me.groupRequester.Location = New System.Drawing.Point(3, 82)
        Me.groupRequester.Name = "groupRequester"
        '
        'groupRequester.Panel
        '
        Me.groupRequester.Panel.Controls.Add(Me.linkHelpRequester)
        Me.groupRequester.Panel.Controls.Add(Me.lblRequesterVatNumber)
        Me.groupRequester.Panel.Controls.Add(Me.lblRequesterCountryCode)
        Me.groupRequester.Panel.Controls.Add(Me.RequesterVatNumber)
        Me.groupRequester.Panel.Controls.Add(Me.RequesterCountryCode)
        Me.groupRequester.Size = New System.Drawing.Size(533, 54)
        Me.groupRequester.TabIndex = 8
        Me.groupRequester.Text = "Richiedente"
        Me.groupRequester.Values.Heading = "Richiedente"
        '
        'linkHelpRequester
        '
        Me.linkHelpRequester.Location = New System.Drawing.Point(371, 5)
        Me.linkHelpRequester.Name = "linkHelpRequester"
        Me.linkHelpRequester.Size = New System.Drawing.Size(26, 20)
        Me.linkHelpRequester.TabIndex = 4
        Me.linkHelpRequester.Values.Text = "_?_"
        '
        'lblRequesterVatNumber
        '
        Me.lblRequesterVatNumber.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblRequesterVatNumber.Location = New System.Drawing.Point(146, 7)
        Me.lblRequesterVatNumber.Name = "lblRequesterVatNumber"
        Me.lblRequesterVatNumber.Size = New System.Drawing.Size(70, 18)
        Me.lblRequesterVatNumber.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.lblRequesterVatNumber.TabIndex = 2
        Me.lblRequesterVatNumber.Values.Text = "Partita I.V.A."
        '
        'lblRequesterCountryCode
        '
        Me.lblRequesterCountryCode.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblRequesterCountryCode.Location = New System.Drawing.Point(14, 7)
        Me.lblRequesterCountryCode.Name = "lblRequesterCountryCode"
        Me.lblRequesterCountryCode.Size = New System.Drawing.Size(33, 18)
        Me.lblRequesterCountryCode.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.lblRequesterCountryCode.TabIndex = 0
        Me.lblRequesterCountryCode.Values.Text = "Stato"
        '
        'RequesterVatNumber
        '
        Me.RequesterVatNumber.Location = New System.Drawing.Point(235, 4)
        Me.RequesterVatNumber.Name = "RequesterVatNumber"
        Me.RequesterVatNumber.Size = New System.Drawing.Size(130, 20)
        Me.RequesterVatNumber.TabIndex = 3
        Me.RequesterVatNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RequesterCountryCode
        '
        Me.RequesterCountryCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RequesterCountryCode.DropDownWidth = 30
        Me.RequesterCountryCode.FormattingEnabled = True
        Me.RequesterCountryCode.Location = New System.Drawing.Point(80, 4)
        Me.RequesterCountryCode.Name = "RequesterCountryCode"
        Me.RequesterCountryCode.Size = New System.Drawing.Size(60, 21)
        Me.RequesterCountryCode.StateNormal.Item.Content.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.RequesterCountryCode.TabIndex = 1
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(553, 107)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(107, 25)
        Me.cmdApply.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdApply.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdApply.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmdApply, "Salva impostazioni")
        Me.cmdApply.Values.Image = CType(ResourceManager.GetObject("cmdApply.Values.Image"), System.Drawing.Image)
        Me.cmdApply.Values.Text = "Applica"
        '
        'lblBusy1
        '
        Me.lblBusy1.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBusy1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblBusy1.Location = New System.Drawing.Point(0, 0)
        Me.lblBusy1.Name = "lblBusy1"
        Me.lblBusy1.Size = New System.Drawing.Size(231, 22)
        Me.lblBusy1.TabIndex = 0
        Me.lblBusy1.Values.Text = "Se il server VIES risulta occupato, riprova"
        '
        'lblBusy2
        '
        Me.lblBusy2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBusy2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblBusy2.Location = New System.Drawing.Point(291, 0)
        Me.lblBusy2.Name = "lblBusy2"
        Me.lblBusy2.Size = New System.Drawing.Size(139, 22)
        Me.lblBusy2.TabIndex = 2
        Me.lblBusy2.Values.Text = "volte, dopo un'attesa di "
        '
        'RetryMax
        '
        Me.RetryMax.Dock = System.Windows.Forms.DockStyle.Left
        Me.RetryMax.Location = New System.Drawing.Point(231, 0)
        Me.RetryMax.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.RetryMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RetryMax.Name = "RetryMax"
        Me.RetryMax.Size = New System.Drawing.Size(60, 22)
        Me.RetryMax.TabIndex = 1
        Me.RetryMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RetryMax.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'linkHelp
        '
        Me.linkHelp.Location = New System.Drawing.Point(376, 33)
        Me.linkHelp.Name = "linkHelp"
        Me.linkHelp.Size = New System.Drawing.Size(26, 20)
        Me.linkHelp.TabIndex = 6
        Me.linkHelp.Values.Text = "_?_"
        '
        'RetryAfter
        '
        Me.RetryAfter.Dock = System.Windows.Forms.DockStyle.Left
        Me.RetryAfter.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.RetryAfter.Location = New System.Drawing.Point(430, 0)
        Me.RetryAfter.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.RetryAfter.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.RetryAfter.Name = "RetryAfter"
        Me.RetryAfter.Size = New System.Drawing.Size(60, 22)
        Me.RetryAfter.TabIndex = 3
        Me.RetryAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RetryAfter.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'RetryOnAllResponse
        '
        Me.RetryOnAllResponse.ForeColor = System.Drawing.Color.MidnightBlue
        Me.RetryOnAllResponse.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.AlternateControl
        Me.RetryOnAllResponse.Location = New System.Drawing.Point(3, 32)
        Me.RetryOnAllResponse.Name = "RetryOnAllResponse"
        Me.RetryOnAllResponse.Size = New System.Drawing.Size(352, 20)
        Me.RetryOnAllResponse.TabIndex = 5
        Me.RetryOnAllResponse.Text = "Esegui i tentativi per tutte le risposte ricevute dal server VIES"
        Me.ToolTip1.SetToolTip(Me.RetryOnAllResponse, ResourceManager.GetString("RetryOnAllResponse.ToolTip"))
        Me.RetryOnAllResponse.Values.Text = "Esegui i tentativi per tutte le risposte ricevute dal server VIES"
        '
        'lblBusy3
        '
        Me.lblBusy3.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBusy3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblBusy3.Location = New System.Drawing.Point(490, 0)
        Me.lblBusy3.Name = "lblBusy3"
        Me.lblBusy3.Size = New System.Drawing.Size(52, 22)
        Me.lblBusy3.TabIndex = 4
        Me.lblBusy3.Values.Text = "secondi"
        '
        'AutoExclude
        '
        Me.AutoExclude.ForeColor = System.Drawing.Color.MidnightBlue
        Me.AutoExclude.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.AlternateControl
        Me.AutoExclude.Location = New System.Drawing.Point(3, 57)
        Me.AutoExclude.Name = "AutoExclude"
        Me.AutoExclude.Size = New System.Drawing.Size(569, 20)
        Me.AutoExclude.TabIndex = 7
        Me.AutoExclude.Text = "Escludi automaticamente le Partite I.V.A. di uno stato se il servizio del singolo" &
    " stato non risulta attivo"
        Me.AutoExclude.Values.Text = "Escludi automaticamente le Partite I.V.A. di uno stato se il servizio del singolo" &
    " stato non risulta attivo"
        '
        'linkDisclaimer
        '
        Me.linkDisclaimer.Location = New System.Drawing.Point(147, 52)
        Me.linkDisclaimer.Name = "linkDisclaimer"
        Me.linkDisclaimer.Size = New System.Drawing.Size(268, 18)
        Me.linkDisclaimer.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.linkDisclaimer.TabIndex = 0
        Me.linkDisclaimer.TabStop = False
        Me.linkDisclaimer.Values.Text = "VIES disclaimer (testo originale in lingua inglese)"
        '
        'labelHelp1
        '
        Me.labelHelp1.AutoSize = False
        Me.labelHelp1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelHelp1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.labelHelp1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.GroupBoxCaption
        Me.labelHelp1.Location = New System.Drawing.Point(147, 9)
        Me.labelHelp1.Name = "labelHelp1"
        Me.labelHelp1.Size = New System.Drawing.Size(396, 40)
        Me.labelHelp1.Text = "La verifica viene eseguita accedendo al WebService fornito dal VIES - VAT Informa" &
    "tion Exchange System della Comunità Europea. La connessione internet deve essere" &
    " attiva."
        '
        'cmdAbout
        '
        Me.cmdAbout.Location = New System.Drawing.Point(586, 71)
        Me.cmdAbout.Name = "cmdAbout"
        Me.cmdAbout.Size = New System.Drawing.Size(107, 25)
        Me.cmdAbout.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdAbout.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdAbout.TabIndex = 5
        Me.cmdAbout.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdAbout, "Informazioni sul software, chiave di attivazione ...")
        Me.cmdAbout.Values.Image = CType(ResourceManager.GetObject("cmdAbout.Values.Image"), System.Drawing.Image)
        Me.cmdAbout.Values.Text = "Software info"
        '
        'cmbStates
        '
        Me.cmbStates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStates.DropDownWidth = 356
        Me.cmbStates.FormattingEnabled = True
        Me.cmbStates.Location = New System.Drawing.Point(147, 74)
        Me.cmbStates.Name = "cmbStates"
        Me.cmbStates.Size = New System.Drawing.Size(396, 21)
        Me.cmbStates.TabIndex = 2
        Me.cmbStates.TabStop = False
        '
        'cmdConfig
        '
        Me.cmdConfig.Location = New System.Drawing.Point(586, 9)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.Size = New System.Drawing.Size(107, 25)
        Me.cmdConfig.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdConfig.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdConfig.TabIndex = 3
        Me.cmdConfig.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdConfig, "Configurazione opzioni per importazione dati da file, database ...")
        Me.cmdConfig.Values.Image = CType(ResourceManager.GetObject("cmdConfig.Values.Image"), System.Drawing.Image)
        Me.cmdConfig.Values.Text = "Configura"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(586, 40)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(107, 25)
        Me.cmdHelp.StateNormal.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.cmdHelp.StateNormal.Content.Padding = New System.Windows.Forms.Padding(6, -1, -1, -1)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdHelp, "Istruzioni (su sito internet) ...")
        Me.cmdHelp.Values.Image = CType(ResourceManager.GetObject("cmdHelp.Values.Image"), System.Drawing.Image)
        Me.cmdHelp.Values.Text = "Help"
        '
        'stripData
        '
        Me.stripData.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stripData.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stripData.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.stripData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdMoveFirst, Me.lblRecord, Me.cmdMoveLast, Me.stripDataSep1, Me.cmdRefresh, Me.stripDataSep2, Me.cmdPrint, Me.stripDataSep3, Me.cmdExport, Me.stripDataSep5, Me.cmdGridGroup, Me.stripDataSep6, Me.cmdClear, Me.stripDataSep7, Me.cmdDelete, Me.ToolStripSeparator1, Me.cmdShrink})
        Me.stripData.Location = New System.Drawing.Point(0, 634)
        Me.stripData.Name = "stripData"
        Me.stripData.Size = New System.Drawing.Size(907, 25)
        Me.stripData.TabIndex = 3
        Me.stripData.Text = "ToolStrip1"
        '
        'cmdMoveFirst
        '
        Me.cmdMoveFirst.Image = CType(ResourceManager.GetObject("cmdMoveFirst.Image"), System.Drawing.Image)
        Me.cmdMoveFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMoveFirst.Name = "cmdMoveFirst"
        Me.cmdMoveFirst.Size = New System.Drawing.Size(23, 22)
        Me.cmdMoveFirst.Tag = "movefirst"
        Me.cmdMoveFirst.ToolTipText = "vai alla prima riga"
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = False
        Me.lblRecord.BackColor = System.Drawing.Color.White
        Me.lblRecord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.Size = New System.Drawing.Size(60, 22)
        Me.lblRecord.Text = "..."
        Me.lblRecord.ToolTipText = "Numero di riga"
        '
        'cmdMoveLast
        '
        Me.cmdMoveLast.Image = CType(ResourceManager.GetObject("cmdMoveLast.Image"), System.Drawing.Image)
        Me.cmdMoveLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMoveLast.Name = "cmdMoveLast"
        Me.cmdMoveLast.Size = New System.Drawing.Size(23, 22)
        Me.cmdMoveLast.Tag = "movelast"
        Me.cmdMoveLast.ToolTipText = "vai all'ultima riga"
        '
        'stripDataSep1
        '
        Me.stripDataSep1.Name = "stripDataSep1"
        Me.stripDataSep1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdRefresh
        '
        Me.cmdRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdRefresh.Image = CType(ResourceManager.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(23, 22)
        Me.cmdRefresh.Tag = "refresh"
        Me.cmdRefresh.Text = "ToolStripButton1"
        Me.cmdRefresh.ToolTipText = "Rileggi i dati dal database locale"
        '
        'stripDataSep2
        '
        Me.stripDataSep2.Name = "stripDataSep2"
        Me.stripDataSep2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = CType(ResourceManager.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(65, 22)
        Me.cmdPrint.Tag = "print"
        Me.cmdPrint.Text = "Stampa"
        Me.cmdPrint.ToolTipText = "Stampa ..."
        '
        'stripDataSep3
        '
        Me.stripDataSep3.Name = "stripDataSep3"
        Me.stripDataSep3.Size = New System.Drawing.Size(6, 25)
        '
        'cmdExport
        '
        Me.cmdExport.Image = CType(ResourceManager.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(100, 22)
        Me.cmdExport.Tag = "export"
        Me.cmdExport.Text = "Esporta su file"
        Me.cmdExport.ToolTipText = "Exporta su file ..."
        '
        'stripDataSep5
        '
        Me.stripDataSep5.Name = "stripDataSep5"
        Me.stripDataSep5.Size = New System.Drawing.Size(6, 25)
        '
        'cmdGridGroup
        '
        Me.cmdGridGroup.Image = CType(ResourceManager.GetObject("cmdGridGroup.Image"), System.Drawing.Image)
        Me.cmdGridGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdGridGroup.Name = "cmdGridGroup"
        Me.cmdGridGroup.Size = New System.Drawing.Size(128, 22)
        Me.cmdGridGroup.Tag = "group"
        Me.cmdGridGroup.Text = "Raggruppa su esito"
        '
        'stripDataSep6
        '
        Me.stripDataSep6.Name = "stripDataSep6"
        Me.stripDataSep6.Size = New System.Drawing.Size(6, 25)
        '
        'cmdClear
        '
        Me.cmdClear.Image = CType(ResourceManager.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(98, 22)
        Me.cmdClear.Tag = "clear"
        Me.cmdClear.Text = "Cancella esito"
        Me.cmdClear.ToolTipText = "Cancella contenuto della colonna 'Esito verifica'"
        '
        'stripDataSep7
        '
        Me.stripDataSep7.Name = "stripDataSep7"
        Me.stripDataSep7.Size = New System.Drawing.Size(6, 25)
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = CType(ResourceManager.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(107, 22)
        Me.cmdDelete.Tag = "delete"
        Me.cmdDelete.Text = "Cancella elenco"
        Me.cmdDelete.ToolTipText = "Elimina tutto il contenuto dell'elenco"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdShrink
        '
        Me.cmdShrink.Image = CType(ResourceManager.GetObject("cmdShrink.Image"), System.Drawing.Image)
        Me.cmdShrink.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdShrink.Name = "cmdShrink"
        Me.cmdShrink.Size = New System.Drawing.Size(127, 22)
        Me.cmdShrink.Tag = "shrink"
        Me.cmdShrink.Text = "Compatta database"
        Me.cmdShrink.ToolTipText = "Compatta database di VatCheckService"
        '
        'menuTgData
        '
        Me.menuTgData.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.menuTgData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tgmenu_ClearFilterbar, Me.tgmenu_Separator05, Me.tgmenu_AllowSortOff, Me.tgmenu_AllowSortOn, Me.tgmenu_Separator10, Me.tgmenu_ViewNormal, Me.tgmenu_ViewInverted, Me.tgmenu_Separator30, Me.tgmenu_ViewGroupBy, Me.tgmenu_GroupExpand, Me.tgmenu_GroupCollapse, Me.tgmenu_Separator20, Me.tgmenu_ColsSizeAuto, Me.tgmenu_ColsSizeEqual, Me.tgmenu_Separator40, Me.tgmenu_SelCols, Me.tgmenu_HideSelCols, Me.tgmenu_ColsOpenAll, Me.tgmenu_Separator50, Me.tgmenu_SelRows})
        Me.menuTgData.Name = "menuGridCaption"
        Me.menuTgData.Size = New System.Drawing.Size(311, 348)
        '
        'tgmenu_ClearFilterbar
        '
        Me.tgmenu_ClearFilterbar.Image = CType(ResourceManager.GetObject("tgmenu_ClearFilterbar.Image"), System.Drawing.Image)
        Me.tgmenu_ClearFilterbar.Name = "tgmenu_ClearFilterbar"
        Me.tgmenu_ClearFilterbar.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ClearFilterbar.Tag = "ClearFilterbar"
        Me.tgmenu_ClearFilterbar.Text = "Annulla filtro"
        '
        'tgmenu_Separator05
        '
        Me.tgmenu_Separator05.Name = "tgmenu_Separator05"
        Me.tgmenu_Separator05.Size = New System.Drawing.Size(307, 6)
        '
        'tgmenu_AllowSortOff
        '
        Me.tgmenu_AllowSortOff.Image = CType(ResourceManager.GetObject("tgmenu_AllowSortOff.Image"), System.Drawing.Image)
        Me.tgmenu_AllowSortOff.Name = "tgmenu_AllowSortOff"
        Me.tgmenu_AllowSortOff.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_AllowSortOff.Tag = "AllowSortOff"
        Me.tgmenu_AllowSortOff.Text = "Disabilita ordinamento al click su intestazione"
        '
        'tgmenu_AllowSortOn
        '
        Me.tgmenu_AllowSortOn.Name = "tgmenu_AllowSortOn"
        Me.tgmenu_AllowSortOn.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_AllowSortOn.Tag = "AllowSortOn"
        Me.tgmenu_AllowSortOn.Text = "Abilita ordinamento al click su intestazione"
        '
        'tgmenu_Separator10
        '
        Me.tgmenu_Separator10.Name = "tgmenu_Separator10"
        Me.tgmenu_Separator10.Size = New System.Drawing.Size(307, 6)
        '
        'tgmenu_ViewNormal
        '
        Me.tgmenu_ViewNormal.Image = CType(ResourceManager.GetObject("tgmenu_ViewNormal.Image"), System.Drawing.Image)
        Me.tgmenu_ViewNormal.Name = "tgmenu_ViewNormal"
        Me.tgmenu_ViewNormal.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ViewNormal.Tag = "ViewNormal"
        Me.tgmenu_ViewNormal.Text = "Visualizzazione normale"
        '
        'tgmenu_ViewInverted
        '
        Me.tgmenu_ViewInverted.Name = "tgmenu_ViewInverted"
        Me.tgmenu_ViewInverted.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ViewInverted.Tag = "ViewInverted"
        Me.tgmenu_ViewInverted.Text = "Visualizzazione invertita"
        '
        'tgmenu_Separator30
        '
        Me.tgmenu_Separator30.Name = "tgmenu_Separator30"
        Me.tgmenu_Separator30.Size = New System.Drawing.Size(307, 6)
        '
        'tgmenu_ViewGroupBy
        '
        Me.tgmenu_ViewGroupBy.Image = CType(ResourceManager.GetObject("tgmenu_ViewGroupBy.Image"), System.Drawing.Image)
        Me.tgmenu_ViewGroupBy.Name = "tgmenu_ViewGroupBy"
        Me.tgmenu_ViewGroupBy.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ViewGroupBy.Tag = "ViewGroupBy"
        Me.tgmenu_ViewGroupBy.Text = "Visualizzazione raggruppata"
        '
        'tgmenu_GroupExpand
        '
        Me.tgmenu_GroupExpand.Name = "tgmenu_GroupExpand"
        Me.tgmenu_GroupExpand.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_GroupExpand.Tag = "GroupExpand"
        Me.tgmenu_GroupExpand.Text = "Espandi gruppi"
        '
        'tgmenu_GroupCollapse
        '
        Me.tgmenu_GroupCollapse.Name = "tgmenu_GroupCollapse"
        Me.tgmenu_GroupCollapse.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_GroupCollapse.Tag = "GroupCollapse"
        Me.tgmenu_GroupCollapse.Text = "Comprimi gruppi"
        '
        'tgmenu_Separator20
        '
        Me.tgmenu_Separator20.Name = "tgmenu_Separator20"
        Me.tgmenu_Separator20.Size = New System.Drawing.Size(307, 6)
        '
        'tgmenu_ColsSizeAuto
        '
        Me.tgmenu_ColsSizeAuto.Image = CType(ResourceManager.GetObject("tgmenu_ColsSizeAuto.Image"), System.Drawing.Image)
        Me.tgmenu_ColsSizeAuto.Name = "tgmenu_ColsSizeAuto"
        Me.tgmenu_ColsSizeAuto.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ColsSizeAuto.Tag = "ColsSizeAuto"
        Me.tgmenu_ColsSizeAuto.Text = "Dimensiona colonne in base al contenuto"
        '
        'tgmenu_ColsSizeEqual
        '
        Me.tgmenu_ColsSizeEqual.Name = "tgmenu_ColsSizeEqual"
        Me.tgmenu_ColsSizeEqual.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ColsSizeEqual.Tag = "ColsSizeEqual"
        Me.tgmenu_ColsSizeEqual.Text = "Uniforma dimensione colonne"
        '
        'tgmenu_Separator40
        '
        Me.tgmenu_Separator40.Name = "tgmenu_Separator40"
        Me.tgmenu_Separator40.Size = New System.Drawing.Size(307, 6)
        '
        'tgmenu_SelCols
        '
        Me.tgmenu_SelCols.Image = CType(ResourceManager.GetObject("tgmenu_SelCols.Image"), System.Drawing.Image)
        Me.tgmenu_SelCols.Name = "tgmenu_SelCols"
        Me.tgmenu_SelCols.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_SelCols.Tag = "SelCols"
        Me.tgmenu_SelCols.Text = "Seleziona tutte le colonne"
        '
        'tgmenu_HideSelCols
        '
        Me.tgmenu_HideSelCols.Name = "tgmenu_HideSelCols"
        Me.tgmenu_HideSelCols.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_HideSelCols.Tag = "HideSelCols"
        Me.tgmenu_HideSelCols.Text = "Nascondi colonne selezionate"
        '
        'tgmenu_ColsOpenAll
        '
        Me.tgmenu_ColsOpenAll.Name = "tgmenu_ColsOpenAll"
        Me.tgmenu_ColsOpenAll.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_ColsOpenAll.Tag = "ColsOpenAll"
        Me.tgmenu_ColsOpenAll.Text = "Apri tutte le colonne"
        '
        'tgmenu_Separator50
        '
        Me.tgmenu_Separator50.Name = "tgmenu_Separator50"
        Me.tgmenu_Separator50.Size = New System.Drawing.Size(307, 6)
        '
        'tgmenu_SelRows
        '
        Me.tgmenu_SelRows.Name = "tgmenu_SelRows"
        Me.tgmenu_SelRows.Size = New System.Drawing.Size(310, 22)
        Me.tgmenu_SelRows.Tag = "SelRows"
        Me.tgmenu_SelRows.Text = "Seleziona tutte le righe"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(248, 6)
        '
        'tgData
        '
        Me.tgData.AllowAddNew = True
        Me.tgData.AllowDelete = True
        Me.tgData.AllowHorizontalSplit = True
        Me.tgData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tgData.Caption = "Click su intestazione per ordinare, click sul pulsante a lato di una cella per zo" &
    "om del testo, click QUI per altre opzioni"
        Me.tgData.CaptionHeight = 34
        Me.tgData.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.tgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tgData.EmptyRows = True
        Me.tgData.ExtendRightColumn = True
        Me.tgData.FilterBar = True
        Me.tgData.GroupByCaption = ""
        Me.tgData.Images.Add(CType(ResourceManager.GetObject("tgData.Images"), System.Drawing.Image))
        Me.tgData.Images.Add(CType(ResourceManager.GetObject("tgData.Images1"), System.Drawing.Image))
        Me.tgData.Location = New System.Drawing.Point(0, 340)
        Me.tgData.MaintainRowCurrency = True
        Me.tgData.Name = "tgData"
        Me.tgData.PictureFilterBar = CType(ResourceManager.GetObject("tgData.PictureFilterBar"), System.Drawing.Image)
        Me.tgData.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgData.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgData.PreviewInfo.ZoomFactor = 75.0R
        Me.tgData.PrintInfo.PageSettings = CType(ResourceManager.GetObject("tgData.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgData.Size = New System.Drawing.Size(907, 294)
        Me.tgData.TabIndex = 0
        Me.tgData.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tgData.PropBag = ResourceManager.GetString("tgData.PropBag")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuForm})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(907, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menuForm
        '
        Me.menuForm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuForm1, Me.menuForm10, Me.menuForm11})
        Me.menuForm.Name = "menuForm"
        Me.menuForm.Size = New System.Drawing.Size(37, 20)
        Me.menuForm.Text = "File"
        '
        'menuForm1
        '
        Me.menuForm1.Name = "menuForm1"
        Me.menuForm1.Size = New System.Drawing.Size(254, 22)
        Me.menuForm1.Tag = "settings"
        Me.menuForm1.Text = "Impostazioni internazionali"
        '
        'menuForm10
        '
        Me.menuForm10.Name = "menuForm10"
        Me.menuForm10.Size = New System.Drawing.Size(251, 6)
        '
        'menuForm11
        '
        Me.menuForm11.Name = "menuForm11"
        Me.menuForm11.Size = New System.Drawing.Size(254, 22)
        Me.menuForm11.Tag = "reset"
        Me.menuForm11.Text = "Ripristina impostazioni predefinite"
        '
        'panDelay
        '
        Me.panDelay.Controls.Add(Me.lblBusy3)
        Me.panDelay.Controls.Add(Me.RetryAfter)
        Me.panDelay.Controls.Add(Me.lblBusy2)
        Me.panDelay.Controls.Add(Me.RetryMax)
        Me.panDelay.Controls.Add(Me.lblBusy1)
        Me.panDelay.Dock = System.Windows.Forms.DockStyle.Top
        Me.panDelay.Location = New System.Drawing.Point(0, 0)
        Me.panDelay.Name = "panDelay"
        Me.panDelay.Size = New System.Drawing.Size(668, 22)
        Me.panDelay.TabIndex = 10
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(907, 659)
        Me.Controls.Add(Me.tgData)
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.stripData)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(ResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "European VAT Check Service: verifica validità Partite I.V.A. comunitarie"
        CType(Me.panTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        CType(Me.groupData.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupData.Panel.ResumeLayout(False)
        Me.groupData.Panel.PerformLayout()
        CType(Me.groupData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupData.ResumeLayout(False)
        CType(Me.cmbImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCEE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupOptions.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupOptions.Panel.ResumeLayout(False)
        Me.groupOptions.Panel.PerformLayout()
        CType(Me.groupOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupOptions.ResumeLayout(False)
        CType(Me.groupRequester.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupRequester.Panel.ResumeLayout(False)
        Me.groupRequester.Panel.PerformLayout()
        CType(Me.groupRequester, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupRequester.ResumeLayout(False)
        CType(Me.RequesterCountryCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stripData.ResumeLayout(False)
        Me.stripData.PerformLayout()
        Me.menuTgData.ResumeLayout(False)
        CType(Me.tgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.panDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDelay.ResumeLayout(False)
        Me.panDelay.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
