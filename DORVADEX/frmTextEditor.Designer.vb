<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextEditor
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panBack = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.EditText = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.cmdOk = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cmdUndo = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.EditText)
        Me.panBack.Controls.Add(Me.cmdOk)
        Me.panBack.Controls.Add(Me.cmdUndo)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 0)
        Me.panBack.Name = "panBack"
        Me.panBack.Size = New System.Drawing.Size(608, 401)
        Me.panBack.TabIndex = 0
        '
        'EditText
        '
        Me.EditText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditText.Location = New System.Drawing.Point(12, 12)
        Me.EditText.Multiline = True
        Me.EditText.Name = "EditText"
        Me.EditText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.EditText.Size = New System.Drawing.Size(584, 346)
        Me.EditText.TabIndex = 0
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(12, 364)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(90, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Values.Text = "Ok"
        '
        'cmdUndo
        '
        Me.cmdUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUndo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdUndo.Location = New System.Drawing.Point(110, 364)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(90, 25)
        Me.cmdUndo.TabIndex = 2
        Me.cmdUndo.Values.Text = "Annulla"
        '
        'frmTextEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdUndo
        Me.ClientSize = New System.Drawing.Size(608, 401)
        Me.Controls.Add(Me.panBack)
        Me.Name = "frmTextEditor"
        Me.Text = "..."
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        Me.panBack.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents EditText As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents cmdOk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdUndo As ComponentFactory.Krypton.Toolkit.KryptonButton
End Class
