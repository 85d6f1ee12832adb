<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputBox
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
        Me.panBack = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.InputText = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.InputHelp = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.cmdOk = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmdUndo = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.InputText)
        Me.panBack.Controls.Add(Me.InputHelp)
        Me.panBack.Controls.Add(Me.cmdOk)
        Me.panBack.Controls.Add(Me.cmdUndo)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 0)
        Me.panBack.Name = "panBack"
        Me.panBack.Size = New System.Drawing.Size(508, 161)
        Me.panBack.TabIndex = 0
        '
        'InputText
        '
        Me.InputText.Location = New System.Drawing.Point(12, 96)
        Me.InputText.Name = "InputText"
        Me.InputText.Size = New System.Drawing.Size(484, 22)
        Me.InputText.TabIndex = 0
        '
        'InputHelp
        '
        Me.InputHelp.AutoSize = False
        Me.InputHelp.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.InputHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.InputHelp.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.GroupBoxCaption
        Me.InputHelp.Location = New System.Drawing.Point(12, 9)
        Me.InputHelp.Name = "InputHelp"
        Me.InputHelp.Size = New System.Drawing.Size(484, 75)
        Me.InputHelp.Text = "..."
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(12, 124)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(90, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Values.Text = "Ok"
        '
        'cmdUndo
        '
        Me.cmdUndo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdUndo.Location = New System.Drawing.Point(110, 124)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(90, 25)
        Me.cmdUndo.TabIndex = 2
        Me.cmdUndo.Values.Text = "Annulla"
        '
        'frmInputBox
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdUndo
        Me.ClientSize = New System.Drawing.Size(508, 161)
        Me.Controls.Add(Me.panBack)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInputBox"
        Me.Text = "..."
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        Me.panBack.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents cmdOk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdUndo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents InputHelp As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents InputText As ComponentFactory.Krypton.Toolkit.KryptonTextBox
End Class
