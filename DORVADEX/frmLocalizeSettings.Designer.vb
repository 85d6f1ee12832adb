<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizeSettings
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
        Me.panBack = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.cmdUndo = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.groupNumberFormat = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.radioDecimalComma = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.radioDecimalPoint = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.groupDateFormat = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.radioDMY = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.radioMDY = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.groupLanguage = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.LanguagueDes = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LanguageID = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.cmdOk = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBack.SuspendLayout()
        CType(Me.groupNumberFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupNumberFormat.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupNumberFormat.Panel.SuspendLayout()
        Me.groupNumberFormat.SuspendLayout()
        CType(Me.groupDateFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupDateFormat.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupDateFormat.Panel.SuspendLayout()
        Me.groupDateFormat.SuspendLayout()
        CType(Me.groupLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupLanguage.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupLanguage.Panel.SuspendLayout()
        Me.groupLanguage.SuspendLayout()
        CType(Me.LanguageID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBack
        '
        Me.panBack.Controls.Add(Me.cmdUndo)
        Me.panBack.Controls.Add(Me.groupNumberFormat)
        Me.panBack.Controls.Add(Me.groupDateFormat)
        Me.panBack.Controls.Add(Me.groupLanguage)
        Me.panBack.Controls.Add(Me.cmdOk)
        Me.panBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBack.Location = New System.Drawing.Point(0, 0)
        Me.panBack.Name = "panBack"
        Me.panBack.Size = New System.Drawing.Size(422, 178)
        Me.panBack.TabIndex = 0
        '
        'cmdUndo
        '
        Me.cmdUndo.Location = New System.Drawing.Point(129, 145)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(120, 25)
        Me.cmdUndo.TabIndex = 4
        Me.cmdUndo.Values.Text = "Undo - Annulla"
        '
        'groupNumberFormat
        '
        Me.groupNumberFormat.Location = New System.Drawing.Point(255, 3)
        Me.groupNumberFormat.Name = "groupNumberFormat"
        '
        'groupNumberFormat.Panel
        '
        Me.groupNumberFormat.Panel.Controls.Add(Me.radioDecimalComma)
        Me.groupNumberFormat.Panel.Controls.Add(Me.radioDecimalPoint)
        Me.groupNumberFormat.Size = New System.Drawing.Size(164, 136)
        Me.groupNumberFormat.TabIndex = 2
        Me.groupNumberFormat.Values.Heading = "Number format" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Formato numeri"
        '
        'radioDecimalComma
        '
        Me.radioDecimalComma.Checked = True
        Me.radioDecimalComma.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.radioDecimalComma.Location = New System.Drawing.Point(12, 3)
        Me.radioDecimalComma.Name = "radioDecimalComma"
        Me.radioDecimalComma.Size = New System.Drawing.Size(132, 39)
        Me.radioDecimalComma.TabIndex = 0
        Me.radioDecimalComma.Values.Text = "123.456,78" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ITA/FRA/ESP/GER ..."
        '
        'radioDecimalPoint
        '
        Me.radioDecimalPoint.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.radioDecimalPoint.Location = New System.Drawing.Point(12, 48)
        Me.radioDecimalPoint.Name = "radioDecimalPoint"
        Me.radioDecimalPoint.Size = New System.Drawing.Size(82, 39)
        Me.radioDecimalPoint.TabIndex = 1
        Me.radioDecimalPoint.Values.Text = "123,456.78" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "US/ENG"
        '
        'groupDateFormat
        '
        Me.groupDateFormat.Location = New System.Drawing.Point(129, 3)
        Me.groupDateFormat.Name = "groupDateFormat"
        '
        'groupDateFormat.Panel
        '
        Me.groupDateFormat.Panel.Controls.Add(Me.radioDMY)
        Me.groupDateFormat.Panel.Controls.Add(Me.radioMDY)
        Me.groupDateFormat.Size = New System.Drawing.Size(120, 136)
        Me.groupDateFormat.TabIndex = 1
        Me.groupDateFormat.Values.Heading = "Date format" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Formato data"
        '
        'radioDMY
        '
        Me.radioDMY.Checked = True
        Me.radioDMY.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.radioDMY.Location = New System.Drawing.Point(12, 3)
        Me.radioDMY.Name = "radioDMY"
        Me.radioDMY.Size = New System.Drawing.Size(104, 39)
        Me.radioDMY.TabIndex = 0
        Me.radioDMY.Values.Text = "DD/MM/YYYY" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GG/MM/AAAA"
        '
        'radioMDY
        '
        Me.radioMDY.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.radioMDY.Location = New System.Drawing.Point(12, 48)
        Me.radioMDY.Name = "radioMDY"
        Me.radioMDY.Size = New System.Drawing.Size(104, 39)
        Me.radioMDY.TabIndex = 1
        Me.radioMDY.Values.Text = "MM/DD/YYYY" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MM/GG/AAAA"
        '
        'groupLanguage
        '
        Me.groupLanguage.Location = New System.Drawing.Point(3, 3)
        Me.groupLanguage.Name = "groupLanguage"
        '
        'groupLanguage.Panel
        '
        Me.groupLanguage.Panel.Controls.Add(Me.LanguagueDes)
        Me.groupLanguage.Panel.Controls.Add(Me.LanguageID)
        Me.groupLanguage.Size = New System.Drawing.Size(120, 136)
        Me.groupLanguage.TabIndex = 0
        Me.groupLanguage.Values.Heading = "Language" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lingua"
        '
        'LanguagueDes
        '
        Me.LanguagueDes.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitleControl
        Me.LanguagueDes.Location = New System.Drawing.Point(7, 55)
        Me.LanguagueDes.Name = "LanguagueDes"
        Me.LanguagueDes.Size = New System.Drawing.Size(65, 25)
        Me.LanguagueDes.StateNormal.Padding = New System.Windows.Forms.Padding(0)
        Me.LanguagueDes.TabIndex = 6
        Me.LanguagueDes.Values.Text = "English"
        '
        'LanguageID
        '
        Me.LanguageID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageID.DropDownWidth = 70
        Me.LanguageID.Location = New System.Drawing.Point(7, 13)
        Me.LanguageID.Name = "LanguageID"
        Me.LanguageID.Size = New System.Drawing.Size(99, 22)
        Me.LanguageID.TabIndex = 0
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(4, 145)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(119, 25)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Values.Text = "Ok"
        '
        'frmLocalizeSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 178)
        Me.ControlBox = False
        Me.Controls.Add(Me.panBack)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmLocalizeSettings"
        Me.ShowInTaskbar = False
        Me.Text = "Language and settings - Lingua ed impostazioni"
        CType(Me.panBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBack.ResumeLayout(False)
        CType(Me.groupNumberFormat.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupNumberFormat.Panel.ResumeLayout(False)
        Me.groupNumberFormat.Panel.PerformLayout()
        CType(Me.groupNumberFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupNumberFormat.ResumeLayout(False)
        CType(Me.groupDateFormat.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupDateFormat.Panel.ResumeLayout(False)
        Me.groupDateFormat.Panel.PerformLayout()
        CType(Me.groupDateFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupDateFormat.ResumeLayout(False)
        CType(Me.groupLanguage.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupLanguage.Panel.ResumeLayout(False)
        Me.groupLanguage.Panel.PerformLayout()
        CType(Me.groupLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupLanguage.ResumeLayout(False)
        CType(Me.LanguageID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBack As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents cmdOk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents groupLanguage As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents groupNumberFormat As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents radioDecimalComma As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents radioDecimalPoint As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents groupDateFormat As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents radioDMY As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents radioMDY As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents cmdUndo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents LanguageID As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents LanguagueDes As ComponentFactory.Krypton.Toolkit.KryptonLabel

End Class
