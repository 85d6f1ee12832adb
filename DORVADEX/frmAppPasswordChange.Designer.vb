<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppPasswordChange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAppPasswordChange))
        Me.cmdUndo = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmdOk = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.chkNoPassword = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.panBack = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.txtPassword2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.txtPassword1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.txtPassword = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.chkShowChars = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdUndo
        '
        Me.cmdUndo.Location = New System.Drawing.Point(111, 227)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(90, 25)
        Me.cmdUndo.TabIndex = 9
        Me.cmdUndo.Values.Text = "Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(13, 227)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(90, 25)
        Me.cmdOk.TabIndex = 8
        Me.cmdOk.Values.Text = "Ok"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.Location = New System.Drawing.Point(13, 8)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(89, 17)
        Me.KryptonLabel1.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Text = "Password attuale"
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.Location = New System.Drawing.Point(13, 82)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(87, 17)
        Me.KryptonLabel2.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.KryptonLabel2.TabIndex = 3
        Me.KryptonLabel2.Values.Text = "Nuova password"
        '
        'KryptonLabel3
        '
        Me.KryptonLabel3.Location = New System.Drawing.Point(13, 128)
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Size = New System.Drawing.Size(157, 17)
        Me.KryptonLabel3.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.KryptonLabel3.TabIndex = 5
        Me.KryptonLabel3.Values.Text = "Ridigita qui la nuova password"
        '
        'chkNoPassword
        '
        Me.chkNoPassword.Location = New System.Drawing.Point(14, 173)
        Me.chkNoPassword.Name = "chkNoPassword"
        Me.chkNoPassword.Size = New System.Drawing.Size(116, 19)
        Me.chkNoPassword.TabIndex = 7
        Me.chkNoPassword.TabStop = False
        Me.chkNoPassword.Values.Text = "Nessuna password"
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.txtPassword2)
        Me.panBack.Controls.Add(Me.txtPassword1)
        Me.panBack.Controls.Add(Me.txtPassword)
        Me.panBack.Controls.Add(Me.chkShowChars)
        Me.panBack.Controls.Add(Me.cmdOk)
        Me.panBack.Controls.Add(Me.chkNoPassword)
        Me.panBack.Controls.Add(Me.cmdUndo)
        Me.panBack.Controls.Add(Me.KryptonLabel1)
        Me.panBack.Controls.Add(Me.KryptonLabel2)
        Me.panBack.Controls.Add(Me.KryptonLabel3)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 0)
        Me.panBack.Name = "panBack"
        Me.panBack.Size = New System.Drawing.Size(223, 264)
        Me.panBack.TabIndex = 0
        '
        'txtPassword2
        '
        Me.txtPassword2.Location = New System.Drawing.Point(14, 145)
        Me.txtPassword2.Name = "txtPassword2"
        Me.txtPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword2.Size = New System.Drawing.Size(187, 22)
        Me.txtPassword2.TabIndex = 6
        '
        'txtPassword1
        '
        Me.txtPassword1.Location = New System.Drawing.Point(13, 100)
        Me.txtPassword1.Name = "txtPassword1"
        Me.txtPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword1.Size = New System.Drawing.Size(187, 22)
        Me.txtPassword1.TabIndex = 4
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(14, 26)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(187, 22)
        Me.txtPassword.TabIndex = 1
        '
        'chkShowChars
        '
        Me.chkShowChars.Location = New System.Drawing.Point(13, 51)
        Me.chkShowChars.Name = "chkShowChars"
        Me.chkShowChars.Size = New System.Drawing.Size(104, 19)
        Me.chkShowChars.TabIndex = 2
        Me.chkShowChars.TabStop = False
        Me.chkShowChars.Values.Text = "Mostra in chiaro"
        '
        'frmAppPasswordChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(223, 264)
        Me.ControlBox = False
        Me.Controls.Add(Me.panBack)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAppPasswordChange"
        Me.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Blue
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cambio password"
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        Me.panBack.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdUndo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdOk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents chkNoPassword As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents chkShowChars As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents txtPassword As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents txtPassword2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents txtPassword1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
End Class
