<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.linkWWW = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.linkBuyITA = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.cmdKeyReg = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmdOk = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.tmrFlash = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.AppRelease = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AppName = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupBox2 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.AppServerID = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AppCID = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupBox3 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.linkBuyOTHER = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.AppKEY = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.IsDemo = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.panBack = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.AppHelp = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.Panel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.Panel.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.GroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.Panel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'linkWWW
        '
        Me.linkWWW.AutoSize = False
        Me.linkWWW.Location = New System.Drawing.Point(303, 44)
        Me.linkWWW.Name = "linkWWW"
        Me.linkWWW.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.linkWWW.Size = New System.Drawing.Size(127, 17)
        Me.linkWWW.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.linkWWW.TabIndex = 8
        Me.linkWWW.TabStop = False
        Me.linkWWW.Values.Text = "www.softwarehouse.example"
        '
        'linkBuyITA
        '
        Me.linkBuyITA.Location = New System.Drawing.Point(6, 73)
        Me.linkBuyITA.Name = "linkBuyITA"
        Me.linkBuyITA.Size = New System.Drawing.Size(409, 17)
        Me.linkBuyITA.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.linkBuyITA.TabIndex = 7
        Me.linkBuyITA.TabStop = False
        Me.linkBuyITA.Tag = "0"
        Me.linkBuyITA.Values.Text = "ACQUISTA IL CODICE DI ATTIVAZIONE (click QUI se cliente italiano soggetto IVA)"
        '
        'cmdKeyReg
        '
        Me.cmdKeyReg.Location = New System.Drawing.Point(316, 3)
        Me.cmdKeyReg.Name = "cmdKeyReg"
        Me.cmdKeyReg.Size = New System.Drawing.Size(114, 33)
        Me.cmdKeyReg.TabIndex = 1
        Me.cmdKeyReg.TabStop = False
        Me.cmdKeyReg.Values.Text = "Registra il codice"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(12, 430)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(114, 33)
        Me.cmdOk.StateCommon.Back.ImageStyle = ComponentFactory.Krypton.Toolkit.PaletteImageStyle.TileFlipY
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Values.Text = "Ok"
        '
        'tmrFlash
        '
        Me.tmrFlash.Interval = 500
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'GroupBox1.Panel
        '
        Me.GroupBox1.Panel.Controls.Add(Me.linkWWW)
        Me.GroupBox1.Panel.Controls.Add(Me.AppRelease)
        Me.GroupBox1.Panel.Controls.Add(Me.AppName)
        Me.GroupBox1.Size = New System.Drawing.Size(446, 90)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.Text = "Software"
        Me.GroupBox1.Values.Heading = "Software"
        '
        'AppRelease
        '
        Me.AppRelease.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
        Me.AppRelease.Location = New System.Drawing.Point(6, 44)
        Me.AppRelease.Name = "AppRelease"
        Me.AppRelease.Size = New System.Drawing.Size(72, 19)
        Me.AppRelease.TabIndex = 1
        Me.AppRelease.TabStop = False
        Me.AppRelease.Values.Text = "AppRelease"
        '
        'AppName
        '
        Me.AppName.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        Me.AppName.Location = New System.Drawing.Point(6, 11)
        Me.AppName.Name = "AppName"
        Me.AppName.Size = New System.Drawing.Size(95, 27)
        Me.AppName.TabIndex = 0
        Me.AppName.TabStop = False
        Me.AppName.Values.Text = "AppName"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox2.Name = "GroupBox2"
        '
        'GroupBox2.Panel
        '
        Me.GroupBox2.Panel.Controls.Add(Me.AppServerID)
        Me.GroupBox2.Panel.Controls.Add(Me.AppCID)
        Me.GroupBox2.Size = New System.Drawing.Size(446, 70)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.Text = "Codice installazione (CID)"
        Me.GroupBox2.Values.Heading = "Codice installazione (CID)"
        '
        'AppServerID
        '
        Me.AppServerID.Location = New System.Drawing.Point(316, 16)
        Me.AppServerID.Name = "AppServerID"
        Me.AppServerID.ReadOnly = True
        Me.AppServerID.Size = New System.Drawing.Size(114, 22)
        Me.AppServerID.TabIndex = 1
        Me.AppServerID.TabStop = False
        Me.AppServerID.Text = "AppServerID"
        Me.AppServerID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AppCID
        '
        Me.AppCID.Location = New System.Drawing.Point(6, 16)
        Me.AppCID.Name = "AppCID"
        Me.AppCID.ReadOnly = True
        Me.AppCID.Size = New System.Drawing.Size(275, 22)
        Me.AppCID.TabIndex = 0
        Me.AppCID.TabStop = False
        Me.AppCID.Text = "AppCID"
        Me.AppCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(12, 174)
        Me.GroupBox3.Name = "GroupBox3"
        '
        'GroupBox3.Panel
        '
        Me.GroupBox3.Panel.Controls.Add(Me.linkBuyOTHER)
        Me.GroupBox3.Panel.Controls.Add(Me.linkBuyITA)
        Me.GroupBox3.Panel.Controls.Add(Me.AppKEY)
        Me.GroupBox3.Panel.Controls.Add(Me.cmdKeyReg)
        Me.GroupBox3.Size = New System.Drawing.Size(446, 120)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.Text = "Codice di attivazione"
        Me.GroupBox3.Values.Heading = "Codice di attivazione"
        '
        'linkBuyOTHER
        '
        Me.linkBuyOTHER.Location = New System.Drawing.Point(6, 49)
        Me.linkBuyOTHER.Name = "linkBuyOTHER"
        Me.linkBuyOTHER.Size = New System.Drawing.Size(402, 17)
        Me.linkBuyOTHER.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.linkBuyOTHER.TabIndex = 8
        Me.linkBuyOTHER.TabStop = False
        Me.linkBuyOTHER.Tag = "1"
        Me.linkBuyOTHER.Values.Text = "BUY ACTIVATION CODE (click HERE if customer OUTSIDE ITALY, no VAT charge)"
        '
        'AppKEY
        '
        Me.AppKEY.Location = New System.Drawing.Point(6, 8)
        Me.AppKEY.Name = "AppKEY"
        Me.AppKEY.Size = New System.Drawing.Size(275, 22)
        Me.AppKEY.TabIndex = 0
        Me.AppKEY.Text = "AppKEY"
        Me.AppKEY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IsDemo
        '
        Me.IsDemo.AutoSize = False
        Me.IsDemo.Font = New System.Drawing.Font("Segoe UI", 12.75!, System.Drawing.FontStyle.Bold)
        Me.IsDemo.ForeColor = System.Drawing.Color.Red
        Me.IsDemo.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.IsDemo.Location = New System.Drawing.Point(193, 414)
        Me.IsDemo.Name = "IsDemo"
        Me.IsDemo.Size = New System.Drawing.Size(251, 57)
        Me.IsDemo.StateNormal.TextColor = System.Drawing.Color.Red
        Me.IsDemo.Text = "VERSIONE DIMOSTRATIVA" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "con limitazioni"
        Me.IsDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.AppHelp)
        Me.panBack.Controls.Add(Me.IsDemo)
        Me.panBack.Controls.Add(Me.GroupBox1)
        Me.panBack.Controls.Add(Me.GroupBox2)
        Me.panBack.Controls.Add(Me.cmdOk)
        Me.panBack.Controls.Add(Me.GroupBox3)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 0)
        Me.panBack.Name = "panBack"
        Me.panBack.Size = New System.Drawing.Size(470, 480)
        Me.panBack.TabIndex = 17
        '
        'AppHelp
        '
        Me.AppHelp.AutoSize = False
        Me.AppHelp.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.AppHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.AppHelp.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.GroupBoxCaption
        Me.AppHelp.Location = New System.Drawing.Point(12, 297)
        Me.AppHelp.Name = "AppHelp"
        Me.AppHelp.Size = New System.Drawing.Size(446, 117)
        Me.AppHelp.Text = "AppHelp"
        Me.AppHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(470, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.panBack)
        Me.Name = "frmAbout"
        Me.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2010Blue
        Me.ShowInTaskbar = False
        Me.Text = "Informazioni su ..."
        Me.GroupBox1.Panel.ResumeLayout(False)
        Me.GroupBox1.Panel.PerformLayout()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.Panel.ResumeLayout(False)
        Me.GroupBox2.Panel.PerformLayout()
        CType(Me.GroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.Panel.ResumeLayout(False)
        Me.GroupBox3.Panel.PerformLayout()
        CType(Me.GroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdKeyReg As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdOk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents tmrFlash As System.Windows.Forms.Timer
    Friend WithEvents linkBuyITA As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents linkWWW As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents GroupBox1 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents AppRelease As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AppName As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupBox2 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents AppServerID As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AppCID As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupBox3 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents AppKEY As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents IsDemo As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents AppHelp As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents linkBuyOTHER As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
End Class
