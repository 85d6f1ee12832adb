' Declares the designer-managed half of a report output dialog built on a Krypton form. It holds
' the fields for the dialog's controls: a printer list with a refresh and a settings button, a
' navigator with pages 0 through 4 and their panels, copy, duplex and paper source settings, file
' export choices, and preview, print and export buttons. Construction and disposal follow the
' standard designer pattern. Private fields hold a standard and a C1 print document, a TrueDBGrid
' reference, a report title and a computer name, all starting empty or Nothing.
#Region " Imports "

Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports C1.C1Preview
Imports C1.Win.C1TrueDBGrid
Imports C1.C1Report

Imports ComponentFactory.Krypton.Toolkit


#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataReport
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' The only step is InitializeComponent, so any later setup in this class must run after
    ''' construction to find the control fields assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing flag is true only for an explicit Dispose call, and components may
            ' still be Nothing if the designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form still releases its handle even if
            ' disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so a handler with a Handles clause follows the
    ''' field whenever it is given a new instance.
    ''' </summary>
    Friend WithEvents splitTop As ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
    Friend WithEvents labelRptExportFile As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents stripPrinters As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdPrinterSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrinterRefresh As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The navigator's five pages each host one of the panels declared alongside them, from
    ''' panPage0 to panPage4.
    ''' </summary>
    Friend WithEvents navBack As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents Page1 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents Page2 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents Page3 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents RptExportFile As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    ''' <summary>
    ''' The two button specs, butExportFile and butExportFileClear, are declared as separate fields,
    ''' so each one raises its own events.
    ''' </summary>
    Friend WithEvents butExportFile As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents Export As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents panPage1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents panPage2 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents panPage3 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents panPage4 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents butExportFileClear As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents Page0 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents panPage0 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents lblRptCopies As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' The copy count comes from a numeric up-down, so its value stays within whatever bounds the
    ''' control sets.
    ''' </summary>
    Friend WithEvents RptPrintCopies As ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown
    Friend WithEvents GridExportTo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents chkPageNoColor As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkPageLandscape As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkPageCollate As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    ''' <summary>
    ''' The four duplex choices are separate radio buttons, so code reading the setting has to find
    ''' which one is checked.
    ''' </summary>
    Friend WithEvents optDuplex3 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optDuplex2 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optDuplex1 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optDuplex0 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents lblPaperSource As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmbPagePaperSource As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents linkSetPathMyDocuments As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents linkOpenFileFolder As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents Page4 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents groupDuplex As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents lstPrinters As ComponentFactory.Krypton.Toolkit.KryptonListBox
    Friend WithEvents cmdPrint As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdPreview As ComponentFactory.Krypton.Toolkit.KryptonButton
    ''' <summary>
    ''' Nine FileFormat radio buttons are declared out of numeric order, and the number in each name
    ''' is the only link between a button and its format.
    ''' </summary>
    Friend WithEvents FileFormat6 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat7 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat3 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat9 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat8 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat4 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat1 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat5 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents FileFormat2 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents groupCsv As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    ''' <summary>
    ''' The two encoding buttons and the two locale checkboxes sit next to groupCsv, and their names
    ''' tie them to text export settings.
    ''' </summary>
    Friend WithEvents FileEncoding2 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents LocaleNumberFormat As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents FileEncoding1 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents LocaleDateFormat As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents groupCsvWaf As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    ''' <summary>
    ''' The row choice is split over three radio buttons whose names end in 0, 1 and 2.
    ''' </summary>
    Friend WithEvents optRows_2 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optRows_0 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents optRows_1 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents cmdUndo1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmdUndo2 As ComponentFactory.Krypton.Toolkit.KryptonButton

    Friend WithEvents splitPrinters As ComponentFactory.Krypton.Toolkit.KryptonSplitContainer
    Friend WithEvents lblPrinterInfo As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents linkSetPathDesktop As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel

#Region " Properties - Report Printing and Design "

    ''' <summary>
    ''' Both print documents start as Nothing and are WithEvents, so assigning a new instance moves
    ''' any Handles-bound print event handlers to it.
    ''' </summary>
    Private WithEvents mcPrintDocument As System.Drawing.Printing.PrintDocument = Nothing
    Private WithEvents mcC1PrintDocument As C1.C1Preview.C1PrintDocument = Nothing

#End Region

    ''' <summary>
    ''' Starts as Nothing, so code that reads grid data must check that a grid has been assigned
    ''' first.
    ''' </summary>
    Private moGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Nothing

    ''' <summary>
    ''' Title and computer name start as empty strings rather than Nothing, so string operations on
    ''' them do not fail before they are set.
    ''' </summary>
    Private msReportTitle As String = ""
    Private msComputerName As String = ""

End Class
