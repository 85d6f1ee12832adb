<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmText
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmText))
        Me.stripText = New System.Windows.Forms.ToolStrip()
        Me.stripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.stripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.rtfText = New System.Windows.Forms.RichTextBox()
        Me.panBack = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.stripText.SuspendLayout()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'stripText
        '
        Me.stripText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.stripText.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.stripText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stripButton1, Me.stripButton2})
        Me.stripText.Location = New System.Drawing.Point(0, 0)
        Me.stripText.Name = "stripText"
        Me.stripText.Padding = New System.Windows.Forms.Padding(0)
        Me.stripText.Size = New System.Drawing.Size(292, 25)
        Me.stripText.TabIndex = 2
        Me.stripText.Text = "ToolStrip1"
        '
        'stripButton1
        '
        Me.stripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButton1.Image = CType(resources.GetObject("stripButton1.Image"), System.Drawing.Image)
        Me.stripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.stripButton1.Name = "stripButton1"
        Me.stripButton1.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.stripButton1.Size = New System.Drawing.Size(36, 22)
        Me.stripButton1.Tag = "font"
        Me.stripButton1.Text = " "
        Me.stripButton1.ToolTipText = "Aumenta dimensione font"
        '
        'stripButton2
        '
        Me.stripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButton2.Image = CType(resources.GetObject("stripButton2.Image"), System.Drawing.Image)
        Me.stripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.stripButton2.Name = "stripButton2"
        Me.stripButton2.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.stripButton2.Size = New System.Drawing.Size(36, 22)
        Me.stripButton2.Tag = "save"
        Me.stripButton2.Text = " "
        Me.stripButton2.ToolTipText = "Salva su file"
        '
        'rtfText
        '
        Me.rtfText.BackColor = System.Drawing.Color.White
        Me.rtfText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfText.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfText.Location = New System.Drawing.Point(8, 8)
        Me.rtfText.Name = "rtfText"
        Me.rtfText.ReadOnly = True
        Me.rtfText.Size = New System.Drawing.Size(276, 225)
        Me.rtfText.TabIndex = 3
        Me.rtfText.TabStop = False
        Me.rtfText.Text = "..."
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.rtfText)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 25)
        Me.panBack.Name = "panBack"
        Me.panBack.Padding = New System.Windows.Forms.Padding(8)
        Me.panBack.Size = New System.Drawing.Size(292, 241)
        Me.panBack.StateCommon.Color1 = System.Drawing.Color.White
        Me.panBack.StateCommon.Color2 = System.Drawing.Color.White
        Me.panBack.TabIndex = 4
        '
        'frmText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.panBack)
        Me.Controls.Add(Me.stripText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmText"
        Me.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Silver
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "..."
        Me.stripText.ResumeLayout(False)
        Me.stripText.PerformLayout()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents stripText As System.Windows.Forms.ToolStrip
    Friend WithEvents stripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents stripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents rtfText As System.Windows.Forms.RichTextBox
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
End Class
