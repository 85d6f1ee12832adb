<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgWaitBox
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
        Me.lblMessage = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.lblMessage)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 0)
        Me.panBack.Name = "panBack"
        Me.panBack.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.panBack.PanelBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.panBack.Size = New System.Drawing.Size(461, 42)
        Me.panBack.StateCommon.ColorStyle = CType(49, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.panBack.TabIndex = 4
        Me.panBack.UseWaitCursor = True
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = False
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessage.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.lblMessage.Size = New System.Drawing.Size(461, 42)
        Me.lblMessage.StateCommon.Padding = New System.Windows.Forms.Padding(0)
        Me.lblMessage.StateCommon.ShortText.MultiLine = ComponentFactory.Krypton.Toolkit.InheritBool.[True]
        Me.lblMessage.StateCommon.ShortText.MultiLineH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.lblMessage.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.lblMessage.StateCommon.ShortText.TextV = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.lblMessage.TabIndex = 4
        Me.lblMessage.TabStop = False
        Me.lblMessage.Text = "Attendere ..."
        Me.lblMessage.UseMnemonic = False
        Me.lblMessage.UseWaitCursor = True
        Me.lblMessage.Values.ExtraText = ""
        Me.lblMessage.Values.Image = Nothing
        Me.lblMessage.Values.Text = "Attendere ..."
        '
        'frmMsgWaitBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(461, 42)
        Me.ControlBox = False
        Me.Controls.Add(Me.panBack)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgWaitBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.UseWaitCursor = True
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents lblMessage As ComponentFactory.Krypton.Toolkit.KryptonLabel

End Class
