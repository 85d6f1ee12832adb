<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionString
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionString))
        Me.tgData = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.splitForm = New ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
        Me.cmdTest = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.cmdUndo = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.cmdOk = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.txtInfo = New ComponentFactory.Krypton.Toolkit.KryptonTextBox
        Me.Label1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        CType(Me.tgData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitForm.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitForm.Panel1.SuspendLayout()
        CType(Me.splitForm.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitForm.Panel2.SuspendLayout()
        Me.splitForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'tgData
        '
        Me.tgData.AllowAddNew = True
        Me.tgData.AllowDelete = True
        Me.tgData.BackColor = System.Drawing.Color.White
        Me.tgData.CaptionHeight = 17
        Me.tgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tgData.EmptyRows = True
        Me.tgData.ExtendRightColumn = True
        Me.tgData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tgData.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgData.Images.Add(CType(resources.GetObject("tgData.Images"), System.Drawing.Image))
        Me.tgData.Location = New System.Drawing.Point(0, 0)
        Me.tgData.Name = "tgData"
        Me.tgData.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgData.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgData.PreviewInfo.ZoomFactor = 75
        Me.tgData.PrintInfo.PageSettings = CType(resources.GetObject("tgData.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgData.RowHeight = 15
        Me.tgData.Size = New System.Drawing.Size(424, 129)
        Me.tgData.TabIndex = 0
        Me.tgData.Tag = "1"
        Me.tgData.Text = "C1TrueDBGrid1"
        Me.tgData.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tgData.PropBag = resources.GetString("tgData.PropBag")
        '
        'splitForm
        '
        Me.splitForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.splitForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitForm.Location = New System.Drawing.Point(0, 0)
        Me.splitForm.Name = "splitForm"
        Me.splitForm.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitForm.Panel1
        '
        Me.splitForm.Panel1.Controls.Add(Me.tgData)
        '
        'splitForm.Panel2
        '
        Me.splitForm.Panel2.Controls.Add(Me.cmdTest)
        Me.splitForm.Panel2.Controls.Add(Me.cmdUndo)
        Me.splitForm.Panel2.Controls.Add(Me.cmdOk)
        Me.splitForm.Panel2.Controls.Add(Me.txtInfo)
        Me.splitForm.Panel2.Controls.Add(Me.Label1)
        Me.splitForm.SeparatorStyle = ComponentFactory.Krypton.Toolkit.SeparatorStyle.HighProfile
        Me.splitForm.Size = New System.Drawing.Size(424, 279)
        Me.splitForm.SplitterDistance = 129
        Me.splitForm.TabIndex = 1
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(204, 112)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(115, 25)
        Me.cmdTest.TabIndex = 4
        Me.cmdTest.Values.Text = "Test connessione"
        '
        'cmdUndo
        '
        Me.cmdUndo.Location = New System.Drawing.Point(108, 112)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(90, 25)
        Me.cmdUndo.TabIndex = 3
        Me.cmdUndo.Values.Text = "Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(12, 112)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(90, 25)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Values.Text = "Ok"
        '
        'txtInfo
        '
        Me.txtInfo.Location = New System.Drawing.Point(12, 28)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfo.Size = New System.Drawing.Size(400, 78)
        Me.txtInfo.TabIndex = 1
        Me.txtInfo.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 17)
        Me.Label1.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.Label1.TabIndex = 0
        Me.Label1.Values.Text = "Esempio"
        '
        'frmConnectionString
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(424, 279)
        Me.ControlBox = False
        Me.Controls.Add(Me.splitForm)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmConnectionString"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stringa di connessione"
        CType(Me.tgData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splitForm.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitForm.Panel1.ResumeLayout(False)
        CType(Me.splitForm.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitForm.Panel2.ResumeLayout(False)
        Me.splitForm.Panel2.PerformLayout()
        CType(Me.splitForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitForm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tgData As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents splitForm As ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
    Friend WithEvents Label1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmdTest As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdUndo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdOk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents txtInfo As ComponentFactory.Krypton.Toolkit.KryptonTextBox

End Class
