<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.cmdFileClear = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.Label9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmdFile = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.txtDataFile = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.cmdSqlBuild = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.Label12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Label13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Label14 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Label6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.txtSqlPassword = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.txtSqlUser = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.txtSqlDatabase = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.txtSqlServer = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.Label7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Label8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmdConnect = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.txtConnect = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.cmbConnect = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.tgData_0 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.optDataFromFile = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optDataFromDatabase = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.tgData_1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cmdProxyTest = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.optProxyUse1 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.optProxyUse0 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.chkProxyNTML = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.Label5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.txtProxyDomain = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.Label3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.txtProxyPassword = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.Label4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.txtProxyUserID = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.Label2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.txtProxyPort = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.Label1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.txtProxyURL = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.navBack = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage1 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.panBack1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.cmdClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.groupDatabase = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.groupSQLServer = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.groupFile = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonPage2 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonPage3 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.panBack2 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.groupProxy = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        CType(Me.cmbConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgData_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgData_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.navBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navBack.SuspendLayout()
        CType(Me.KryptonPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage1.SuspendLayout
        CType(Me.panBack1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack1.SuspendLayout
        CType(Me.groupDatabase, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.groupDatabase.Panel, System.ComponentModel.ISupportInitialize).BeginInit
        Me.groupDatabase.Panel.SuspendLayout
        Me.groupDatabase.SuspendLayout
        CType(Me.groupSQLServer, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.groupSQLServer.Panel, System.ComponentModel.ISupportInitialize).BeginInit
        Me.groupSQLServer.Panel.SuspendLayout
        Me.groupSQLServer.SuspendLayout
        CType(Me.groupFile, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.groupFile.Panel, System.ComponentModel.ISupportInitialize).BeginInit
        Me.groupFile.Panel.SuspendLayout
        Me.groupFile.SuspendLayout
        CType(Me.KryptonPage2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage2.SuspendLayout
        CType(Me.KryptonPage3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage3.SuspendLayout
        CType(Me.panBack2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack2.SuspendLayout
        CType(Me.groupProxy, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.groupProxy.Panel, System.ComponentModel.ISupportInitialize).BeginInit
        Me.groupProxy.Panel.SuspendLayout
        Me.groupProxy.SuspendLayout
        Me.SuspendLayout
        '
        'cmdFileClear
        '
        Me.cmdFileClear.Location = New System.Drawing.Point(489, 29)
        Me.cmdFileClear.Name = "cmdFileClear"
        Me.cmdFileClear.Size = New System.Drawing.Size(42, 23)
        Me.cmdFileClear.TabIndex = 3
        Me.cmdFileClear.Values.Image = CType(resources.GetObject("cmdFileClear.Values.Image"),System.Drawing.Image)
        Me.cmdFileClear.Values.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(437, 17)
        Me.Label9.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.Label9.TabIndex = 0
        Me.Label9.Values.Text = "Nome del file (se non fornito verrà richiesto al momento della generazione dell'e"& _
    "lenco)"
        '
        'cmdFile
        '
        Me.cmdFile.Location = New System.Drawing.Point(441, 29)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.Size = New System.Drawing.Size(42, 23)
        Me.cmdFile.TabIndex = 2
        Me.cmdFile.Values.Image = CType(resources.GetObject("cmdFile.Values.Image"),System.Drawing.Image)
        Me.cmdFile.Values.Text = ""
        '
        'txtDataFile
        '
        Me.txtDataFile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDataFile.Location = New System.Drawing.Point(6, 29)
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.ReadOnly = true
        Me.txtDataFile.Size = New System.Drawing.Size(429, 22)
        Me.txtDataFile.TabIndex = 1
        '
        'cmdSqlBuild
        '
        Me.cmdSqlBuild.Location = New System.Drawing.Point(558, 20)
        Me.cmdSqlBuild.Name = "cmdSqlBuild"
        Me.cmdSqlBuild.Size = New System.Drawing.Size(36, 23)
        Me.cmdSqlBuild.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmdSqlBuild, "Assegna come stringa di connessione in uso in base ai parametri per SQL Server")
        Me.cmdSqlBuild.Values.Text = "!"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(432, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 19)
        Me.Label12.TabIndex = 6
        Me.Label12.Values.Text = "Password"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(306, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 19)
        Me.Label13.TabIndex = 4
        Me.Label13.Values.Text = "Utente"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(149, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 19)
        Me.Label14.TabIndex = 2
        Me.Label14.Values.Text = "Database"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Values.Text = "Server (server\istanza)"
        '
        'txtSqlPassword
        '
        Me.txtSqlPassword.Location = New System.Drawing.Point(435, 21)
        Me.txtSqlPassword.Name = "txtSqlPassword"
        Me.txtSqlPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSqlPassword.Size = New System.Drawing.Size(120, 22)
        Me.txtSqlPassword.TabIndex = 7
        '
        'txtSqlUser
        '
        Me.txtSqlUser.Location = New System.Drawing.Point(309, 21)
        Me.txtSqlUser.Name = "txtSqlUser"
        Me.txtSqlUser.Size = New System.Drawing.Size(120, 22)
        Me.txtSqlUser.TabIndex = 5
        '
        'txtSqlDatabase
        '
        Me.txtSqlDatabase.Location = New System.Drawing.Point(152, 21)
        Me.txtSqlDatabase.Name = "txtSqlDatabase"
        Me.txtSqlDatabase.Size = New System.Drawing.Size(140, 22)
        Me.txtSqlDatabase.TabIndex = 3
        '
        'txtSqlServer
        '
        Me.txtSqlServer.Location = New System.Drawing.Point(6, 21)
        Me.txtSqlServer.Name = "txtSqlServer"
        Me.txtSqlServer.Size = New System.Drawing.Size(140, 22)
        Me.txtSqlServer.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(156, 19)
        Me.Label7.TabIndex = 1
        Me.Label7.Values.Text = "Stringa di connessione in uso"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(224, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Values.Text = "Stringhe di connessione OLEDB predefinite"
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(510, 135)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(99, 23)
        Me.cmdConnect.TabIndex = 6
        Me.cmdConnect.Values.Text = "Modifica/Test"
        '
        'txtConnect
        '
        Me.txtConnect.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtConnect.Location = New System.Drawing.Point(6, 135)
        Me.txtConnect.Name = "txtConnect"
        Me.txtConnect.ReadOnly = true
        Me.txtConnect.Size = New System.Drawing.Size(498, 22)
        Me.txtConnect.TabIndex = 2
        Me.txtConnect.TabStop = false
        '
        'cmbConnect
        '
        Me.cmbConnect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConnect.DropDownWidth = 429
        Me.cmbConnect.FormattingEnabled = true
        Me.cmbConnect.Location = New System.Drawing.Point(6, 19)
        Me.cmbConnect.Name = "cmbConnect"
        Me.cmbConnect.Size = New System.Drawing.Size(429, 22)
        Me.cmbConnect.TabIndex = 2
        '
        'tgData_0
        '
        Me.tgData_0.AllowAddNew = true
        Me.tgData_0.AllowDelete = true
        Me.tgData_0.BackColor = System.Drawing.Color.White
        Me.tgData_0.Caption = "Query SQL (se si apporta una modifica ai dati, spostarsi di riga affinché venga s"& _
    "alvata nel database)"
        Me.tgData_0.CaptionHeight = 17
        Me.tgData_0.EmptyRows = true
        Me.tgData_0.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgData_0.Images.Add(CType(resources.GetObject("tgData_0.Images"),System.Drawing.Image))
        Me.tgData_0.Images.Add(CType(resources.GetObject("tgData_0.Images1"),System.Drawing.Image))
        Me.tgData_0.Location = New System.Drawing.Point(6, 162)
        Me.tgData_0.Name = "tgData_0"
        Me.tgData_0.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgData_0.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgData_0.PreviewInfo.ZoomFactor = 75
        Me.tgData_0.PrintInfo.PageSettings = CType(resources.GetObject("tgData_0.PrintInfo.PageSettings"),System.Drawing.Printing.PageSettings)
        Me.tgData_0.RowHeight = 40
        Me.tgData_0.Size = New System.Drawing.Size(603, 180)
        Me.tgData_0.TabIndex = 3
        Me.tgData_0.Tag = "0"
        Me.tgData_0.Text = "C1TrueDBGrid1"
        Me.tgData_0.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tgData_0.PropBag = resources.GetString("tgData_0.PropBag")
        '
        'optDataFromFile
        '
        Me.optDataFromFile.Checked = true
        Me.optDataFromFile.Location = New System.Drawing.Point(15, 13)
        Me.optDataFromFile.Name = "optDataFromFile"
        Me.optDataFromFile.Size = New System.Drawing.Size(109, 19)
        Me.optDataFromFile.TabIndex = 0
        Me.optDataFromFile.Values.Text = "Acquisisci da FILE"
        '
        'optDataFromDatabase
        '
        Me.optDataFromDatabase.Location = New System.Drawing.Point(15, 134)
        Me.optDataFromDatabase.Name = "optDataFromDatabase"
        Me.optDataFromDatabase.Size = New System.Drawing.Size(144, 19)
        Me.optDataFromDatabase.TabIndex = 5
        Me.optDataFromDatabase.Values.Text = "Acquisisci da DATABASE"
        '
        'tgData_1
        '
        Me.tgData_1.AllowAddNew = true
        Me.tgData_1.BackColor = System.Drawing.Color.White
        Me.tgData_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tgData_1.Caption = "Se si apporta una modifica ai dati, spostarsi di riga affinché venga salvata nel "& _
    "database."
        Me.tgData_1.CaptionHeight = 34
        Me.tgData_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tgData_1.EmptyRows = true
        Me.tgData_1.ExtendRightColumn = true
        Me.tgData_1.FilterBar = true
        Me.tgData_1.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgData_1.Images.Add(CType(resources.GetObject("tgData_1.Images"),System.Drawing.Image))
        Me.tgData_1.Location = New System.Drawing.Point(0, 0)
        Me.tgData_1.Name = "tgData_1"
        Me.tgData_1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgData_1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgData_1.PreviewInfo.ZoomFactor = 75
        Me.tgData_1.PrintInfo.PageSettings = CType(resources.GetObject("tgData_1.PrintInfo.PageSettings"),System.Drawing.Printing.PageSettings)
        Me.tgData_1.RowHeight = 15
        Me.tgData_1.Size = New System.Drawing.Size(648, 574)
        Me.tgData_1.TabIndex = 0
        Me.tgData_1.Tag = "1"
        Me.tgData_1.Text = "C1TrueDBGrid1"
        Me.tgData_1.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tgData_1.PropBag = resources.GetString("tgData_1.PropBag")
        '
        'cmdProxyTest
        '
        Me.cmdProxyTest.Location = New System.Drawing.Point(473, 15)
        Me.cmdProxyTest.Name = "cmdProxyTest"
        Me.cmdProxyTest.Size = New System.Drawing.Size(147, 37)
        Me.cmdProxyTest.TabIndex = 5
        Me.cmdProxyTest.TabStop = false
        Me.cmdProxyTest.Values.Text = "Test connessione"
        Me.cmdProxyTest.Visible = false
        '
        'optProxyUse1
        '
        Me.optProxyUse1.Location = New System.Drawing.Point(15, 38)
        Me.optProxyUse1.Name = "optProxyUse1"
        Me.optProxyUse1.Size = New System.Drawing.Size(287, 19)
        Me.optProxyUse1.TabIndex = 1
        Me.optProxyUse1.Values.Text = "Usa il seguente server proxy per accedere ad internet"
        '
        'optProxyUse0
        '
        Me.optProxyUse0.Checked = true
        Me.optProxyUse0.Location = New System.Drawing.Point(15, 15)
        Me.optProxyUse0.Name = "optProxyUse0"
        Me.optProxyUse0.Size = New System.Drawing.Size(190, 19)
        Me.optProxyUse0.TabIndex = 0
        Me.optProxyUse0.Values.Text = "Connessione internet senza proxy"
        '
        'chkProxyNTML
        '
        Me.chkProxyNTML.Location = New System.Drawing.Point(85, 166)
        Me.chkProxyNTML.Name = "chkProxyNTML"
        Me.chkProxyNTML.Size = New System.Drawing.Size(283, 19)
        Me.chkProxyNTML.TabIndex = 6
        Me.chkProxyNTML.Values.Text = "Usa le credenziali predefinite (autenticazione NTLM)"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 19)
        Me.Label5.TabIndex = 8
        Me.Label5.Values.Text = "Dominio"
        '
        'txtProxyDomain
        '
        Me.txtProxyDomain.Location = New System.Drawing.Point(85, 121)
        Me.txtProxyDomain.Name = "txtProxyDomain"
        Me.txtProxyDomain.Size = New System.Drawing.Size(224, 22)
        Me.txtProxyDomain.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Values.Text = "Password"
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.Location = New System.Drawing.Point(85, 94)
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPassword.Size = New System.Drawing.Size(224, 22)
        Me.txtProxyPassword.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 19)
        Me.Label4.TabIndex = 4
        Me.Label4.Values.Text = "ID Utente"
        '
        'txtProxyUserID
        '
        Me.txtProxyUserID.Location = New System.Drawing.Point(85, 67)
        Me.txtProxyUserID.Name = "txtProxyUserID"
        Me.txtProxyUserID.Size = New System.Drawing.Size(224, 22)
        Me.txtProxyUserID.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(312, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Values.Text = "Porta"
        '
        'txtProxyPort
        '
        Me.txtProxyPort.Location = New System.Drawing.Point(315, 34)
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.Size = New System.Drawing.Size(68, 22)
        Me.txtProxyPort.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Values.Text = "Indirizzo Proxy"
        '
        'txtProxyURL
        '
        Me.txtProxyURL.Location = New System.Drawing.Point(10, 34)
        Me.txtProxyURL.Name = "txtProxyURL"
        Me.txtProxyURL.Size = New System.Drawing.Size(299, 22)
        Me.txtProxyURL.TabIndex = 1
        '
        'navBack
        '
        Me.navBack.Button.ButtonDisplayLogic = ComponentFactory.Krypton.Navigator.ButtonDisplayLogic.None
        Me.navBack.Button.CloseButtonAction = ComponentFactory.Krypton.Navigator.CloseButtonAction.None
        Me.navBack.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        Me.navBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navBack.Location = New System.Drawing.Point(0, 0)
        Me.navBack.Name = "navBack"
        Me.navBack.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage1, Me.KryptonPage2, Me.KryptonPage3})
        Me.navBack.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2010Blue
        Me.navBack.SelectedIndex = 0
        Me.navBack.Size = New System.Drawing.Size(650, 600)
        Me.navBack.TabIndex = 0
        Me.navBack.Text = "KryptonNavigator1"
        '
        'KryptonPage1
        '
        Me.KryptonPage1.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage1.Controls.Add(Me.panBack1)
        Me.KryptonPage1.Flags = 65534
        Me.KryptonPage1.LastVisibleSet = true
        Me.KryptonPage1.MinimumSize = New System.Drawing.Size(50, 50)
        Me.KryptonPage1.Name = "KryptonPage1"
        Me.KryptonPage1.Size = New System.Drawing.Size(648, 574)
        Me.KryptonPage1.Text = "Origine dati"
        Me.KryptonPage1.ToolTipTitle = "Page ToolTip"
        Me.KryptonPage1.UniqueName = "7FF5F1E08223429933BB60A1E5DE4561"
        '
        'panBack1
        '
        Me.panBack1.Controls.Add(Me.cmdClose)
        Me.panBack1.Controls.Add(Me.groupDatabase)
        Me.panBack1.Controls.Add(Me.groupFile)
        Me.panBack1.Controls.Add(Me.optDataFromFile)
        Me.panBack1.Controls.Add(Me.optDataFromDatabase)
        Me.panBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack1.Location = New System.Drawing.Point(0, 0)
        Me.panBack1.Name = "panBack1"
        Me.panBack1.Size = New System.Drawing.Size(648, 574)
        Me.panBack1.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(15, 538)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.TabStop = false
        Me.cmdClose.Values.Text = "Ok"
        '
        'groupDatabase
        '
        Me.groupDatabase.Location = New System.Drawing.Point(15, 151)
        Me.groupDatabase.Name = "groupDatabase"
        '
        'groupDatabase.Panel
        '
        Me.groupDatabase.Panel.Controls.Add(Me.cmbConnect)
        Me.groupDatabase.Panel.Controls.Add(Me.txtConnect)
        Me.groupDatabase.Panel.Controls.Add(Me.groupSQLServer)
        Me.groupDatabase.Panel.Controls.Add(Me.Label8)
        Me.groupDatabase.Panel.Controls.Add(Me.Label7)
        Me.groupDatabase.Panel.Controls.Add(Me.tgData_0)
        Me.groupDatabase.Panel.Controls.Add(Me.cmdConnect)
        Me.groupDatabase.Size = New System.Drawing.Size(624, 377)
        Me.groupDatabase.TabIndex = 8
        Me.groupDatabase.Values.Heading = "Stringa di connessione, query SQL"
        '
        'groupSQLServer
        '
        Me.groupSQLServer.Location = New System.Drawing.Point(7, 44)
        Me.groupSQLServer.Name = "groupSQLServer"
        '
        'groupSQLServer.Panel
        '
        Me.groupSQLServer.Panel.Controls.Add(Me.txtSqlServer)
        Me.groupSQLServer.Panel.Controls.Add(Me.txtSqlDatabase)
        Me.groupSQLServer.Panel.Controls.Add(Me.txtSqlUser)
        Me.groupSQLServer.Panel.Controls.Add(Me.txtSqlPassword)
        Me.groupSQLServer.Panel.Controls.Add(Me.cmdSqlBuild)
        Me.groupSQLServer.Panel.Controls.Add(Me.Label6)
        Me.groupSQLServer.Panel.Controls.Add(Me.Label12)
        Me.groupSQLServer.Panel.Controls.Add(Me.Label13)
        Me.groupSQLServer.Panel.Controls.Add(Me.Label14)
        Me.groupSQLServer.Size = New System.Drawing.Size(602, 74)
        Me.groupSQLServer.TabIndex = 9
        Me.groupSQLServer.Values.Heading = "se Microsoft SQL Server ..."
        '
        'groupFile
        '
        Me.groupFile.Location = New System.Drawing.Point(15, 28)
        Me.groupFile.Name = "groupFile"
        '
        'groupFile.Panel
        '
        Me.groupFile.Panel.Controls.Add(Me.txtDataFile)
        Me.groupFile.Panel.Controls.Add(Me.cmdFileClear)
        Me.groupFile.Panel.Controls.Add(Me.Label9)
        Me.groupFile.Panel.Controls.Add(Me.cmdFile)
        Me.groupFile.Size = New System.Drawing.Size(624, 84)
        Me.groupFile.TabIndex = 7
        Me.groupFile.Values.Heading = "File"
        '
        'KryptonPage2
        '
        Me.KryptonPage2.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage2.Controls.Add(Me.tgData_1)
        Me.KryptonPage2.Flags = 65534
        Me.KryptonPage2.LastVisibleSet = true
        Me.KryptonPage2.MinimumSize = New System.Drawing.Size(50, 50)
        Me.KryptonPage2.Name = "KryptonPage2"
        Me.KryptonPage2.Size = New System.Drawing.Size(648, 574)
        Me.KryptonPage2.Text = "Codici stati membri"
        Me.KryptonPage2.ToolTipTitle = "Page ToolTip"
        Me.KryptonPage2.UniqueName = "01057D5BDC914AA18C88ABF02EA4461C"
        '
        'KryptonPage3
        '
        Me.KryptonPage3.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage3.Controls.Add(Me.panBack2)
        Me.KryptonPage3.Flags = 65534
        Me.KryptonPage3.LastVisibleSet = true
        Me.KryptonPage3.MinimumSize = New System.Drawing.Size(50, 50)
        Me.KryptonPage3.Name = "KryptonPage3"
        Me.KryptonPage3.Size = New System.Drawing.Size(648, 574)
        Me.KryptonPage3.Text = "Impostazioni proxy"
        Me.KryptonPage3.ToolTipTitle = "Page ToolTip"
        Me.KryptonPage3.UniqueName = "754355356358440C1E9D4ABA16ED1CD7"
        '
        'panBack2
        '
        Me.panBack2.Controls.Add(Me.optProxyUse0)
        Me.panBack2.Controls.Add(Me.groupProxy)
        Me.panBack2.Controls.Add(Me.optProxyUse1)
        Me.panBack2.Controls.Add(Me.cmdProxyTest)
        Me.panBack2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack2.Location = New System.Drawing.Point(0, 0)
        Me.panBack2.Name = "panBack2"
        Me.panBack2.Size = New System.Drawing.Size(648, 574)
        Me.panBack2.TabIndex = 0
        '
        'groupProxy
        '
        Me.groupProxy.Location = New System.Drawing.Point(15, 63)
        Me.groupProxy.Name = "groupProxy"
        '
        'groupProxy.Panel
        '
        Me.groupProxy.Panel.Controls.Add(Me.txtProxyURL)
        Me.groupProxy.Panel.Controls.Add(Me.txtProxyPort)
        Me.groupProxy.Panel.Controls.Add(Me.chkProxyNTML)
        Me.groupProxy.Panel.Controls.Add(Me.Label1)
        Me.groupProxy.Panel.Controls.Add(Me.Label5)
        Me.groupProxy.Panel.Controls.Add(Me.txtProxyDomain)
        Me.groupProxy.Panel.Controls.Add(Me.Label3)
        Me.groupProxy.Panel.Controls.Add(Me.Label2)
        Me.groupProxy.Panel.Controls.Add(Me.txtProxyPassword)
        Me.groupProxy.Panel.Controls.Add(Me.txtProxyUserID)
        Me.groupProxy.Panel.Controls.Add(Me.Label4)
        Me.groupProxy.Size = New System.Drawing.Size(432, 226)
        Me.groupProxy.TabIndex = 6
        Me.groupProxy.Values.Heading = "Proxy"
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(650, 600)
        Me.Controls.Add(Me.navBack)
        Me.DoubleBuffered = true
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimizeBox = false
        Me.Name = "frmConfig"
        Me.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2010Blue
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opzioni e parametri per importazione Partite I.V.A."
        CType(Me.cmbConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgData_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgData_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.navBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navBack.ResumeLayout(false)
        CType(Me.KryptonPage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage1.ResumeLayout(false)
        CType(Me.panBack1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack1.ResumeLayout(false)
        Me.panBack1.PerformLayout
        CType(Me.groupDatabase.Panel, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupDatabase.Panel.ResumeLayout(false)
        Me.groupDatabase.Panel.PerformLayout
        CType(Me.groupDatabase, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupDatabase.ResumeLayout(false)
        CType(Me.groupSQLServer.Panel, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupSQLServer.Panel.ResumeLayout(false)
        Me.groupSQLServer.Panel.PerformLayout
        CType(Me.groupSQLServer, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupSQLServer.ResumeLayout(false)
        CType(Me.groupFile.Panel, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupFile.Panel.ResumeLayout(false)
        Me.groupFile.Panel.PerformLayout
        CType(Me.groupFile, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupFile.ResumeLayout(false)
        CType(Me.KryptonPage2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage2.ResumeLayout(false)
        CType(Me.KryptonPage3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage3.ResumeLayout(false)
        CType(Me.panBack2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack2.ResumeLayout(false)
        Me.panBack2.PerformLayout
        CType(Me.groupProxy.Panel, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupProxy.Panel.ResumeLayout(false)
        Me.groupProxy.Panel.PerformLayout
        CType(Me.groupProxy, System.ComponentModel.ISupportInitialize).EndInit
        Me.groupProxy.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tgData_1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Label3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtProxyPassword As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents Label4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtProxyUserID As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents Label2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtProxyPort As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents Label1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtProxyURL As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents optProxyUse0 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optProxyUse1 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents cmdProxyTest As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Label5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtProxyDomain As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents chkProxyNTML As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents cmdFileClear As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Label9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmdFile As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents txtDataFile As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdSqlBuild As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Label12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Label13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Label14 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Label6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtSqlPassword As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents txtSqlUser As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents txtSqlDatabase As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents txtSqlServer As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents Label7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Label8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmdConnect As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents txtConnect As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents cmbConnect As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents tgData_0 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents optDataFromFile As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optDataFromDatabase As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents navBack As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage1 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage2 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage3 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents groupProxy As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents panBack2 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents panBack1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents groupSQLServer As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents groupDatabase As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents groupFile As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents cmdClose As ComponentFactory.Krypton.Toolkit.KryptonButton
End Class
